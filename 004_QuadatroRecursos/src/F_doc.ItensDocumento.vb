' Form logic that loads a header record and its item rows from the database by the number typed in
' ProductBox, and keeps each row's line total and the grand total current as cells change.
' Initialize builds the grid menus and columns and wires the lookup boxes, then starts a blank
' record through NewRecordOnClick. LoadRecord fills the header boxes from the found row or with
' defaults, loads the grid rows, then fills the unit label and line total of every row before
' summing. Grid events come in two stages: HandleGridCellEdit opens a dialog before a cell
' changes, and OnGridRowAction reacts after the change by looking up data and recalculating.
' RecalculateTotal does nothing while _adding is True, so the grand total is only refreshed once
' that flag is cleared.
Imports NORRARA
Imports NORRARA.Visual

Partial Public NotInheritable Class RecordForm8
    Inherits Form

    ' protege a execucao das funcoes
    ' de recalculo de totais

    Public Sub Initialize(Optional ByVal forceReload As Boolean = False)
        ' Setup runs on the first call or when forceReload is passed; _formLoaded is set only at
        ' the very end, so later calls without the flag leave the configured grid and boxes
        ' untouched.
        If forceReload = True OrElse Not _formLoaded Then
            StatusFlag.Start(New Control() {ProductBox})
            PrintButton.PermiteImprimir(True)
            PrintPreviewButton.PermiteImprimir(True)

            ' The grid stays marked not ready while menus and columns are added, and is marked
            ' ready again only after column 6's visibility has been decided.
            ItemGrid.IsReady = False
            ItemGrid.AllowMenus = True
            ItemGrid.AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
            ItemGrid.AddMenu(StringResources.GetCachedString(1277130483), StringResources.GetCachedString(1276673354), String.Empty)
            ItemGrid.AddMenu(StringResources.GetCachedString(1276124925), StringResources.GetCachedString(1276653831), String.Empty)

            ' The separator and two extra menus depend on the same feature check that hides column
            ' 6 further down when it is off, so the two conditions must stay in agreement.
            If AppSession.Session.FeatureFlags.IsEnabled() = True Then
                ItemGrid.AddMenuSep()
                ItemGrid.AddMenu(StringResources.GetCachedString(1276149257), StringResources.GetCachedString(1276646869), String.Empty)
                ItemGrid.AddMenu(StringResources.GetCachedString(1276149366), StringResources.GetCachedString(1276149329), String.Empty)
            End If

            ' The order of these SetCol calls fixes the column numbers used elsewhere in the
            ' class. For example, the totals multiply columns 5 and 8 and write the product to
            ' column 9.
            ItemGrid.SetCol(StringResources.GetCachedString(1276847158), StringResources.GetCachedString(1276834912), CType(3, TiposDados), False, 0, True, Nothing, False)
            ItemGrid.SetCol(StringResources.GetCachedString(1277130340), New String("@"c, 60) & StringResources.GetCachedString(1276641638), CType(0, TiposDados), True, 0, False, Nothing, False)
            ItemGrid.SetCol(StringResources.GetCachedString(1276644508), New String("@"c, 20) & StringResources.GetCachedString(1276641638), CType(0, TiposDados), True, 0, False, Nothing, False)
            ItemGrid.SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), CType(0, TiposDados), True, 0, False, Nothing, False)
            ItemGrid.SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(True, True), CType(2, TiposDados), False, 0, False, Nothing, False)
            ItemGrid.SetCol(StringResources.GetCachedString(1276158117), String.Empty, CType(0, TiposDados), True, 0, True, Nothing, False)
            ItemGrid.SetCol(StringResources.GetCachedString(1276159072), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(True, True), CType(2, TiposDados), False, 0, False, Nothing, False)
            ItemGrid.SetCol(StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1277068535), CType(2, TiposDados), True, 0, False, Nothing, False)
            ItemGrid.SetCol(StringResources.GetCachedString(1276924842), StringResources.GetCachedString(1277035345), CType(1, TiposDados), False, 0, True, Nothing, False)
            ItemGrid.SetCol(StringResources.GetCachedString(1277094902), StringResources.GetCachedString(1277018343), CType(1, TiposDados), False, 0, False, Nothing, False)
            ItemGrid.AllowInsertRemoveRows = True

            If AppSession.Session.FeatureFlags.IsEnabled() = False Then
                ItemGrid.ColVisible(6) = False
            End If

            ItemGrid.IsReady = True

            MainTabs.SelectedIndex = 0
            FormStateHelpers.RestoreSelectedTab(MainTabs)

            ' ProductBox and ClientBox get a 500 ms timer. PartnerBox, ProfessionalBox and
            ' GetSearchBox are linked to their buttons and links without one.
            ProductBox.Configura(CType(1, TiposDados), ProductSearchButton, Nothing, 0, False)
            ProductBox.AtivaTimer(500)

            ClientBox.Configura(CType(1, TiposDados), ClientSearchButton, ExportLink, 0, False)
            ClientBox.AtivaTimer(500)

            PartnerBox.Configura(CType(1, TiposDados), SearchButton, ReportLink, 0, False)

            ProfessionalBox.Configura(CType(1, TiposDados), ExtraSearchButton, HelpLink, 0, False)
            GetSearchBox.Configura(CType(1, TiposDados), GetQuickSearchButton, SearchLink, 0, False)

            ' Called after all boxes are configured, so the form opens on a blank record.
            NewRecordOnClick(Nothing, Nothing)

            _formLoaded = True
        End If
    End Sub

    Public Sub OnFirstLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        ' The partner code is copied into the other form only when ShowOrActivateForm returns
        ' True.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), CType(0, DialogMode), DialogResult.None) = True Then
            My.Forms.CustomerForm2.CodeBox.Text = PartnerBox.Text
        End If
    End Sub

    Public Sub OnSecondLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm19, False, False, True, True, StringResources.GetCachedString(1276645988), CType(0, DialogMode), DialogResult.None) = True Then
            My.Forms.RecordEditForm19.CodeTextBox.Text = ProfessionalBox.Text
        End If
    End Sub

    Public Sub OnThirdLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), CType(0, DialogMode), DialogResult.None) = True Then
            ' Val gives 0 for empty or non-numeric text, so in that case the target form's new
            ' button is pressed instead of a code being copied. The first tab is selected either
            ' way.
            If Val(ClientBox.Text) = 0 Then
                My.Forms.RecordEditorForm5.GetNewButton.PerformClick()
            Else
                My.Forms.RecordEditorForm5.CodeBox.Text = ClientBox.Text
            End If
            My.Forms.RecordEditorForm5.MainTabs.SelectedIndex = 0
        End If
    End Sub

    Private Sub RefreshDescription(ByVal sender As Object, ByVal e As EventArgs)
        ' The lookup is keyed by Val(PartnerBox.Text), so empty or non-numeric input looks up key
        ' 0.
        PartnerNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(PartnerBox.Text), False)
    End Sub

    Private Sub ReloadRecord()
        LoadRecord()
    End Sub

    Public Sub LoadRecord()
        ' While LockButton is checked, LoadRecord changes nothing, neither the header boxes nor
        ' the grid.
        If LockButton.Checked = False Then
            ' The form and StatusFlag are disabled for the whole load and enabled again at the end
            ' of the method.
            Me.Enabled = False
            StatusFlag.Disabled = True

            Dim rst As Dados.Recordset = Nothing
            Dim bds As Dados.BaseDadosX = AppSession.GetDatabase()

            Dim strSQL As String
            strSQL = StringResources.GetCachedString(1276158093) & Val(ProductBox.Text)

            Dim r As Integer
            ' A positive count from TBExecutaSql means the header row exists and its fields are
            ' shown. Otherwise the boxes get new-record defaults.
            If (bds.TBExecutaSql(strSQL, rst, String.Empty, True, String.Empty, False) > 0) Then
                'Mostra
                If (AccessControl.HasFullAccess() = True AndAlso AppSession.Session.Logger.CurrentStockId() <> Val(rst.Value(StringResources.GetCachedString(1276682506)))) Then
                    ' When the access check passes and the session's current stock id differs from
                    ' the record's value (the same field that is later copied into ProductBox),
                    ' the record is refused. The form is enabled again, a message is shown, and a
                    ' new record is started before the method exits.
                    Me.Enabled = True
                    AccessControl.ShowInfo(StringResources.GetCachedString(1276158154))
                    NewRecordOnClick(NewButton, New EventArgs())
                    Exit Sub
                End If

                ObservationBox.Text = rst.Value(StringResources.GetCachedString(1276644303))
                DatePicker.Value = rst.ValueDate(StringResources.GetCachedString(1276822729))
                PartnerBox.Text = rst.Value(StringResources.GetCachedString(1276682548))
                ClientBox.Text = rst.Value(StringResources.GetCachedString(1276685264))
                ProfessionalBox.Text = rst.Value(StringResources.GetCachedString(1276682506))
                GetSearchBox.Text = rst.Value(StringResources.GetCachedString(1276698553))
                ' The status flag is signalled with Nothing for an existing record, and with flag
                ' 2 in the new-record branch.
                StatusFlag.Signal(Nothing)
            Else
                'Novo
                DatePicker.Value = Date.Today
                ' The default observation text comes from a table lookup and is trimmed. The
                ' partner default comes from the logged user's field.
                ObservationBox.Text = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276147973), False))
                PartnerBox.Text = AppSession.Session.Logger.GetUserField(StringResources.GetCachedString(1276682548))
                ClientBox.Text = String.Empty
                ProfessionalBox.Text = String.Empty
                GetSearchBox.Text = String.Empty
                StatusFlag.Signal(CType(2, InfoFlag.Flags))
            End If
            rst = Nothing

            Dim bdx As Dados.BaseDadosX = AppSession.GetDatabase()
            ' The item rows are loaded by a query keyed by the ProductBox number. The connection
            ' object passed to AddSql is handed back to AppSession right after.
            ItemGrid.AddSql(bdx, StringResources.GetCachedString(1276157980) & Val(ProductBox.Text) & StringResources.GetCachedString(1276158293), False, True, False)
            AppSession.SetDatabase(bdx)

            ' Redraw is off while each loaded row gets its unit label (column 3) and its line
            ' total. It is switched back on after the first row is selected.
            ItemGrid.AutoRedraw = False
            For r = 0 To ItemGrid.Rows - 1
                ItemGrid.SetValue(r, 3, GetUnitLabel(ItemGrid.TextMatrix(r, 0)))
                UpdateLineTotal(r)
            Next
            ' Selecting row 0 is skipped when the grid is empty.
            If ItemGrid.Rows > 0 Then ItemGrid.Row = 0
            ItemGrid.AutoRedraw = True

            ' The grand total is summed only after every line total is in place. It returns at
            ' once if _adding is True.
            RecalculateTotal()

            Me.Enabled = True
            StatusFlag.Disabled = False
        End If
    End Sub

    Private Sub RefreshNameLabel(ByVal sender As Object, ByVal e As EventArgs)
        ' Reads a different field from the same table argument that RefreshDescription uses, keyed
        ' by Val(ProfessionalBox.Text).
        NoteBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & Val(ProfessionalBox.Text), False)
    End Sub

    Private Sub LoadDescriptionForCode(ByVal sender As Object, ByVal e As EventArgs)

        Dim rst As Dados.Recordset = Nothing
        Dim bds As Dados.BaseDadosX = AppSession.GetDatabase()

        Dim strSQL As String
        strSQL = StringResources.GetCachedString(1276161575) & Val(ClientBox.Text)
        ' When the client code is found, the name, ProfessionalBox and GetSearchBox are filled
        ' from that row. When it is not found, only NameBox is cleared, and the other two keep
        ' their earlier values.
        If (bds.TBExecutaSql(strSQL, rst, String.Empty, True, String.Empty, False) > 0) Then
            NameBox.Text = rst.ValueStr(StringResources.GetCachedString(1276645214))
            ProfessionalBox.Text = rst.Value(StringResources.GetCachedString(1276682506))
            GetSearchBox.Text = rst.Value(StringResources.GetCachedString(1276698553))
        Else
            NameBox.Text = String.Empty
        End If
        rst = Nothing
    End Sub

    Private Sub ShowAlertButton()
        ' CInt(Val(...)) turns an empty or non-numeric client code into 0 before the icon is
        ' chosen.
        FormStateHelpers.SetAlertButtonIcon(AlertButton, CInt(Val(ClientBox.Text)))
    End Sub

    Private Sub PrintReport(ByVal sender As Object, ByVal e As EventArgs)
        ' Printing stops with a warning when no matching record exists for the ProductBox number.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277083632), StringResources.GetCachedString(1276823411) & Val(ProductBox.Text), True, StringResources.GetCachedString(1276682617)) Then
            Geral.MsgBox(StringResources.GetCachedString(1276161555), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        ' options(0) is read back after the dialog returns. It passes through NaoNulo and Val, and
        ' only a numeric 1 makes the report detailed.
        Dim options As Array = New String() {StringResources.GetCachedString(1276150087)}
        Dim captions As String() = New String() {StringResources.GetCachedString(1276161608)}
        Dim choice As Integer
        Dim detailed As Boolean
        Dim builder As ReportBuilder

        choice = ReportHelper.ShowPrintOptions(captions, options, Me.Name, 0, 0, String.Empty, False)
        ' A choice of -1 ends without output. Only choice 1 builds and shows the preview, but any
        ' other choice still brings the form back to the front and focuses it.
        If choice <> -1 Then
            detailed = Val(Validacoes.NaoNulo(options(0), StringResources.GetCachedString(1276648305), False)) = 1
            builder = New ReportBuilder()
            If choice = 1 Then
                ReportHelper.ShowPrintPreview(CType(1, ModosImpressao))
                ' The preview's copy count is taken from the numeric value of ClientBox.
                My.Forms.PrintPreviewForm.CopyCount = CInt(Val(ClientBox.Text))
                My.Forms.PrintPreviewForm._documentTitle = StringResources.GetCachedString(1276161982)
                ' The report HTML is built from the ProductBox number and the detailed flag, then
                ' added as one page.
                My.Forms.PrintPreviewForm.AddPage(builder.BuildHtml(CInt(Val(ProductBox.Text)), detailed), String.Empty, True, False)
                builder = Nothing
                ReportHelper.FinishPrintOutput(CType(1, ModosImpressao), True, False, False, String.Empty, False)
            End If
            builder = Nothing
            Me.BringToFront()
            NORRARA.Visual.Forms.Foco(Me, True, True)
        End If
    End Sub

    Private Sub OnPrintClicked(ByVal sender As Object, ByVal e As EventArgs)
        ' Output mode 1 is set only for the duration of PrintReport, and afterwards it is set to 0
        ' rather than to its earlier value.
        AppSession.OutputMode = CType(1, TiposSaida)
        PrintReport(PrintPreviewButton, New EventArgs())
        AppSession.OutputMode = CType(0, TiposSaida)
    End Sub

    Private Sub HandleGridCellEdit(ByVal row As Integer, ByVal col As Integer, ByRef cancel As Boolean)
        ' Negative rows are ignored, so no dialog opens for them.
        If (row < 0) Then Exit Sub

        Select Case col
            ' Column 1 edits go through a lookup dialog that writes the chosen text into column 0.
            ' Closing the dialog without a choice sets cancel, so the edit does not go ahead.
            Case 1
                Dim lookupItem As New ItemText(String.Empty, String.Empty, String.Empty)
                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), lookupItem, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty) = True Then
                    ItemGrid.TextMatrix(row, 0) = lookupItem.Text
                Else
                    cancel = True
                End If
                lookupItem = Nothing

            Case 7
                ' Note text is stored in column 6 with one separator string, which is swapped for
                ' another before the editor opens and swapped back before storing. This keeps what
                ' the user sees separate from the stored form.
                Dim noteText As String = ItemGrid.TextMatrix(row, 6)
                If (noteText.Length > 0) Then
                    noteText = Replace(noteText, StringResources.GetCachedString(1276851965), StringResources.GetCachedString(1276644135))
                End If

                ' If the editor is cancelled, the method exits and column 6 stays as it was.
                If (FormStateHelpers.ShowTextEditorDialog(StringResources.GetCachedString(1276161943), noteText, CType(2, OutputTarget.InputOptions)) = False) Then
                    Exit Sub
                End If

                noteText = noteText.Trim

                If (noteText.Length > 0) Then
                    ' Replace is repeated until the search string no longer appears, because one
                    ' pass can leave new occurrences made from neighbouring text.
                    Do While (noteText.Contains(StringResources.GetCachedString(1276644990)))
                        noteText = Replace(noteText, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135))
                    Loop
                End If

                ItemGrid.TextMatrix(row, 6) = Replace(noteText, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276851965))

            Case 11
                Dim item As New ItemText(String.Empty, String.Empty, String.Empty)
                ' The lookup is filtered by the ClientBox number. The chosen id goes to column 10
                ' and is resolved at once into column 12.
                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647384), item, StringResources.GetCachedString(1276162001) & Val(ClientBox.Text), String.Empty, CType(1, AddressSearchForm.FieldSlot), CStr(Val(ClientBox.Text))) = True Then
                    ItemGrid.TextMatrix(row, 10) = item.Text
                    ResolveLineOption(row, CInt(Val(item.Text)), String.Empty)
                Else
                    cancel = True
                End If
                item = Nothing
        End Select
    End Sub

    Private Sub ResolveLineOption(ByVal row As Integer, ByVal optionId As Integer, ByVal code As String)

        Dim indice As Short
        Dim rst As Dados.Recordset = Nothing

        indice = 0

        ' An optionId of 0 falls back to column 10, and a blank code falls back to column 0. This
        ' lets callers pass only the row.
        If optionId = 0 Then optionId = CInt(Val(ItemGrid.TextMatrix(row, 10)))

        If Trim(code) = String.Empty Then code = ItemGrid.TextMatrix(row, 0)

        Dim bds As Dados.BaseDadosX = AppSession.GetDatabase()
        Dim strSQL As String
        ' Apostrophes in the code are doubled so the value stays inside its quoted literal.
        strSQL = StringResources.GetCachedString(1276155439) & optionId & StringResources.GetCachedString(1276155457) & Replace(code, "'", "''") & StringResources.GetCachedString(1276155480)

        ' When no rows are found, the method exits before column 12 is written, so any old value
        ' stays.
        If (bds.TBExecutaSql(strSQL, rst, String.Empty, False, String.Empty, False) <= 0) Then
            rst = Nothing
            Exit Sub
        End If

        ' When several rows come back, indice takes the value of every row whose description
        ' matches column 2 (trimmed, case-insensitive). It stops at the first row whose numeric
        ' field also equals column 8. Example: rows A (matching text, value 3, number differs) and
        ' B (matching text, value 5, number differs) give 5, the last text match. If A's number
        ' matched, the result would be 3.
        If rst.RecordCount > 1 Then
            Do While (rst.EOF = False)
                If LCase(Trim(rst.Value(StringResources.GetCachedString(1276650351)))) = LCase(Trim(ItemGrid.TextMatrix(row, 2))) Then
                    indice = CShort(Val(rst.Value(StringResources.GetCachedString(1276989734))))
                    ' The Numeros member is called by name through late binding on the row value.
                    ' The result is compared with column 8 parsed by ValEx.
                    If Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rst.Value(StringResources.GetCachedString(1276854141))}, Nothing, Nothing, Nothing) = Numeros.ValEx(ItemGrid.TextMatrix(row, 8), CType(0, Numeros.TiposNumerosValEx)) Then
                        indice = CShort(Val(rst.Value(StringResources.GetCachedString(1276989734))))
                        Exit Do
                    End If
                End If
                rst.MoveNext()
            Loop
        Else
            ' When exactly one row comes back, its value is taken without any comparison.
            indice = CShort(Val(rst.Value(StringResources.GetCachedString(1276989734))))
        End If

        rst = Nothing
        ' A zero or negative indice leaves column 12 empty.
        ItemGrid.SetValue(row, 12, If(indice <= 0, String.Empty, indice))
    End Sub

    Private Sub OnGridRowAction(ByVal row As Integer, ByVal col As Integer, ByVal cancel As Boolean)

        Dim rst As Dados.Recordset = Nothing

        ' A negative row only recalculates the grand total.
        If (row < 0) Then
            RecalculateTotal()
            Exit Sub
        End If

        Select Case col
            Case 0
                ' A code change refreshes the whole row: description and column 4, unit label,
                ' unit value, then line total and grand total.
                Dim code As String = ItemGrid.TextMatrix(row, 0)

                Dim bds As Dados.BaseDadosX = AppSession.GetDatabase()
                Dim strSQL As String
                strSQL = StringResources.GetCachedString(1276161825) & Replace(code, "'", "''") & StringResources.GetCachedString(1276645316)
                If (bds.TBExecutaSql(strSQL, rst, String.Empty, True, String.Empty, False) > 0) Then
                    'Mostra
                    ItemGrid.SetValue(row, 2, rst.Value(StringResources.GetCachedString(1276650351)))
                    ItemGrid.SetValue(row, 4, rst.Value(StringResources.GetCachedString(1276843879)))
                Else
                    'Novo
                    ItemGrid.SetValue(row, 2, String.Empty)
                    ' When the code is not found, column 4 gets a fixed text for the same two
                    ' codes that GetUnitLabel treats specially. Any other code clears it.
                    If (code = StringResources.GetCachedString(1277117186)) Then
                        ItemGrid.SetValue(row, 4, StringResources.GetCachedString(1276894417))
                    ElseIf (code = StringResources.GetCachedString(1277117206)) Then
                        ItemGrid.SetValue(row, 4, StringResources.GetCachedString(1276894417))
                    Else
                        ItemGrid.SetValue(row, 4, String.Empty)
                    End If
                End If

                ItemGrid.SetValue(row, 3, GetUnitLabel(code))

                ' keepExisting is False here, so a code change always replaces column 8 with the
                ' looked-up value.
                LoadUnitValue(row, False)
                rst = Nothing

                'calcula o preco
                OnGridRowAction(row, 5, False)

                RecalculateTotal()

            Case 5
                UpdateLineTotal(row)

                RecalculateTotal()

            Case 8
                ' Column 8 is filled from the table only when its current value is zero or less,
                ' so a positive value the user typed stays.
                LoadUnitValue(row, True)
                UpdateLineTotal(row)

                RecalculateTotal()

        End Select
    End Sub

    Private Sub LoadUnitValue(ByVal row As Integer, ByVal keepExisting As Boolean)
        If (keepExisting = True) Then
            ' With keepExisting True, a positive column 8 is kept. With False, the lookup always
            ' overwrites it, and a missing value becomes whatever ValEx returns for the empty
            ' lookup result.
            If (Val(ItemGrid.TextMatrix(row, 8)) > 0) Then Exit Sub
        End If
        Dim unitValue As Double = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276161859), StringResources.GetCachedString(1276685106),
                                                                                     StringResources.GetCachedString(1276648071) & Replace(ItemGrid.TextMatrix(row, 0), "'", "''") & StringResources.GetCachedString(1276645316), False), CType(0, Numeros.TiposNumerosValEx))
        ItemGrid.SetValue(row, 8, unitValue)
    End Sub

    Private Sub UpdateLineTotal(ByVal row As Integer)
        ' The line total is column 5 times column 8, formatted to two decimals into column 9.
        ' Example: 2.5 and 4 give 10 before formatting.
        Dim quantity As Decimal = Numeros.ValEx(ItemGrid.TextMatrix(row, 8), CType(0, Numeros.TiposNumerosValEx))
        Dim unitPrice As Decimal = Numeros.ValEx(ItemGrid.TextMatrix(row, 5), CType(0, Numeros.TiposNumerosValEx))
        ItemGrid.SetValue(row, 9, ReportHelper.FormatTwoDecimals(CStr(unitPrice * quantity), String.Empty))
    End Sub

    Public Sub RecalculateTotal()
        ' While _adding is True, the grand total box keeps its old value.
        If (_adding = True) Then Exit Sub
        Dim total As Decimal = 0

        Dim r As Integer
        For r = 0 To ItemGrid.Rows - 1
            ' Each row's product is rounded to 2 places before it is added, so the total matches
            ' the sum of the shown line totals. Decimal Math.Round rounds half to even by default,
            ' so 0.125 becomes 0.12.
            total += Math.Round(Numeros.ValEx(ItemGrid.TextMatrix(r, 5), CType(0, Numeros.TiposNumerosValEx)) * Numeros.ValEx(ItemGrid.TextMatrix(r, 8), CType(0, Numeros.TiposNumerosValEx)), 2)
        Next

        GetCodeBox.Text = ReportHelper.FormatTwoDecimals(CStr(total), String.Empty)
    End Sub

    Private Function GetUnitLabel(ByVal code As String) As String
        ' The two special codes return fixed status labels without querying the database.
        If (code = StringResources.GetCachedString(1277117186)) Then
            Return StatusCatalog.StatusLabel(CType(1, StatusCode))
        End If

        If (code = StringResources.GetCachedString(1277117206)) Then
            Return StatusCatalog.StatusLabel(CType(0, StatusCode))
        End If

        Dim label As String = String.Empty

        Dim rst As Dados.Recordset = Nothing
        Dim bds As Dados.BaseDadosX = AppSession.GetDatabase()

        Dim strSQL As String
        strSQL = StringResources.GetCachedString(1276161873) & Replace(code, "'", "''") & StringResources.GetCachedString(1276645316)

        If (bds.TBExecutaSql(strSQL, rst, String.Empty, True, String.Empty, False) > 0) Then
            Dim r As Double
            ' The label starts from the status code field of the found row. A second lookup then
            ' returns a number, and only 80, 81 or 82 append a suffix. A code that is not found
            ' returns an empty string.
            label = StatusCatalog.StatusLabel(CType(rst.ValueInteger(StringResources.GetCachedString(1277022822)), StatusCode))
            r = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277076386), StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & Val(rst.Value(StringResources.GetCachedString(1276685207))), False))
            If r = 80 Then
                label += StringResources.GetCachedString(1276161170)
            ElseIf r = 81 Then
                label += StringResources.GetCachedString(1276161251)
            ElseIf r = 82 Then
                label += StringResources.GetCachedString(1276161263)
            End If
        End If
        rst = Nothing

        Return label

    End Function

End Class
