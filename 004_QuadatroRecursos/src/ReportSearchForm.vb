Imports NORRARA
Imports Microsoft.VisualBasic.CompilerServices

''' <summary>
''' Search form that lists items for a chosen unit and period in ItemsGrid. From the ticked rows it
''' writes a bank file through one of the DataAccessBase writers, updates item sequences only, or
''' prints reports. State shared across handlers lives in the controls. UnitCombo's text carries
''' both the unit id and the key, grid columns 1 and 2 identify each item, and FolderTextBox
''' visibility marks file mode. Hiding the grid keeps its rows and ticks, and generation and
''' printing read them whether the grid is shown or not.
''' </summary>
Public NotInheritable Class ReportSearchForm

#Region "Inicia o formulário"
    ''' <summary>
    ''' Every load forces the full setup through Initialize(True), even if this instance was already
    ''' initialized, after the icon is set and the window is registered.
    ''' </summary>
    Private Sub ReportSearchForm_Load(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276961002), 0)
        ' FormClosed makes the same call with the same three arguments after the form closes.
        My.Forms.MainForm.RegisterOpenWindow(Me.Text, Me.Name, False)
        Me.Initialize(True)
    End Sub

    ''' <summary>
    ''' Rebuilds both combos, the grid columns and menu, the four input fields and the labels, then
    ''' hides the grid and restores the saved field values. The unit combo is filled from one query,
    ''' and its handler is run once by hand at the end to set the folder and mode controls for the
    ''' first unit.
    ''' </summary>
    Public Sub Initialize(Optional ByVal clForca As Boolean = False)
        ' Static is kept per form instance. Load forces a rebuild with True; a later
        ' Initialize(False) does nothing once llIniciado is set.
        Static llIniciado As Boolean

        If clForca OrElse Not llIniciado Then
            ' Clearing first means a forced rerun rebuilds the two fixed entries instead of
            ' appending a second pair.
            PeriodCombo.Items.Clear()
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276916966))
            PeriodCombo.Items.Add(StringResources.GetCachedString(1275704259))
            ' Setting the index fires PeriodCombo_SelectedIndexChanged, which only hides the grid.
            PeriodCombo.SelectedIndex = 0

            Dim lwRSL As Dados.Recordset = Nothing
            ' This must stay before Items.Clear and the SelectedIndex assignment below. If it
            ' moved after them, UnitCombo_SelectedIndexChanged would run its lookups against a
            ' half-filled combo on each change.
            UnitCombo.Enabled = False
            UnitCombo.Items.Clear()
            Dim lsTipo As String
            ' TBExecutaSql puts any error text into lsErro, which is not read again in this
            ' method.
            Dim lsErro As String = String.Empty
            Dim ldTipo As Double
            ' A result above zero is taken as rows returned; otherwise the combo stays empty.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275704283), lwRSL, lsErro, True, String.Empty, False) > 0 Then
                Do While Not lwRSL.EOF
                    ' Val turns a missing or non-numeric type into 0, which lands in the final
                    ' Else. For example, "2" gives 2 and picks the second text, while "x" gives 0
                    ' and picks the Else text.
                    ldTipo = Val(lwRSL.Value(StringResources.GetCachedString(1276503942)))
                    ' The type is tested against 3, 2 and 1 in that order. Any other value,
                    ' including negatives or a fraction such as 1.5, gets the Else text.
                    If ldTipo = 3 Then
                        lsTipo = StringResources.GetCachedString(1275703509)
                    ElseIf ldTipo = 2 Then
                        lsTipo = StringResources.GetCachedString(1275703332)
                    ElseIf ldTipo = 1 Then
                        lsTipo = StringResources.GetCachedString(1275703355)
                    Else
                        lsTipo = StringResources.GetCachedString(1275703305)
                    End If
                    ' Val(UnitCombo.Text) is read all over as the unit id, so each item must start
                    ' with the first value appended here. GetUnitKey takes the text after the last
                    ' separator, so the last value must stay last.
                    UnitCombo.Items.Add(lwRSL.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276641789) &
                                        lwRSL.Value(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1275703321) &
                                        lwRSL.Value(StringResources.GetCachedString(1276501596)) & StringResources.GetCachedString(1276644595) &
                                        lsTipo & StringResources.GetCachedString(1275703396) & lwRSL.Value(StringResources.GetCachedString(1275703418)))
                    ' MoveNext has to stay at the end of the loop body; without it EOF never turns
                    ' True and the loop never ends.
                    lwRSL.MoveNext()
                Loop
            End If
            ' With an empty list SelectedIndex is left alone. UnitCombo.Text then stays empty, and
            ' every Val(UnitCombo.Text) in the form yields 0.
            If UnitCombo.Items.Count > 0 Then
                UnitCombo.SelectedIndex = 0
            End If
            ' Enabled is restored before the direct call because the handler does nothing while
            ' the combo is disabled. The call loads the saved folder, the hint and warning texts
            ' and the file or sequences-only layout for the selected unit.
            UnitCombo.Enabled = True
            UnitCombo_SelectedIndexChanged(UnitCombo, New EventArgs())

            ' Rows and columns are removed first so a forced rerun rebuilds the column set from
            ' scratch; the menu entries below are added on every run.
            With ItemsGrid
                .ClearRows()
                .ClearCols()
                .AllowMenus = True
                .AddMenuSep()
                ' The second argument is the id that ItemsGrid_MenuClick matches to open the
                ' detail form, and ItemsGrid_DblClick passes the same id.
                .AddMenu(StringResources.GetCachedString(1276607773), StringResources.GetCachedString(1275703364), String.Empty)
                .AddMenuSep()
                ' This id and the next are matched in ItemsGrid_MenuClick, which calls FindText
                ' with False for this one and True for the next.
                .AddMenu(StringResources.GetCachedString(1276450503), StringResources.GetCachedString(1276992767), String.Empty)
                .AddMenu(StringResources.GetCachedString(1276450336), StringResources.GetCachedString(1276618873), String.Empty)
                ' Column order fixes the indices used elsewhere: 0 is the check box, 1 is the
                ' code, 2 is the number and 3 is the amount. The total sums index 3, and the menu,
                ' generation and printing read 1 and 2, so new columns must be added after these.
                .AddColCheck(StringResources.GetCachedString(1276641573), False, String.Empty, System.Drawing.KnownColor.Transparent, System.Drawing.KnownColor.Transparent, True, DataGridViewContentAlignment.MiddleCenter, False)
                .SetCol(StringResources.GetCachedString(1276916672), String.Empty, CType(0, Visual.TiposDados), True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276823479), StringResources.GetCachedString(1276617198), CType(2, Visual.TiposDados), True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), CType(2, Visual.TiposDados), True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276829666), String.Empty, CType(1, Visual.TiposDados), True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1275703391), String.Empty, CType(0, Visual.TiposDados), True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276903984), String.Empty, CType(0, Visual.TiposDados), True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1275703682), StringResources.GetCachedString(1276833962), CType(4, Visual.TiposDados), True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1277127010), StringResources.GetCachedString(1276833962), CType(4, Visual.TiposDados), True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276915852), New String("@"c, 20) & StringResources.GetCachedString(1276641638), CType(0, Visual.TiposDados), True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1275703692), String.Empty, CType(0, Visual.TiposDados), True, 0, False, Nothing, False)
                .AutoRedraw = True
            End With

            ' TotalLabel is only filled by SearchButton_Click after a successful search, so it
            ' starts empty and hidden.
            TotalLabel.Text = String.Empty
            TotalLabel.Visible = False

            ' Each Configura call ties an input to its lookup button and add link. The two number
            ' inputs get Nothing for both. ReferenceLookupButton_Click, CodeLookupButton_Click,
            ' OpenReferenceForm and OpenCodeForm handle the linked controls.
            ReferenceInput.Configura(CType(1, Visual.TiposDados), ReferenceLookupButton, AddReferenceLink, 0, False)
            InitialNumberInput.Configura(CType(2, Visual.TiposDados), Nothing, Nothing, 0, False)
            FinalNumberInput.Configura(CType(2, Visual.TiposDados), Nothing, Nothing, 0, False)
            CodeInput.Configura(CType(3, Visual.TiposDados), CodeLookupButton, AddCodeLink, 0, False)

            ' The grid stays hidden until a search runs. Every criteria handler hides it again, so
            ' rows and ticks never stand for criteria other than those on screen.
            SetGridVisible(False)

            ' With no units the grid stays hidden and MessageLabel shows the reason.
            If UnitCombo.Items.Count <= 0 Then
                ' Because Load always forces initialization, this warning appears on every opening
                ' of the form while the unit query returns nothing.
                Geral.MsgBox(StringResources.GetCachedString(1275703778), MsgBoxStyle.Exclamation, String.Empty)
                ItemsGrid.Visible = False
                MessageLabel.Visible = True
                MessageLabel.Text = StringResources.GetCachedString(1275703774)
            End If

            ' Runs after the combos and grid are set up; SaveFormFields in FormClosing is its
            ' counterpart.
            FormStateHelpers.LoadFormFields(Me, String.Empty)

            ' Set last: if any step above throws, the flag stays False and a later
            ' Initialize(False) still runs the whole setup.
            llIniciado = True
        End If
    End Sub
#End Region

#Region "Fecha o formulário"
    ''' <summary>
    ''' Dispose follows the window registration, so the next access through My.Forms creates a new
    ''' instance, which runs Load and Initialize(True) again.
    ''' </summary>
    Private Sub ReportSearchForm_FormClosed(ByVal sender As System.Object, _
                                            ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.RegisterOpenWindow(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' FormClosing runs before FormClosed, so the field values are saved while the controls still
    ''' hold them. LoadFormFields at the end of Initialize reads them back.
    ''' </summary>
    Private Sub ReportSearchForm_FormClosing(ByVal sender As System.Object, _
                                             ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FormStateHelpers.SaveFormFields(Me, String.Empty)
    End Sub
#End Region

#Region "Menu popup"
    ''' <summary>
    ''' Builds a popup with a period-report submenu and, when rows are ticked, item entries, then
    ''' acts on the chosen id. The choice is lower-cased and trimmed before the Select, so a Case
    ''' label only matches if its resource text is already lower case without outer spaces.
    ''' </summary>
    Private Sub PrintMenuButton_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles PrintMenuButton.Click
        Dim lwPopUpMenu As New Visual.PopUpMenu
        Dim lsOpcao As String
        Dim lwPopUpMenuEnt As Visual.PopUpMenu
        Dim i As Integer
        Dim llExistemSelec As Boolean
        Dim llUpdGrid As Boolean = True

        lwPopUpMenu.Title = StringResources.GetCachedString(1275699971)

        lwPopUpMenuEnt = New Visual.PopUpMenu
        lwPopUpMenuEnt.Title = StringResources.GetCachedString(1275699993)
        lwPopUpMenuEnt.AddMenu(StringResources.GetCachedString(1275700085), StringResources.GetCachedString(1275699370), False, False, True, True, Nothing)
        lwPopUpMenuEnt.AddMenu(StringResources.GetCachedString(1275699388), StringResources.GetCachedString(1275699442), False, False, True, True, Nothing)
        lwPopUpMenuEnt.AddMenu(StringResources.GetCachedString(1275699397), StringResources.GetCachedString(1275699208), False, False, True, True, Nothing)
        ' The submenu is attached as the last argument. Its three ids are handled in the same
        ' Select as the top-level ones.
        lwPopUpMenu.AddMenu(lwPopUpMenuEnt.Title, StringResources.GetCachedString(1275699300), False, False, True, True, lwPopUpMenuEnt)

        ' The item entries are offered only when at least one row is checked; the period reports
        ' are always offered.
        llExistemSelec = False
        ' Stops at the first ticked row because only presence matters here; GenerateButton_Click
        ' counts them instead.
        For i = 0 To ItemsGrid.Rows - 1
            If ItemsGrid.CellChecked(i, 0) Then
                llExistemSelec = True
                Exit For
            End If
        Next
        If llExistemSelec Then
            lwPopUpMenu.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276939252), False, False, True, True, Nothing)
            lwPopUpMenu.AddMenu(StringResources.GetCachedString(1277141549), StringResources.GetCachedString(1277141515), False, False, True, True, Nothing)
            lwPopUpMenu.AddMenu(StringResources.GetCachedString(1277141603), StringResources.GetCachedString(1277141627), False, False, True, True, Nothing)
            ' llUpdGrid is never changed here, so these entries appear whenever any row is
            ' checked.
            If llUpdGrid Then
                lwPopUpMenu.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1275699319), False, False, True, True, Nothing)
                lwPopUpMenu.AddMenu(StringResources.GetCachedString(1275699267), StringResources.GetCachedString(1276604909), False, False, True, True, Nothing)
                lwPopUpMenu.AddMenu(StringResources.GetCachedString(1275699619), StringResources.GetCachedString(1276604773), False, False, True, True, Nothing)
            End If
        End If

        ' Returned text that matches no Case label leaves the form unchanged.
        lsOpcao = LCase(Trim(lwPopUpMenu.ShowPopupMenu(PrintMenuButton)))
        Select Case lsOpcao
            Case StringResources.GetCachedString(1277141515)
                ' Prints with the first flag False and the second True. The next Case makes the
                ' same call while output mode 1 is in effect.
                PrintSelectedItems(False, True, False)

            Case StringResources.GetCachedString(1277141627)
                ' Output mode 1 applies only to this call and is set back to 0 afterwards.
                AppSession.OutputMode = CType(1, Visual.TiposSaida)
                PrintSelectedItems(False, True, False)
                AppSession.OutputMode = CType(0, Visual.TiposSaida)

            Case StringResources.GetCachedString(1276604773), StringResources.GetCachedString(1276604909)
                ' lbLeDtLocacao is True only when the session field is exactly 1. Val turns an
                ' empty or text value into 0, which gives False.
                Dim lbLeDtLocacao As Boolean = Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276652795), StringResources.GetCachedString(1275699605))) = 1
                ' Both entries print in mode True; the second argument is True only for
                ' 1276604773. The third comes from a session field equal to 1.
                PrintSelectedItems(True, lsOpcao.Equals(StringResources.GetCachedString(1276604773), StringComparison.InvariantCultureIgnoreCase), lbLeDtLocacao)
                ' The information message follows printing for both entries of this Case.
                Geral.MsgBox(StringResources.GetCachedString(1275699703), MsgBoxStyle.Information, String.Empty)

            Case StringResources.GetCachedString(1275699370)
                ' A fixed lower bound of 1 Jan 1753 and today as the upper bound, so these two
                ' entries ignore the date pickers; the third uses them.
                PrintPeriodReport(False, #1/1/1753#, Now.Date)

            Case StringResources.GetCachedString(1275699442)
                ' Same fixed bounds as the previous entry, but with clDetalhado True, so item
                ' lines are added under each summary row.
                PrintPeriodReport(True, #1/1/1753#, Now.Date)

            Case StringResources.GetCachedString(1275699208)
                ' Uses the same two pickers that bound the search, not the extra-period pickers.
                PrintPeriodReport(True, StartDatePicker.Value, EndDatePicker.Value)

        End Select

        lwPopUpMenu = Nothing
    End Sub

    ''' <summary>
    ''' Offers a folder selection entry and, when the lsDir resource is not blank, a reset entry.
    ''' Both write the result to the INI file under the current unit id, and
    ''' UnitCombo_SelectedIndexChanged reads it back when the unit changes.
    ''' </summary>
    Private Sub FolderMenuButton_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) Handles FolderMenuButton.Click
        Dim lwPopUpMenu As New Visual.PopUpMenu
        Dim lsDir As String
        Dim lsOpcao As String

        lwPopUpMenu.Title = StringResources.GetCachedString(1275699488)
        lwPopUpMenu.AddMenu(StringResources.GetCachedString(1276483394), StringResources.GetCachedString(1276159405), False, False, True, True, Nothing)

        ' lsDir serves as the starting folder passed to the dialog and as the value the reset
        ' entry stores on machines that are not admin machines.
        lsDir = StringResources.GetCachedString(1275699515)
        ' The two reset entries are offered only when this resource string is not blank.
        If Trim(lsDir) <> String.Empty Then
            lwPopUpMenu.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938790), False, False, True, True, Nothing)
            lwPopUpMenu.AddMenu(StringResources.GetCachedString(1275699457), StringResources.GetCachedString(1276627771), False, False, True, True, Nothing)
        End If

        lsOpcao = LCase(Trim(lwPopUpMenu.ShowPopupMenu(FolderMenuButton)))

        Select Case lsOpcao
            Case StringResources.GetCachedString(1276159405)
                ''' Seleciona pasta
                If Arquivos.DialogoSelecionarPasta(lsDir, String.Empty, StringResources.GetCachedString(1276993500), Nothing) AndAlso lsDir <> String.Empty AndAlso
                   LCase(lsDir) <> StringResources.GetCachedString(1276397878) Then
                    ' Reached only when the dialog returned True, the chosen path is not empty and
                    ' its lower-case form differs from one fixed resource value.
                    FolderTextBox.Text = lsDir
                    ' Saved per unit id, so each unit keeps its own folder.
                    ArquivosIni.GravaINI(StringResources.GetCachedString(1275699481), CStr(Val(UnitCombo.Text)), lsDir, AppSession.Session.IniFile, True, String.Empty)
                End If

            ' Reset runs no dialog and no checks. On an admin machine the folder becomes a second
            ' resource value; elsewhere it keeps lsDir from above.
            Case StringResources.GetCachedString(1276627771)
                If AppSession.IsAdminMachine() Then
                    lsDir = StringResources.GetCachedString(1275699572)
                End If
                FolderTextBox.Text = lsDir
                ' Overwrites the same INI section and unit key that the select entry writes.
                ArquivosIni.GravaINI(StringResources.GetCachedString(1275699481), CStr(Val(UnitCombo.Text)), lsDir, AppSession.Session.IniFile, True, String.Empty)

        End Select

        lwPopUpMenu = Nothing
    End Sub
#End Region

#Region "Funções do formulário"
    ''' <summary>
    ''' The extra pickers are shown and enabled only when the box is checked. SearchButton_Click
    ''' adds their criteria under the same condition, so hidden pickers never filter.
    ''' </summary>
    Private Sub ExtraPeriodCheck_CheckStateChanged(ByVal sender As System.Object, _
                                                   ByVal e As System.EventArgs) Handles ExtraPeriodCheck.CheckStateChanged
        Dim lbVisible As Boolean = (ExtraPeriodCheck.CheckState = CheckState.Checked)
        ExtraStartDatePicker.Visible = lbVisible
        ExtraStartDatePicker.Enabled = lbVisible
        ExtraEndDatePicker.Visible = lbVisible
        ExtraEndDatePicker.Enabled = lbVisible

        SetGridVisible(False)
    End Sub

    ''' <summary>
    ''' FilterCheck inserts two fragments into the search criteria, so changing it changes which
    ''' rows a new search returns.
    ''' </summary>
    Private Sub FilterCheck_CheckStateChanged(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) Handles FilterCheck.CheckStateChanged
        SetGridVisible(False)
    End Sub

    ''' <summary>
    ''' Validates in a fixed order: a ticked row, the unit, the folder in file mode, the unit
    ''' configuration row, then the code and the reference. Each failure shows a message, focuses
    ''' the control to fix and exits before anything is written. It then disables the form, picks a
    ''' writer from the unit's bank code or runs the sequences-only path, and on success records the
    ''' next unit number and reruns the search.
    ''' </summary>
    Private Sub GenerateButton_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles GenerateButton.Click
        Dim lwRemessa As DataAccessBase
        Dim lbOK As Boolean
        Dim ldBanco As Double
        Dim i As Integer
        Dim lwRSL As Dados.Recordset = Nothing
        Dim liSel As Integer
        Dim lbAlertado As Boolean
        Dim lsErro As String
        Dim lwRSLConf As Dados.Recordset = Nothing
        Dim lsArq As String
        Dim lwIdOrg As Integer

        lwRemessa = Nothing
        liSel = 0
        ' Counts the checked rows; at least one is needed.
        For i = 0 To ItemsGrid.Rows - 1
            If ItemsGrid.CellChecked(i, 0) Then
                liSel += 1
            End If
        Next
        ' With no ticked rows, focus goes to the grid and nothing is queried.
        If liSel <= 0 Then
            Geral.MsgBox(StringResources.GetCachedString(1275702960), MsgBoxStyle.Exclamation, String.Empty)
            Visual.Forms.Foco(ItemsGrid, True, True)
            Exit Sub
        End If

        ' The unit id is Val of the combo text, so an empty combo checks id 0.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & CStr(Val(UnitCombo.Text)), True, StringResources.GetCachedString(1276682617)) Then
            Geral.MsgBox(StringResources.GetCachedString(1275703020), MsgBoxStyle.Exclamation, String.Empty)
            Visual.Forms.Foco(UnitCombo, True, True)
            Exit Sub
        End If

        ' The folder is required only in file mode, when UnitCombo_SelectedIndexChanged has left
        ' the folder controls visible.
        If FolderTextBox.Visible Then
            If Trim(FolderTextBox.Text) = String.Empty Then
                Geral.MsgBox(StringResources.GetCachedString(1275702824), MsgBoxStyle.Exclamation, String.Empty)
                Visual.Forms.Foco(FolderMenuButton, True, True)
                Exit Sub
            End If
            lsErro = String.Empty
            ' DirExiste fills lsErro on failure, but the user sees the fixed message instead of
            ' that text.
            If Not Arquivos.DirExiste(FolderTextBox.Text, True, lsErro) Then
                Geral.MsgBox(StringResources.GetCachedString(1275702903), MsgBoxStyle.Exclamation, String.Empty)
                Visual.Forms.Foco(FolderMenuButton, True, True)
                Exit Sub
            End If
        End If

        ' lsArq is the text after the last separator in the combo text. It joins the unit id in
        ' the configuration query, the same pair that UnitCombo_SelectedIndexChanged and the mode
        ' test below use.
        lsArq = GetUnitKey()

        lsErro = String.Empty
        ' A configuration row for this unit and key is required; without it nothing is processed.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275703183) & CStr(Val(UnitCombo.Text)) & StringResources.GetCachedString(1275703053) & lsArq & StringResources.GetCachedString(1276645316), lwRSLConf, lsErro, True, String.Empty, False) <= 0 Then
            ' On this failure lwRSLConf is cleared. On success it stays positioned on the
            ' configuration row and is passed by reference to the chosen generator.
            lwRSLConf = Nothing
            Geral.MsgBox(StringResources.GetCachedString(1275703118), MsgBoxStyle.Exclamation, String.Empty)
            Visual.Forms.Foco(UnitCombo, True, True)
            Exit Sub
        End If

        ' Quotes are doubled because the code goes into an SQL literal, e.g. d'x becomes d''x.
        If Trim(CodeInput.Text) <> String.Empty AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & Replace(Trim(CodeInput.Text), "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            Geral.MsgBox(StringResources.GetCachedString(1277113911), MsgBoxStyle.Exclamation, String.Empty)
            Visual.Forms.Foco(CodeInput, True, True)
            Exit Sub
        End If

        ' Val gives 0 for a blank or non-numeric reference, so this check is skipped then. The
        ' code check above is likewise skipped when the trimmed code is empty.
        If Val(ReferenceInput.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(ReferenceInput.Text)), True, StringResources.GetCachedString(1276682617)) Then
            Geral.MsgBox(StringResources.GetCachedString(1276825518), MsgBoxStyle.Exclamation, String.Empty)
            Visual.Forms.Foco(ReferenceInput, True, True)
            Exit Sub
        End If

        ''' Processando
        Me.Enabled = False
        ' The form stays disabled until the restore steps after the Select. Every branch of the
        ' Select, including Case Else, falls through to them.
        Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        ' The progress total is the full grid row count, not the ticked count. That is why each
        ' generator calls Update once per row.
        AppSession.ProgressPopup.Show(ItemsGrid.Rows, String.Empty, String.Empty, True, True)

        lbOK = False
        lbAlertado = False

        lsErro = String.Empty
        ' The unit row is read by id. If the query returns no rows, lbOK stays False and the
        ' failure message at the end is shown after the form is re-enabled.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276501101) & CStr(Val(UnitCombo.Text)), lwRSL, lsErro, True, String.Empty, False) > 0 Then
            ' Column 1276872145 chooses the mode. When it is 1, a bank file is written; otherwise
            ' only the numbering is updated. UnitCombo_SelectedIndexChanged tests the same value
            ' to hide the folder controls and rename the button, and WriteRecord receives it as
            ' its second argument.
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872145), StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276872088) & CStr(Val(UnitCombo.Text)) & StringResources.GetCachedString(1276872175) & GetUnitKey() & StringResources.GetCachedString(1276645316), False)) = 1 Then
                ' ldBanco is a Double from Val, so a stored 104 matches Case 104, while a value
                ' such as 104.5 matches no listed code and goes to Case Else.
                ldBanco = Val(lwRSL.Value(StringResources.GetCachedString(1276872109)))
                ' Codes 341, 237, 33 and 422 use the per-item WriteFullRecord layout; 341 falls
                ' back to the header-and-pairs layout when IsSpecialBankCode is False. Any
                ' unlisted code shows a message and leaves lbOK False, so the failure message
                ' follows as well.
                Select Case ldBanco
                    Case 104
                        ' Each branch creates a fresh writer, hands it to one generator and drops
                        ' the reference. The generator calls ResetWriters on it before returning.
                        lwRemessa = New BankSlip2()
                        lbOK = GenerateSlipFile(lwRemessa, lwRSL, lwRSLConf)
                        lwRemessa = Nothing

                    Case 41
                        lwRemessa = New AccessKeyGenerator()
                        lbOK = GenerateSlipFile(lwRemessa, lwRSL, lwRSLConf)
                        lwRemessa = Nothing

                    Case 341
                        lwRemessa = New BankSlipLayout()
                        ' IsSpecialBankCode is called on the type, not on lwRemessa, so the choice
                        ' does not depend on the instance just created.
                        If BankSlipLayout.IsSpecialBankCode() Then
                            lbOK = GenerateSlipFileAlt(lwRemessa, lwRSL, lwRSLConf)
                        Else
                            lbOK = GenerateSlipFile(lwRemessa, lwRSL, lwRSLConf)
                        End If
                        lwRemessa = Nothing

                    Case 237
                        lwRemessa = New BankSlipGenerator()
                        lbOK = GenerateSlipFileAlt(lwRemessa, lwRSL, lwRSLConf)
                        lwRemessa = Nothing

                    Case 33
                        lwRemessa = New AccessKeyBuilder()
                        lbOK = GenerateSlipFileAlt(lwRemessa, lwRSL, lwRSLConf)
                        lwRemessa = Nothing

                    Case 422
                        lwRemessa = New PaymentSlip()
                        lbOK = GenerateSlipFileAlt(lwRemessa, lwRSL, lwRSLConf)
                        lwRemessa = Nothing

                    Case 1
                        lwRemessa = New BankSlip()
                        lbOK = GenerateSlipFile(lwRemessa, lwRSL, lwRSLConf)
                        lwRemessa = Nothing

                    Case Else
                        ' No generator runs here, so no file is written and no item is updated.
                        Geral.MsgBox(StringResources.GetCachedString(1275702408), MsgBoxStyle.Exclamation, String.Empty)
                End Select
            Else
                ' This mode writes no file. lbAlertado makes the success branch show its own
                ' message instead of bumping the unit number and naming the folder.
                lbOK = UpdateSequencesOnly(lwRSL, lwRSLConf)
                lbAlertado = True
            End If
        End If

        ' Runs on every path that passed validation, whether the unit query returned rows or not.
        AppSession.ProgressPopup.Hide(True)
        ' This must come before SearchButton.PerformClick below, because PerformClick does nothing
        ' for a button that cannot be selected, and a disabled form makes its buttons
        ' unselectable.
        Me.Enabled = True
        Visual.Forms.Cursor(Nothing, Nothing)

        ' Read only when lbOK is True, which is possible only inside the branch where lwRSL
        ' received rows. CInt rounds halves to even, so a stored 41.5 would become 42.
        If lbOK Then lwIdOrg = CInt(Val(lwRSL.Value(StringResources.GetCachedString(1276501950))))
        lwRSL = Nothing

        If lbOK Then
            If lbAlertado Then
                Geral.MsgBox(StringResources.GetCachedString(1275702311), MsgBoxStyle.Information, String.Empty)
            Else
                ' Runs only after a file was actually written: it stores the unit's number plus
                ' one, e.g. 41 becomes 42. GenerateSlipFile and GenerateSlipFileAlt pass this same
                ' column to GetFieldText when they build the file name, so the next run gets a new
                ' number. The sequences-only path never reaches this line and leaves the number as
                ' it is.
                AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276660816),
                                                          StringResources.GetCachedString(1275702390) & CStr(lwIdOrg + 1),
                                                          StringResources.GetCachedString(1276644309) & CStr(Val(UnitCombo.Text)), True, String.Empty)
                ' The folder text appears in the message so the user sees where the file was
                ' written.
                Geral.MsgBox(StringResources.GetCachedString(1275702340) & FolderTextBox.Text & StringResources.GetCachedString(1275702656), MsgBoxStyle.Information, String.Empty)
            End If
            ' Reloads the list so the processed items show their new state. Exit Sub skips the
            ' failure message.
            SearchButton.PerformClick()
            Exit Sub
        End If

        ' Reached when the unit query returned no rows or the bank code matched no Case. In the
        ' Case Else path the user sees two messages in a row.
        Geral.MsgBox(StringResources.GetCachedString(1275702732), MsgBoxStyle.Exclamation, String.Empty)
    End Sub

    ''' <summary>
    ''' Writes one line per row returned. When clDetalhado is set, the item lines follow each one,
    ''' indented by 32 spaces. The text goes to a new temporary file that ExecutarCMD opens. If the
    ''' query returns no rows, a message is shown instead.
    ''' </summary>
    Private Sub PrintPeriodReport(ByVal clDetalhado As Boolean, _
                                  ByVal cdInicio As Date, _
                                  ByVal cdFim As Date)
        Dim lwRSL As Dados.Recordset = Nothing
        Dim lwRSLItens As Dados.Recordset
        Dim lwText As System.Text.StringBuilder
        Dim lsErro As String = String.Empty
        Dim lsArqTemp As String

        ' The end date is placed before the start date in the SQL text.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275702590) & CStr(Val(UnitCombo.Text)) &
                                                 StringResources.GetCachedString(1275701908) & AppSession.GetDatabase().CDataDB(CStr(cdFim), True) &
                                                 StringResources.GetCachedString(1275701999) & AppSession.GetDatabase().CDataDB(CStr(cdInicio), True) &
                                                 StringResources.GetCachedString(1275701958), lwRSL, lsErro, True, String.Empty, False) > 0 Then
            ' The StringBuilder exists only when rows came back; otherwise the Else shows a
            ' message and no file is written.
            lwText = New System.Text.StringBuilder
            With lwText
                ' The header is built before the loop moves the cursor, so it names the unit of
                ' the first summary row. The unit name comes from a separate lookup by that id and
                ' is padded to 30 characters.
                .AppendLine(ReportHelper.BuildReportHeader(StringResources.GetCachedString(1275701857),
                                                           StringResources.GetCachedString(1275701840) &
                                                           Formatacao.ImpEsp(CStr(Val(lwRSL.Value(StringResources.GetCachedString(1276870051)))) & StringResources.GetCachedString(1276641789) &
                                                                             AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276660816),
                                                                                                                       StringResources.GetCachedString(1276644309) & CStr(Val(lwRSL.Value(StringResources.GetCachedString(1276870051)))), False),
                                                                             30, CType(0, Formatacao.IEsp), 2) &
                                                           StringResources.GetCachedString(1275702260) & Formatacao.CDataBrasil(cdInicio, False, StringResources.GetCachedString(1276649005)) &
                                                           StringResources.GetCachedString(1277059611) & Formatacao.CDataBrasil(cdFim, False, StringResources.GetCachedString(1276649005)) &
                                                           StringResources.GetCachedString(1276644207),
                                                           True, -1, True, False, True, False, False, Nothing))
                ' The separator line is 134 characters wide, the same as the one after the
                ' headings.
                .AppendLine(StrDup(134, StringResources.GetCachedString(1276641573)))
                ' Heading widths are 30, 10, 10, 20 and 20 characters, joined by the same
                ' separator resource the data rows use.
                .AppendLine(Formatacao.ImpEsp(StringResources.GetCachedString(1276872098), 30, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                            Formatacao.ImpEsp(StringResources.GetCachedString(1275702226), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                            Formatacao.ImpEsp(StringResources.GetCachedString(1275702051), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                            Formatacao.ImpEsp(StringResources.GetCachedString(1275702064), 20, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                            Formatacao.ImpEsp(StringResources.GetCachedString(1275702027), 20, CType(0, Formatacao.IEsp), 2))
                .AppendLine(StrDup(134, StringResources.GetCachedString(1276641573)))

                Do While Not lwRSL.EOF
                    ' Each data row shows the key column plus a description fetched by a separate
                    ' query per line. It is followed by a date aligned with mode 3, a decimal time
                    ' turned into hours, a whole value through Val (for example "12abc" gives 12),
                    ' and an amount read with 9 decimals and aligned with mode 1.
                    .AppendLine(Formatacao.ImpEsp(CStr(lwRSL.Value(StringResources.GetCachedString(1276872098)) & StringResources.GetCachedString(1276641789) &
                                                       AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276702072),
                                                                                                 CStr(StringResources.GetCachedString(1276648071) & lwRSL.Value(StringResources.GetCachedString(1276872098)) &
                                                                                                      StringResources.GetCachedString(1276502650) & Val(lwRSL.Value(StringResources.GetCachedString(1276870051)))), False)),
                                                  30, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                                Formatacao.ImpEsp(CStr(lwRSL.Value(StringResources.GetCachedString(1276126677))), 10, CType(3, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                                Formatacao.ImpEsp(Formatacao.Formata_Hora(DataHora.ConvDecimalHora(CDbl(lwRSL.Value(StringResources.GetCachedString(1276527726))), True, String.Empty, False), False), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                                Formatacao.ImpEsp(CStr(Val(lwRSL.Value(StringResources.GetCachedString(1276900229)))), 16, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                                Formatacao.ImpEsp(CStr(lwRSL.ValueDouble(StringResources.GetCachedString(1276893796), 9)), 16, CType(1, Formatacao.IEsp), 2))

                    ' Only the detailed variant runs the item query, so the summary variant issues
                    ' one description lookup per row and nothing more.
                    If clDetalhado Then
                        lwRSLItens = Nothing
                        lsErro = String.Empty
                        ' Items are fetched per summary row using that row's unit, key column,
                        ' date and value.
                        If AppSession.GetDatabase().TBExecutaSql(CStr(StringResources.GetCachedString(1275702115) & CStr(Val(lwRSL.Value(StringResources.GetCachedString(1276870051)))) &
                                                                      StringResources.GetCachedString(1275701293) & lwRSL.Value(StringResources.GetCachedString(1275701271)) &
                                                                      StringResources.GetCachedString(1275701350) & AppSession.GetDatabase().CDataDB(CStr(lwRSL.Value(StringResources.GetCachedString(1276126677))), True) &
                                                                      StringResources.GetCachedString(1275701321) & Numeros.ValExStr(CStr(lwRSL.ValueDouble(StringResources.GetCachedString(1275701683), 9)), True) &
                                                                      StringResources.GetCachedString(1275701635)), lwRSLItens, lsErro, True, String.Empty, False) > 0 Then
                            ' The item heading is written only when the item query returns rows,
                            ' so a summary row without items gets neither heading nor lines.
                            .AppendLine(Space(32) & Formatacao.ImpEsp(StringResources.GetCachedString(1276823479), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                                        Formatacao.ImpEsp(StringResources.GetCachedString(1276916672), 3, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                                        Formatacao.ImpEsp(StringResources.GetCachedString(1275701757), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                                        Formatacao.ImpEsp(StringResources.GetCachedString(1276651479), 10, CType(-1, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                                        Formatacao.ImpEsp(StringResources.GetCachedString(1276685264), 50, CType(0, Formatacao.IEsp), 2))
                            Do While Not lwRSLItens.EOF
                                ' The date column goes through a late-bound Formatacao call
                                ' resolved at run time, so a wrong member name would fail only
                                ' when this line executes.
                                .AppendLine(CStr(Space(32) & Formatacao.ImpEsp(CStr(lwRSLItens.Value(StringResources.GetCachedString(1276647699))), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                                                 Formatacao.ImpEsp(CStr(lwRSLItens.Value(StringResources.GetCachedString(1276846295))), 3, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                                                 NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220),
                                                                        New Object() {lwRSLItens.Value(StringResources.GetCachedString(1276867942)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) &
                                                 StringResources.GetCachedString(1276679867) &
                                                 Formatacao.ImpEsp(CStr(lwRSLItens.ValueDouble(StringResources.GetCachedString(1276651479), 9)), 10, CType(1, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                                                 lwRSLItens.Value(StringResources.GetCachedString(1276685264)) & StringResources.GetCachedString(1276644595) &
                                                 lwRSLItens.Value(StringResources.GetCachedString(1276853852))))
                                lwRSLItens.MoveNext()
                            Loop
                        End If
                        lwRSLItens = Nothing
                    End If

                    lwRSL.MoveNext()
                Loop
            End With

            ' Each call creates a new temporary file. GravarArquivoTexto writes the whole text at
            ' once, and ExecutarCMD then opens that path.
            lsArqTemp = Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276874488), StringResources.GetCachedString(1276651383), False, String.Empty)
            lsErro = String.Empty
            Arquivos.GravarArquivoTexto(lsArqTemp, lwText.ToString(), False, True, Nothing, lsErro)
            Geral.ExecutarCMD(lsArqTemp, String.Empty, False, True)
            lwText = Nothing
        Else
            Geral.MsgBox(StringResources.GetCachedString(1275701708), MsgBoxStyle.Exclamation, String.Empty)
        End If

        lwRSL = Nothing
    End Sub

    ''' <summary>
    ''' Sets column 0 on every row. Its two callers are buttons that SetGridVisible shows only
    ''' together with the grid.
    ''' </summary>
    Private Sub SetAllChecked(ByVal clMarca As Boolean)
        Dim i As Integer
        For i = 0 To ItemsGrid.Rows - 1
            ItemsGrid.CellChecked(i, 0) = clMarca
        Next
    End Sub

    Private Sub UncheckAllButton_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) Handles UncheckAllButton.Click
        '' Desmarca todos
        SetAllChecked(False)
    End Sub

    Private Sub CheckAllButton_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles CheckAllButton.Click
        '' Marca todos
        SetAllChecked(True)
    End Sub

    ''' <summary>
    ''' The lookup receives an array holding only ReferenceInput as the field to fill.
    ''' CodeLookupButton_Click does the same with CodeInput and another resource.
    ''' </summary>
    Private Sub ReferenceLookupButton_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) Handles ReferenceLookupButton.Click
        Dim lwCampos As Object = New Visual.TextBox() {ReferenceInput}
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), lwCampos, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
    End Sub

    Private Sub CodeLookupButton_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) Handles CodeLookupButton.Click
        Dim lwCampos As Object = New Visual.TextBox() {CodeInput}
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646650), lwCampos, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
    End Sub

    ''' <summary>
    ''' Clears the total, checks the unit, and builds the criteria from period, optional fields,
    ''' unit and key. It then loads the grid through AddSql, sums column 3 into TotalLabel and shows
    ''' the grid. It also runs from the Enter key and from GenerateButton_Click after a successful
    ''' run.
    ''' </summary>
    Private Sub SearchButton_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles SearchButton.Click
        TotalLabel.Text = String.Empty
        TotalLabel.Visible = False

        Dim lsPeriodo As String
        Dim i As Integer
        Dim lsChave, lsCriterios, lsJuncao As String
        Dim ldTotal As Decimal

        ' An unknown unit stops before the grid query runs; TotalLabel was already cleared above.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & CStr(Val(UnitCombo.Text)), True, StringResources.GetCachedString(1276682617)) Then
            Geral.MsgBox(StringResources.GetCachedString(1275701512), MsgBoxStyle.Exclamation, String.Empty)
            Visual.Forms.Foco(UnitCombo, True, True)
            Exit Sub
        End If

        ' lsChave is placed between two fixed fragments in the criteria. A combo text without a
        ' separator gives an empty key, which is still inserted.
        lsChave = GetUnitKey()

        ' PeriodCombo index 1 filters on the column the writers pass as the first date; index 0,
        ' the default, uses the column they pass as the last date.
        lsPeriodo = If(PeriodCombo.SelectedIndex = 1, StringResources.GetCachedString(1276867942), StringResources.GetCachedString(1276822729))
        ' Both bounds apply to the same column, each formatted by CDataDB.
        lsPeriodo = StringResources.GetCachedString(1275701631) & lsPeriodo & StringResources.GetCachedString(1276902979) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) &
                    StringResources.GetCachedString(1275701631) & lsPeriodo & StringResources.GetCachedString(1276902984) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)

        ' Optional criteria are added only when their field is non-empty or non-zero. FilterCheck
        ' adds one fragment before the key clause and one after it.
        lsCriterios = AppSession.GetDatabase().MontaCriteriosSql(StringResources.GetCachedString(1275701595) &
                                                                 If(ExtraPeriodCheck.CheckState = CheckState.Checked,
                                                                    StringResources.GetCachedString(1275705071) & AppSession.GetDatabase().CDataDB(CStr(ExtraStartDatePicker.Value), True) &
                                                                    StringResources.GetCachedString(1275704885) & AppSession.GetDatabase().CDataDB(CStr(ExtraEndDatePicker.Value), True) &
                                                                    StringResources.GetCachedString(1276644587), String.Empty) &
                                                                 StringResources.GetCachedString(1276644587) & lsPeriodo &
                                                                 If(CodeInput.Text <> String.Empty, StringResources.GetCachedString(1275704860) & Replace(CodeInput.Text, "'", "''") & StringResources.GetCachedString(1276645316), String.Empty) &
                                                                 If(Val(ReferenceInput.Text) <> 0, StringResources.GetCachedString(1275704899) & CStr(Val(ReferenceInput.Text)), String.Empty) &
                                                                 If(Numeros.ValEx(InitialNumberInput.Text, CType(0, Numeros.TiposNumerosValEx)) <> 0, StringResources.GetCachedString(1275705252) & Numeros.ValExStr(InitialNumberInput.Text, True), String.Empty) &
                                                                 If(Numeros.ValEx(FinalNumberInput.Text, CType(0, Numeros.TiposNumerosValEx)) <> 0, StringResources.GetCachedString(1275705224) & Numeros.ValExStr(FinalNumberInput.Text, True), String.Empty) &
                                                                 StringResources.GetCachedString(1275705324) & CStr(Val(UnitCombo.Text)) &
                                                                 If(FilterCheck.CheckState = CheckState.Checked, StringResources.GetCachedString(1275705299), String.Empty) &
                                                                 StringResources.GetCachedString(1275705137) & lsChave & StringResources.GetCachedString(1276885380) &
                                                                 If(FilterCheck.CheckState = CheckState.Checked, StringResources.GetCachedString(1275705113), String.Empty) &
                                                                 StringResources.GetCachedString(1275705155), True)

        ' CarLike supplies the database's wildcard character, used twice, so the join text follows
        ' the database in use.
        lsJuncao = StringResources.GetCachedString(1275704451) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276773131) &
                   AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276773233)

        ' The local is stored back with SetDatabase after AddSql, so whatever object the local
        ' holds afterwards becomes the session database.
        Dim lwBase As Dados.BaseDadosX = AppSession.GetDatabase()
        ' The query is a fixed prefix, the join text, the criteria and a fixed suffix; AddSql runs
        ' it and fills ItemsGrid.
        ItemsGrid.AddSql(lwBase, StringResources.GetCachedString(1275704344) & lsJuncao & StringResources.GetCachedString(1275704811) & lsCriterios & StringResources.GetCachedString(1275703875), False, True, False)
        AppSession.SetDatabase(lwBase)

        ' The total covers every returned row, ticked or not.
        ldTotal = 0
        For i = 0 To ItemsGrid.Rows - 1
            ' Decimal avoids rounding drift in the sum, e.g. 10.50 + 2.25 gives 12.75.
            ldTotal = CDec(ldTotal + Numeros.ValEx(ItemsGrid.TextMatrix(i, 3), CType(0, Numeros.TiposNumerosValEx)))
        Next

        ' CStr turns the Decimal into text using the current culture before FormatTwoDecimals
        ' formats it.
        TotalLabel.Text = StringResources.GetCachedString(1275704306) & ReportHelper.FormatTwoDecimals(CStr(ldTotal), String.Empty)
        TotalLabel.Visible = True

        ' Showing the grid is the last step, so the check buttons appear only after the rows and
        ' the total are in place.
        SetGridVisible(True)
    End Sub

    ''' <summary>
    ''' Only the display changes: SetGridVisible(False) hides the grid and check buttons but keeps
    ''' the rows and their ticks.
    ''' </summary>
    Private Sub EndDatePicker_ValueChanged(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles EndDatePicker.ValueChanged
        SetGridVisible(False)
    End Sub

    Private Sub StartDatePicker_ValueChanged(ByVal sender As System.Object, _
                                             ByVal e As System.EventArgs) Handles StartDatePicker.ValueChanged
        SetGridVisible(False)
    End Sub

    ''' <summary>
    ''' Keys.Add and Keys.Subtract are the numeric keypad plus and minus. PerformClick does nothing
    ''' while the check buttons are hidden, so these shortcuts act only when the grid is shown.
    ''' </summary>
    Private Sub ReportSearchForm_KeyDown(ByVal sender As System.Object, _
                                         ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is set in the designer, so these keys work from any control. Enter runs a
        ' search even while a field has focus.
        If e.KeyCode = Keys.Add And e.Control Then
            CheckAllButton.PerformClick()
        ElseIf e.KeyCode = Keys.Subtract And e.Control Then
            UncheckAllButton.PerformClick()
        ElseIf e.KeyCode = Keys.Return Then
            SearchButton.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The coRow and coCol arguments are ignored; the grid's current row and a fixed column 2 are
    ''' passed instead.
    ''' </summary>
    Private Sub ItemsGrid_DblClick(ByVal coRow As Integer, _
                                   ByVal coCol As Integer) Handles ItemsGrid.DblClick
        ' Uses the grid's current row and the same id as the "open" context entry, so a
        ' double-click behaves like that menu choice.
        ItemsGrid_MenuClick(ItemsGrid.Row, 2, StringResources.GetCachedString(1275703364))
    End Sub

    ''' <summary>
    ''' Prepares the unit edit form with the current unit id and shows it. The code box gets Val of
    ''' the combo text, so a text such as "12 ABC" gives 12.
    ''' </summary>
    Public Sub OpenUnitForm(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AddUnitLink.LinkClicked
        My.Forms.RecordEditForm8.Initialize(False)
        My.Forms.RecordEditForm8.CodeBox.Text = CStr(Val(UnitCombo.Text))
        ' When the form is not shown, the default instance is cleared so the next My.Forms access
        ' builds a new one.
        If Not FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm8, False, False, True, True, StringResources.GetCachedString(1276643818), CType(0, DialogMode), DialogResult.None) Then
            My.Forms.RecordEditForm8 = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Unlike OpenUnitForm, the reference text is copied as typed, without Val.
    ''' </summary>
    Public Sub OpenReferenceForm(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AddReferenceLink.LinkClicked
        My.Forms.RecordEditorForm5.Initialize(False)
        My.Forms.RecordEditorForm5.CodeBox.Text = ReferenceInput.Text
        If Not FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), CType(0, DialogMode), DialogResult.None) Then
            My.Forms.RecordEditorForm5 = Nothing
        End If
    End Sub

    Public Sub OpenCodeForm(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AddCodeLink.LinkClicked
        ' Same pattern as OpenReferenceForm, copying CodeInput as typed.
        My.Forms.RecordEditForm17.Initialize(False)
        My.Forms.RecordEditForm17.CodeBox.Text = CodeInput.Text
        If Not FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm17, False, False, True, True, StringResources.GetCachedString(1276646650), CType(0, DialogMode), DialogResult.None) Then
            My.Forms.RecordEditForm17 = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The number inputs only hide the grid. Unlike the reference and code inputs they trigger no
    ''' description lookup.
    ''' </summary>
    Private Sub FinalNumberInput_TextChanged(ByVal sender As System.Object, _
                                             ByVal e As System.EventArgs) Handles FinalNumberInput.TextChanged
        SetGridVisible(False)
    End Sub

    Private Sub InitialNumberInput_TextChanged(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) Handles InitialNumberInput.TextChanged
        SetGridVisible(False)
    End Sub

    ''' <summary>
    ''' Runs on every text change, so each keystroke issues one description query before the grid is
    ''' hidden.
    ''' </summary>
    Private Sub ReferenceInput_TextChanged(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles ReferenceInput.TextChanged
        ' Val turns non-numeric text into 0 before the lookup.
        ReferenceDescription.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940),
                                                                              StringResources.GetCachedString(1276644309) & CStr(Val(ReferenceInput.Text)), False)
        SetGridVisible(False)
    End Sub

    Private Sub CodeInput_TextChanged(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles CodeInput.TextChanged
        ' The code is trimmed and its quotes doubled before it goes into the lookup text, as in
        ' the code check in GenerateButton_Click.
        CodeDescription.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276730715),
                                                                         StringResources.GetCachedString(1276648071) & Replace(Trim(CodeInput.Text), "'", "''") & StringResources.GetCachedString(1276645316), False)
        SetGridVisible(False)
    End Sub

    ''' <summary>
    ''' The check-all buttons are shown only along with the grid, so they never act on a hidden
    ''' list.
    ''' </summary>
    Private Sub SetGridVisible(ByVal clMostra As Boolean)
        If clMostra Then
            ItemsGrid.Visible = True
            MessageLabel.Visible = False
            UncheckAllButton.Visible = True
            CheckAllButton.Visible = True
        Else
            ' MessageLabel takes the grid's place whenever the grid is hidden, and is hidden again
            ' when the grid is shown.
            MessageLabel.Visible = True
            ItemsGrid.Visible = False
            UncheckAllButton.Visible = False
            CheckAllButton.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Menu ids are lower-cased and trimmed before being matched. ItemsGrid_DblClick also calls
    ''' this with the open id.
    ''' </summary>
    Private Sub ItemsGrid_MenuClick(ByVal coRow As Integer, _
                                    ByVal coCol As Integer, _
                                    ByVal csMenu As String) Handles ItemsGrid.MenuClick
        Dim lsOpcao As String = LCase(Trim(csMenu))
        Select Case lsOpcao
            Case StringResources.GetCachedString(1275703364)
                ' The detail form opens only when AccessControl.CheckAccess allows it.
                If AccessControl.CheckAccess(StringResources.GetCachedString(1276643613), StringResources.GetCachedString(1276644140), CType(0, DialogMode), True, String.Empty, False) Then
                    My.Forms.RecordEditForm3.Initialize(False)
                    ' The form is hidden first because ShowDialog throws on a form that is already
                    ' visible.
                    My.Forms.RecordEditForm3.Visible = False
                    ' A negative row leaves the code and number empty before LoadRecord runs.
                    If coRow >= 0 Then
                        My.Forms.RecordEditForm3.GetProductCodeBox.Text = ItemsGrid.TextMatrix(coRow, 1)
                        My.Forms.RecordEditForm3.GetRecordCodeBox.Text = ItemsGrid.TextMatrix(coRow, 2)
                    End If
                    ' LoadRecord runs after both boxes are filled, so it loads the row's code and
                    ' number, or leaves both empty when coRow is negative.
                    My.Forms.RecordEditForm3.LoadRecord()
                    My.Forms.RecordEditForm3.ShowDialog()
                End If

            Case StringResources.GetCachedString(1276992767)
                ItemsGrid.FindText(False, String.Empty)

            Case StringResources.GetCachedString(1276618873)
                ItemsGrid.FindText(True, String.Empty)

        End Select
    End Sub

    ''' <summary>
    ''' Hides the grid, loads the unit's saved folder and sets the hint, then picks the file layout
    ''' or the sequences-only layout. The configuration field that selects the mode is read with the
    ''' same key expression that GenerateButton_Click uses.
    ''' </summary>
    Private Sub UnitCombo_SelectedIndexChanged(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) Handles UnitCombo.SelectedIndexChanged
        ' Skips all work while Initialize is filling the combo; the disabled state doubles as a
        ' guard.
        If UnitCombo.Enabled Then
            SetGridVisible(False)

            If UnitCombo.Items.Count > 0 Then
                ' Reads the folder saved under this unit id. Both menu entries in
                ' FolderMenuButton_Click write the same section and key.
                FolderTextBox.Text = ArquivosIni.LeINI(StringResources.GetCachedString(1275699481), CStr(Val(UnitCombo.Text)), AppSession.Session.IniFile, True, String.Empty)
                FolderMenuButton.Enabled = True
            Else
                FolderMenuButton.Enabled = False
            End If

            ' The hint joins two resource texts around a configuration field and is converted to
            ' proper case, so each word starts with a capital letter.
            HintLabel.Text = StrConv(StringResources.GetCachedString(1275703568) &
                                     AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276702072),
                                                                               StringResources.GetCachedString(1276872088) & CStr(Val(UnitCombo.Text)) & StringResources.GetCachedString(1276872175) & GetUnitKey() & StringResources.GetCachedString(1276645316), False) &
                                     StringResources.GetCachedString(1275703577), VbStrConv.ProperCase, 0)

            ' File mode is set first as the default, and the Else branch below switches to
            ' sequences-only. If these lines moved after the If, they would undo that switch.
            GenerateButton.Text = StringResources.GetCachedString(1275699795)
            FolderLabel.Visible = True
            FolderTextBox.Visible = True
            FolderMenuButton.Visible = True

            ' A value of 1 shows the hint in the normal colour; any other value, including a
            ' missing field that Val reads as 0, shows it in red.
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872145), StringResources.GetCachedString(1276702072),
                                                             StringResources.GetCachedString(1276872088) & CStr(Val(UnitCombo.Text)) & StringResources.GetCachedString(1276872175) & GetUnitKey() & StringResources.GetCachedString(1276645316), False)) = 1 Then
                HintLabel.ForeColor = System.Drawing.SystemColors.ControlText
            Else
                HintLabel.ForeColor = System.Drawing.Color.Red
            End If

            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872145), StringResources.GetCachedString(1276702072),
                                                             StringResources.GetCachedString(1276872088) & CStr(Val(UnitCombo.Text)) & StringResources.GetCachedString(1276872175) & GetUnitKey() & StringResources.GetCachedString(1276645316), False)) = 1 Then
                ' In file mode a value of 1 shows the normal warning text; any other value shows
                ' the second text in red.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276502258), StringResources.GetCachedString(1276702072),
                                                                 StringResources.GetCachedString(1276872088) & CStr(Val(UnitCombo.Text)) & StringResources.GetCachedString(1276872175) & GetUnitKey() & StringResources.GetCachedString(1276645316), False)) = 1 Then
                    WarningLabel.Text = StringResources.GetCachedString(1275703654)
                    WarningLabel.ForeColor = System.Drawing.SystemColors.ControlText
                Else
                    WarningLabel.Text = StringResources.GetCachedString(1275700428)
                    WarningLabel.ForeColor = System.Drawing.Color.Red
                End If
            Else
                ' In sequences-only mode the folder controls are hidden, and GenerateButton_Click
                ' checks the folder only when FolderTextBox is visible.
                GenerateButton.Text = StringResources.GetCachedString(1275703621)
                FolderLabel.Visible = False
                FolderTextBox.Visible = False
                FolderMenuButton.Visible = False
                WarningLabel.Text = StringResources.GetCachedString(1275703654)
                WarningLabel.ForeColor = System.Drawing.SystemColors.ControlText
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans from the end and returns the text after the last separator. If the separator occurs
    ''' twice, only the part after the second is returned; if it is missing, the result is empty.
    ''' CShort limits the text to 32767 characters.
    ''' </summary>
    Private Function GetUnitKey() As String
        Dim lsRetorno As String
        Dim lsTexto As String = UnitCombo.Text
        lsRetorno = String.Empty
        ' Example: for a 10-character text whose last separator is at position 7, Right returns
        ' the final 3 characters. Empty text gives a loop from 0 down to 1 that never runs, so the
        ' result is empty.
        For liPos As Short = CShort(Len(lsTexto)) To 1 Step -1
            If Mid(lsTexto, liPos, 1) = StringResources.GetCachedString(1276649005) Then
                lsRetorno = Strings.Right(lsTexto, Len(lsTexto) - liPos)
                Exit For
            End If
        Next
        Return lsRetorno
    End Function

    ''' <summary>
    ''' Writes the file with one header from WriteRecord, SaveEntry and WriteStatus, then four
    ''' writer calls per checked item. The prefix resource differs from GenerateSlipFileAlt, so each
    ''' layout gets its own file name.
    ''' </summary>
    Private Function GenerateSlipFile(ByRef cwRemessa As DataAccessBase, _
                                      ByRef cwRSLOrg As Dados.Recordset, _
                                      ByRef cwRSLConf As Dados.Recordset) As Boolean
        Dim lwRSL As Dados.Recordset = Nothing
        Dim lwEndereco As Enderecos.DadosEndereco
        Dim lbChave As Boolean
        Dim i As Integer
        Dim lsInstrucoes As String
        Dim ldSequencia As Double
        Dim liJuros As Integer
        Dim lsErro As String = String.Empty
        ' Folder plus separator from AdDirSep, then the text GetFieldText builds from the prefix
        ' and the unit's number, then a suffix.
        Dim lsNomeArq As String = Arquivos.AdDirSep(FolderTextBox.Text, False, lsErro, False) &
                                  cwRemessa.GetFieldText(AppSession.Session.FeatureFlags.GetFilePrefix() & StringResources.GetCachedString(1275703641), CInt(Val(cwRSLOrg.Value(StringResources.GetCachedString(1276501950))))) &
                                  StringResources.GetCachedString(1275707048)
        ' Date and time are taken once for the whole file.
        Dim lsData As String = AppSession.GetDatabase().CDataDB(Today.ToString(), True)
        ' Cleared so ConvHoraDecimal's error text is not mixed with the earlier AdDirSep text;
        ' neither is checked afterwards.
        lsErro = String.Empty
        ' The time of day becomes a decimal hour. It is later passed through ValExStr into the
        ' UPDATE text for each item.
        Dim lsHora As String = CStr(DataHora.ConvHoraDecimal(CStr(TimeOfDay), False, False, lsErro))

        ' liJuros decides two arguments below. Only mode 1 passes the day count from column
        ' 1276502193, and modes 3 and 4 pass a rate of 0. Each CalcKind is 0 when its amount is
        ' zero or less and 2 otherwise.
        liJuros = CInt(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502036))))
        ' The header call must come before SaveEntry and WriteStatus, and all three before the
        ' item loop. This function is reached only when column 1276872145 is 1, so the second
        ' argument is True here. GroupCode is 1 when its column is 1 and 3 otherwise, and
        ' IndexSpec is 1 or 2 by the same rule.
        cwRemessa.WriteRecord(lsNomeArq,
                              Val(cwRSLConf.Value(StringResources.GetCachedString(1276872145))) = 1,
                              CType(liJuros, InterestMode),
                              CType(CInt(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502258))) + 1), ColumnSpec),
                              CType(2, DocumentCode),
                              Val(cwRSLConf.Value(StringResources.GetCachedString(1276502172))) = 1,
                              CType(9, BankInfo),
                              CType(If(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {cwRSLConf.Value(StringResources.GetCachedString(1276848453))}, Nothing, Nothing, Nothing) <= 0, 0, 2), CalcKind),
                              CShort(If(liJuros = 1, Val(cwRSLConf.Value(StringResources.GetCachedString(1276502193))), 0)),
                              CDbl(If(liJuros = 3 Or liJuros = 4, 0, NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {cwRSLConf.Value(StringResources.GetCachedString(1276502849))}, Nothing, Nothing, Nothing))),
                              CShort(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502178)))),
                              CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {cwRSLConf.Value(StringResources.GetCachedString(1276848453))}, Nothing, Nothing, Nothing)),
                              CType(If(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502210))) = 1, 1, 3), GroupCode),
                              CShort(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502224)))),
                              CType(If(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502055))) = 1, 1, 2), IndexSpec),
                              CShort(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502079)))),
                              CType(If(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {cwRSLConf.Value(StringResources.GetCachedString(1276502144))}, Nothing, Nothing, Nothing) <= 0, 0, 2), CalcKind),
                              CShort(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502156)))),
                              CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {cwRSLConf.Value(StringResources.GetCachedString(1276502144))}, Nothing, Nothing, Nothing)))

        ' SaveEntry receives unit fields from cwRSLOrg, two of them reduced to digits by
        ' So_Numeros. It also gets the same number column that names the file, a flag True only
        ' when its column is exactly 1, and three configuration texts.
        cwRemessa.SaveEntry(CStr(cwRSLOrg.Value(StringResources.GetCachedString(1276501988))),
                            CStr(cwRSLConf.Value(StringResources.GetCachedString(1276502991))),
                            Formatacao.So_Numeros(cwRSLOrg.ValueStr(StringResources.GetCachedString(1276868315)), False),
                            Formatacao.So_Numeros(CStr(cwRSLOrg.Value(StringResources.GetCachedString(1276502008))), False),
                            CInt(Val(cwRSLOrg.Value(StringResources.GetCachedString(1276501950)))),
                            Val(cwRSLOrg.Value(StringResources.GetCachedString(1276501964))) = 1,
                            Trim(CStr(cwRSLConf.Value(StringResources.GetCachedString(1276502860)))),
                            CStr(cwRSLConf.Value(StringResources.GetCachedString(1276502118))),
                            CStr(cwRSLConf.Value(StringResources.GetCachedString(1276502142))))

        ' WriteStatus is called once, with fixed values 1 and 0 and the same trimmed configuration
        ' text given to SaveEntry.
        cwRemessa.WriteStatus(1, 0, String.Empty, String.Empty, Trim(CStr(cwRSLConf.Value(StringResources.GetCachedString(1276502860)))))

        ' Walks every row to keep the progress count in step; only ticked rows are queried and
        ' written.
        For i = 0 To ItemsGrid.Rows - 1
            If ItemsGrid.CellChecked(i, 0) Then
                lsErro = String.Empty
                ' Each ticked row is reread by code (column 1) and number (column 2), so the
                ' writer gets current database values rather than the grid's text.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275707063) & ItemsGrid.TextMatrix(i, 1) & StringResources.GetCachedString(1275706992) & Numeros.ValExStr(ItemsGrid.TextMatrix(i, 2), True), lwRSL, lsErro, True, String.Empty, False) > 0 Then
                    ' A blank or zero stored sequence makes ldSequencia 0 or less, which is what
                    ' triggers the rules below.
                    ldSequencia = Numeros.ValBigInt(CStr(lwRSL.Value(StringResources.GetCachedString(1276872131))))
                    lbChave = False
                    ' When column 1276502927 is 1, an item with no sequence keeps 0 and gets no
                    ' key flag. In that mode the UPDATE below does not set the sequence and
                    ' UpdateSequence is skipped, so no number is used up. In every other case a
                    ' missing sequence is drawn from GetNextAvailableCode and then recorded.
                    If Val(cwRSLConf.Value(StringResources.GetCachedString(1276502927))) = 1 And ldSequencia <= 0 Then
                        ' A zero sequence reaches the writer as the text "0", with the key flag
                        ' left False.
                        ldSequencia = 0
                    Else
                        If ldSequencia <= 0 Then
                            ' The drawn value is recorded only later, through UpdateSequence after
                            ' the item's UPDATE.
                            ldSequencia = CDbl(BillingCalculator.GetNextAvailableCode(CInt(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502899))))))
                        End If
                        ' Only BankSlip gets False; each other listed writer gets True, and a
                        ' writer type not listed keeps the False set above. GenerateSlipFileAlt
                        ' repeats this chain, so the two must change together.
                        If TypeOf cwRemessa Is BankSlip Then
                            lbChave = False
                        ElseIf TypeOf cwRemessa Is AccessKeyGenerator Then
                            lbChave = True
                        ElseIf TypeOf cwRemessa Is BankSlipLayout Then
                            lbChave = True
                        ElseIf TypeOf cwRemessa Is BankSlipGenerator Then
                            lbChave = True
                        ElseIf TypeOf cwRemessa Is AccessKeyBuilder Then
                            lbChave = True
                        ElseIf TypeOf cwRemessa Is PaymentSlip Then
                            lbChave = True
                        ElseIf TypeOf cwRemessa Is BankSlip2 Then
                            lbChave = True
                        End If
                    End If

                    ' Address type 2 is tried first; type 1 is loaded only when the first has a
                    ' blank street.
                    lwEndereco = AppSession.Session.FieldValues.GetAddressService().LoadEndereco(CType(1, EnderecoService.TipoEntidade), CInt(Val(lwRSL.Value(StringResources.GetCachedString(1276685264)))), CType(2, EnderecoService.TipoRegistro))
                    ' Trim treats Nothing as an empty string, so a missing street also triggers
                    ' the fallback to address type 1.
                    If Trim(lwEndereco.Rua) = String.Empty Then
                        lwEndereco = AppSession.Session.FieldValues.GetAddressService().LoadEndereco(CType(1, EnderecoService.TipoEntidade), CInt(Val(lwRSL.Value(StringResources.GetCachedString(1276685264)))), CType(1, EnderecoService.TipoRegistro))
                    End If

                    ' One record per item carries the configuration value and type, the amount,
                    ' the first date, the value, the last date, fixed zeros, FieldKind 1, the
                    ' sequence as text and the key flag. A sequence of 123 is sent as "123", since
                    ' CStr of a whole Double drops the decimal part.
                    cwRemessa.WriteTimedRecord(CStr(cwRSLConf.Value(StringResources.GetCachedString(1276644844))),
                                               CShort(Val(cwRSLConf.Value(StringResources.GetCachedString(1276503942)))),
                                               CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {lwRSL.Value(StringResources.GetCachedString(1276647699))}, Nothing, Nothing, Nothing)),
                                               lwRSL.ValueDate(StringResources.GetCachedString(1276867942)),
                                               CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {lwRSL.Value(StringResources.GetCachedString(1276651479))}, Nothing, Nothing, Nothing)),
                                               lwRSL.ValueDate(StringResources.GetCachedString(1276822729)),
                                               0, 0, CType(1, FieldKind), CStr(ldSequencia), lbChave)

                    ' Gets a flag True only when its column is 1, a digits-only text, a name, the
                    ' street line joined by MontaEndereco, then district, postal code, city and
                    ' state from the loaded address.
                    cwRemessa.WriteFlaggedRecord(Val(lwRSL.Value(StringResources.GetCachedString(1276682126))) = 1,
                                                 Formatacao.So_Numeros(CStr(lwRSL.Value(StringResources.GetCachedString(1276679439))), False),
                                                 CStr(lwRSL.Value(StringResources.GetCachedString(1276869894))),
                                                 Enderecos.MontaEndereco(lwEndereco.Rua, lwEndereco.Numero, lwEndereco.Complemento, StringResources.GetCachedString(1276647805)),
                                                 lwEndereco.Bairro, lwEndereco.CEP, lwEndereco.Cidade, lwEndereco.UF, True, StringResources.GetCachedString(1276648305), String.Empty)

                    lsInstrucoes = String.Empty
                    ' Instruction text is built only when column 1276502258 is 0. That same
                    ' column, plus one, is sent as ColumnSpec in WriteRecord (0 gives 1, 1 gives
                    ' 2). UnitCombo_SelectedIndexChanged also shows the normal warning text when
                    ' it is 1.
                    If Val(cwRSLConf.Value(StringResources.GetCachedString(1276502258))) = 0 Then
                        ' The configuration text goes through a late-bound Strings member, then
                        ' every occurrence of one resource text is replaced by another. Start 1
                        ' and count -1 cover the whole text, and the binary comparison is
                        ' case-sensitive.
                        lsInstrucoes = Trim(Replace(CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276840543), New Object() {cwRSLConf.Value(StringResources.GetCachedString(1276502882))}, Nothing, Nothing, Nothing)),
                                                    StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276644595), 1, -1, CompareMethod.Binary))
                        If lsInstrucoes <> String.Empty Then
                            ' Called only for non-empty text; it receives the item's first date,
                            ' the template, the item value, the unit id and the configuration
                            ' value.
                            lsInstrucoes = CustomerRecord.FormatMessageTemplate(lwRSL.ValueDate(StringResources.GetCachedString(1276867942)), lsInstrucoes,
                                                                                CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {lwRSL.Value(StringResources.GetCachedString(1276651479))}, Nothing, Nothing, Nothing)),
                                                                                CInt(Val(cwRSLOrg.Value(StringResources.GetCachedString(1276644844)))),
                                                                                CStr(cwRSLConf.Value(StringResources.GetCachedString(1276644844))), False)
                        End If
                    End If
                    ' The configured prefix is upper-cased and put before the instructions. The
                    ' outer Trim runs on the whole result, so it applies even when the
                    ' instructions are empty.
                    lsInstrucoes = Trim(UCase(Trim(CStr(cwRSLConf.Value(StringResources.GetCachedString(1276503971))))) & StringResources.GetCachedString(1276644595) & lsInstrucoes)
                    ' The instructions go out as the first part of the pair with an empty second
                    ' part, followed by an empty message.
                    cwRemessa.WritePair(lsInstrucoes, String.Empty)
                    cwRemessa.WriteMessage(String.Empty)

                    lsErro = String.Empty
                    ' lsData and lsHora were captured once before the loop, so every item in one
                    ' file carries the same date and time stamp. The sequence assignment is added
                    ' only when column 1276502927 is not 1.
                    AppSession.GetDatabase().TBExecutaSql(CStr(StringResources.GetCachedString(1275706970) & lsData & StringResources.GetCachedString(1275707284) & Numeros.ValExStr(lsHora, True) &
                                                               StringResources.GetCachedString(1275707370) & CStr(Val(cwRSLOrg.Value(StringResources.GetCachedString(1276644844)))) &
                                                               StringResources.GetCachedString(1275707391) & cwRSLConf.Value(StringResources.GetCachedString(1276644844)) &
                                                               StringResources.GetCachedString(1276885380) &
                                                               If(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502927))) <> 1, StringResources.GetCachedString(1275707341) & CStr(ldSequencia), String.Empty) &
                                                               StringResources.GetCachedString(1275707169) & ItemsGrid.TextMatrix(i, 1) & StringResources.GetCachedString(1276645316) &
                                                               StringResources.GetCachedString(1275707194) & Numeros.ValExStr(ItemsGrid.TextMatrix(i, 2), True)),
                                                          False, 0, False, String.Empty, lsErro)

                    If Val(cwRSLConf.Value(StringResources.GetCachedString(1276502927))) <> 1 Then
                        ' Advances the counter only after the item row has been updated.
                        ' GetNextAvailableCode is expected to hand out the next value on the
                        ' following checked item.
                        BillingCalculator.UpdateSequence(CInt(Val(cwRSLOrg.Value(StringResources.GetCachedString(1276644844)))), ldSequencia)
                    End If
                End If
            End If
            ' Called once for every grid row, checked or not, to match the row count given to
            ' ProgressPopup.Show in GenerateButton_Click.
            AppSession.ProgressPopup.Update(-1, String.Empty, False)
        Next

        ' Called once after the loop; the caller drops its writer reference as soon as this
        ' function returns.
        cwRemessa.ResetWriters()
        lwRSL = Nothing
        ' Always returns True. Items whose lookup returns no rows are skipped without notice, so
        ' the caller's lbOK only turns False through its Case Else branch.
        Return True
    End Function

    ''' <summary>
    ''' Applies the same sequence rules as the file writers without building any file. The UPDATE
    ''' text starts from 1275707151 instead of the date and time prefix, so no stamp is written.
    ''' </summary>
    Private Function UpdateSequencesOnly(ByRef cwRSLOrg As Dados.Recordset, _
                                         ByRef cwRSLConf As Dados.Recordset) As Boolean
        Dim lwRSL As Dados.Recordset = Nothing
        Dim ldSequencia As Double
        Dim i As Integer
        Dim lsErro As String

        ' Walks every row for the progress count, like the writers, but does no address,
        ' instruction or writer work.
        For i = 0 To ItemsGrid.Rows - 1
            If ItemsGrid.CellChecked(i, 0) Then
                lsErro = String.Empty
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275707063) & ItemsGrid.TextMatrix(i, 1) & StringResources.GetCachedString(1275706992) & Numeros.ValExStr(ItemsGrid.TextMatrix(i, 2), True), lwRSL, lsErro, True, String.Empty, False) > 0 Then
                    ldSequencia = Numeros.ValBigInt(CStr(lwRSL.Value(StringResources.GetCachedString(1276872131))))
                    ' Same outcome as the nested If in the writers: 0 is kept only under flag 1;
                    ' otherwise a missing sequence is drawn.
                    If Val(cwRSLConf.Value(StringResources.GetCachedString(1276502927))) = 1 And ldSequencia <= 0 Then
                        ldSequencia = 0
                    ElseIf ldSequencia <= 0 Then
                        ldSequencia = CDbl(BillingCalculator.GetNextAvailableCode(CInt(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502899))))))
                    End If

                    lsErro = String.Empty
                    ' Same rule as the writers for including the sequence. For example, with the
                    ' flag 0 and a stored 0, a drawn value such as 57 is written to the item, and
                    ' UpdateSequence then records 57.
                    AppSession.GetDatabase().TBExecutaSql(CStr(StringResources.GetCachedString(1275707151) & CStr(Val(cwRSLOrg.Value(StringResources.GetCachedString(1276644844)))) &
                                                               StringResources.GetCachedString(1275707391) & cwRSLConf.Value(StringResources.GetCachedString(1276644844)) &
                                                               StringResources.GetCachedString(1276885380) &
                                                               If(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502927))) <> 1, StringResources.GetCachedString(1275707341) & CStr(ldSequencia), String.Empty) &
                                                               StringResources.GetCachedString(1275707169) & ItemsGrid.TextMatrix(i, 1) & StringResources.GetCachedString(1276645316) &
                                                               StringResources.GetCachedString(1275707194) & Numeros.ValExStr(ItemsGrid.TextMatrix(i, 2), True)),
                                                          False, 0, False, String.Empty, lsErro)

                    If Val(cwRSLConf.Value(StringResources.GetCachedString(1276502927))) <> 1 Then
                        BillingCalculator.UpdateSequence(CInt(Val(cwRSLOrg.Value(StringResources.GetCachedString(1276644844)))), ldSequencia)
                    End If
                End If
            End If
            AppSession.ProgressPopup.Update(-1, String.Empty, False)
        Next

        lwRSL = Nothing
        ' Always True, so GenerateButton_Click shows its success message even when no ticked row
        ' was found by the lookup query.
        Return True
    End Function

    ''' <summary>
    ''' Builds a key of code, separator and number for each checked row. The number goes through
    ''' ValEx and back to text, so leading zeros do not reach the key.
    ''' </summary>
    Private Sub PrintSelectedItems(ByVal clOpcao1 As Boolean, _
                                   ByVal clOpcao2 As Boolean, _
                                   ByVal clOpcao3 As Boolean)
        Dim lwRelatorio As ReportBuilder2
        Dim lsChaves As String() = New String() {}

        ' The form stays disabled while the reports are built, then is re-enabled, brought to the
        ' front and focused.
        Me.Enabled = False
        lwRelatorio = New ReportBuilder2()
        ' CShort limits this loop to 32767 rows.
        For liLin As Short = 0 To CShort(ItemsGrid.Rows - 1)
            If ItemsGrid.CellChecked(liLin, 0) Then
                ' The array grows by one per checked row; with none it stays empty.
                If lsChaves.Count() <= 0 Then
                    ReDim lsChaves(0)
                Else
                    ReDim Preserve lsChaves(UBound(lsChaves, 1) + 1)
                End If
                ' Example: code "A10" and number "0042" give "A10", the separator and "42".
                lsChaves(UBound(lsChaves, 1)) = ItemsGrid.TextMatrix(liLin, 1) & StringResources.GetCachedString(1276851965) &
                                                CStr(Numeros.ValEx(ItemsGrid.TextMatrix(liLin, 2), CType(0, Numeros.TiposNumerosValEx)))
            End If
        Next
        ' The three flags are passed through unchanged. PrintMenuButton_Click offers these entries
        ' only when a row is ticked, so the array is not empty from there.
        lwRelatorio.PrintDocuments(lsChaves, Me.Name, clOpcao1, clOpcao2, clOpcao3)
        lwRelatorio = Nothing

        Me.Enabled = True
        Me.BringToFront()
        Visual.Forms.Foco(Me, True, True)
    End Sub

    ''' <summary>
    ''' Same steps as GenerateSlipFile, but with no WriteStatus. Each item goes out in a single
    ''' WriteFullRecord call that carries the address and the instructions together.
    ''' </summary>
    Private Function GenerateSlipFileAlt(ByRef cwRemessa As DataAccessBase, _
                                         ByRef cwRSLOrg As Dados.Recordset, _
                                         ByRef cwRSLConf As Dados.Recordset) As Boolean
        Dim lwRSL As Dados.Recordset = Nothing
        Dim lwEndereco As Enderecos.DadosEndereco
        Dim lbChave As Boolean
        Dim i As Integer
        Dim lsInstrucoes As String
        Dim ldSequencia As Double
        Dim liJuros As Integer
        Dim lsErro As String = String.Empty
        ' Uses prefix resource 1275707258 instead of the one in GenerateSlipFile, with the same
        ' number column, so the two layouts produce different file names.
        Dim lsNomeArq As String = Arquivos.AdDirSep(FolderTextBox.Text, False, lsErro, False) &
                                  cwRemessa.GetFieldText(AppSession.Session.FeatureFlags.GetFilePrefix() & StringResources.GetCachedString(1275707258), CInt(Val(cwRSLOrg.Value(StringResources.GetCachedString(1276501950))))) &
                                  StringResources.GetCachedString(1275707048)
        Dim lsData As String = AppSession.GetDatabase().CDataDB(Today.ToString(), True)
        lsErro = String.Empty
        Dim lsHora As String = CStr(DataHora.ConvHoraDecimal(CStr(TimeOfDay), False, False, lsErro))

        liJuros = CInt(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502036))))
        ' Identical header call to GenerateSlipFile, so a change to either argument list must be
        ' made in both.
        cwRemessa.WriteRecord(lsNomeArq,
                              Val(cwRSLConf.Value(StringResources.GetCachedString(1276872145))) = 1,
                              CType(liJuros, InterestMode),
                              CType(CInt(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502258))) + 1), ColumnSpec),
                              CType(2, DocumentCode),
                              Val(cwRSLConf.Value(StringResources.GetCachedString(1276502172))) = 1,
                              CType(9, BankInfo),
                              CType(If(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {cwRSLConf.Value(StringResources.GetCachedString(1276848453))}, Nothing, Nothing, Nothing) <= 0, 0, 2), CalcKind),
                              CShort(If(liJuros = 1, Val(cwRSLConf.Value(StringResources.GetCachedString(1276502193))), 0)),
                              CDbl(If(liJuros = 3 Or liJuros = 4, 0, NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {cwRSLConf.Value(StringResources.GetCachedString(1276502849))}, Nothing, Nothing, Nothing))),
                              CShort(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502178)))),
                              CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {cwRSLConf.Value(StringResources.GetCachedString(1276848453))}, Nothing, Nothing, Nothing)),
                              CType(If(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502210))) = 1, 1, 3), GroupCode),
                              CShort(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502224)))),
                              CType(If(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502055))) = 1, 1, 2), IndexSpec),
                              CShort(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502079)))),
                              CType(If(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {cwRSLConf.Value(StringResources.GetCachedString(1276502144))}, Nothing, Nothing, Nothing) <= 0, 0, 2), CalcKind),
                              CShort(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502156)))),
                              CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {cwRSLConf.Value(StringResources.GetCachedString(1276502144))}, Nothing, Nothing, Nothing)))

        cwRemessa.SaveEntry(CStr(cwRSLOrg.Value(StringResources.GetCachedString(1276501988))),
                            CStr(cwRSLConf.Value(StringResources.GetCachedString(1276502991))),
                            Formatacao.So_Numeros(cwRSLOrg.ValueStr(StringResources.GetCachedString(1276868315)), False),
                            Formatacao.So_Numeros(CStr(cwRSLOrg.Value(StringResources.GetCachedString(1276502008))), False),
                            CInt(Val(cwRSLOrg.Value(StringResources.GetCachedString(1276501950)))),
                            Val(cwRSLOrg.Value(StringResources.GetCachedString(1276501964))) = 1,
                            Trim(CStr(cwRSLConf.Value(StringResources.GetCachedString(1276502860)))),
                            CStr(cwRSLConf.Value(StringResources.GetCachedString(1276502118))),
                            CStr(cwRSLConf.Value(StringResources.GetCachedString(1276502142))))

        ' Mirrors the GenerateSlipFile loop: every row updates progress, and only ticked rows
        ' found by the lookup are written and updated.
        For i = 0 To ItemsGrid.Rows - 1
            If ItemsGrid.CellChecked(i, 0) Then
                lsErro = String.Empty
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275707063) & ItemsGrid.TextMatrix(i, 1) & StringResources.GetCachedString(1275706992) & Numeros.ValExStr(ItemsGrid.TextMatrix(i, 2), True), lwRSL, lsErro, True, String.Empty, False) > 0 Then
                    ldSequencia = Numeros.ValBigInt(CStr(lwRSL.Value(StringResources.GetCachedString(1276872131))))
                    lbChave = False
                    If Val(cwRSLConf.Value(StringResources.GetCachedString(1276502927))) = 1 And ldSequencia <= 0 Then
                        ldSequencia = 0
                    Else
                        If ldSequencia <= 0 Then
                            ldSequencia = CDbl(BillingCalculator.GetNextAvailableCode(CInt(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502899))))))
                        End If
                        If TypeOf cwRemessa Is BankSlip Then
                            lbChave = False
                        ElseIf TypeOf cwRemessa Is AccessKeyGenerator Then
                            lbChave = True
                        ElseIf TypeOf cwRemessa Is BankSlipLayout Then
                            lbChave = True
                        ElseIf TypeOf cwRemessa Is BankSlipGenerator Then
                            lbChave = True
                        ElseIf TypeOf cwRemessa Is AccessKeyBuilder Then
                            lbChave = True
                        ElseIf TypeOf cwRemessa Is PaymentSlip Then
                            lbChave = True
                        ElseIf TypeOf cwRemessa Is BankSlip2 Then
                            lbChave = True
                        End If
                    End If

                    lwEndereco = AppSession.Session.FieldValues.GetAddressService().LoadEndereco(CType(1, EnderecoService.TipoEntidade), CInt(Val(lwRSL.Value(StringResources.GetCachedString(1276685264)))), CType(2, EnderecoService.TipoRegistro))
                    If Trim(lwEndereco.Rua) = String.Empty Then
                        lwEndereco = AppSession.Session.FieldValues.GetAddressService().LoadEndereco(CType(1, EnderecoService.TipoEntidade), CInt(Val(lwRSL.Value(StringResources.GetCachedString(1276685264)))), CType(1, EnderecoService.TipoRegistro))
                    End If

                    ' The instructions are built before the record here because WriteFullRecord
                    ' takes them as its last argument; GenerateSlipFile builds them after the
                    ' address record.
                    lsInstrucoes = String.Empty
                    If Val(cwRSLConf.Value(StringResources.GetCachedString(1276502258))) = 0 Then
                        lsInstrucoes = Trim(Replace(CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276840543), New Object() {cwRSLConf.Value(StringResources.GetCachedString(1276502882))}, Nothing, Nothing, Nothing)),
                                                    StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276644595), 1, -1, CompareMethod.Binary))
                        If lsInstrucoes <> String.Empty Then
                            lsInstrucoes = CustomerRecord.FormatMessageTemplate(lwRSL.ValueDate(StringResources.GetCachedString(1276867942)), lsInstrucoes,
                                                                                CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {lwRSL.Value(StringResources.GetCachedString(1276651479))}, Nothing, Nothing, Nothing)),
                                                                                CInt(Val(cwRSLOrg.Value(StringResources.GetCachedString(1276644844)))),
                                                                                CStr(cwRSLConf.Value(StringResources.GetCachedString(1276644844))), False)
                        End If
                    End If
                    lsInstrucoes = Trim(UCase(Trim(CStr(cwRSLConf.Value(StringResources.GetCachedString(1276503971))))) & StringResources.GetCachedString(1276644595) & lsInstrucoes)

                    ' This single call carries everything GenerateSlipFile spreads over
                    ' WriteTimedRecord, WriteFlaggedRecord, WritePair and WriteMessage, with an
                    ' empty text placed just before the instructions.
                    cwRemessa.WriteFullRecord(CStr(cwRSLConf.Value(StringResources.GetCachedString(1276644844))),
                                              CShort(Val(cwRSLConf.Value(StringResources.GetCachedString(1276503942)))),
                                              CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {lwRSL.Value(StringResources.GetCachedString(1276647699))}, Nothing, Nothing, Nothing)),
                                              lwRSL.ValueDate(StringResources.GetCachedString(1276867942)),
                                              CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {lwRSL.Value(StringResources.GetCachedString(1276651479))}, Nothing, Nothing, Nothing)),
                                              lwRSL.ValueDate(StringResources.GetCachedString(1276822729)),
                                              Val(lwRSL.Value(StringResources.GetCachedString(1276682126))) = 1,
                                              Formatacao.So_Numeros(CStr(lwRSL.Value(StringResources.GetCachedString(1276679439))), False),
                                              CStr(lwRSL.Value(StringResources.GetCachedString(1276869894))),
                                              Enderecos.MontaEndereco(lwEndereco.Rua, lwEndereco.Numero, lwEndereco.Complemento, StringResources.GetCachedString(1276647805)),
                                              lwEndereco.Bairro, lwEndereco.CEP, lwEndereco.Cidade, lwEndereco.UF, True, StringResources.GetCachedString(1276648305), String.Empty,
                                              0, 0, CType(1, FieldKind), CStr(ldSequencia), lbChave, String.Empty, lsInstrucoes)

                    lsErro = String.Empty
                    ' Same UPDATE text as GenerateSlipFile, stamping every item of the file with
                    ' the single date and time captured before the loop.
                    AppSession.GetDatabase().TBExecutaSql(CStr(StringResources.GetCachedString(1275706970) & lsData & StringResources.GetCachedString(1275707284) & Numeros.ValExStr(lsHora, True) &
                                                               StringResources.GetCachedString(1275707370) & CStr(Val(cwRSLOrg.Value(StringResources.GetCachedString(1276644844)))) &
                                                               StringResources.GetCachedString(1275707391) & cwRSLConf.Value(StringResources.GetCachedString(1276644844)) &
                                                               StringResources.GetCachedString(1276885380) &
                                                               If(Val(cwRSLConf.Value(StringResources.GetCachedString(1276502927))) <> 1, StringResources.GetCachedString(1275707341) & CStr(ldSequencia), String.Empty) &
                                                               StringResources.GetCachedString(1275707169) & ItemsGrid.TextMatrix(i, 1) & StringResources.GetCachedString(1276645316) &
                                                               StringResources.GetCachedString(1275707194) & Numeros.ValExStr(ItemsGrid.TextMatrix(i, 2), True)),
                                                          False, 0, False, String.Empty, lsErro)

                    If Val(cwRSLConf.Value(StringResources.GetCachedString(1276502927))) <> 1 Then
                        BillingCalculator.UpdateSequence(CInt(Val(cwRSLOrg.Value(StringResources.GetCachedString(1276644844)))), ldSequencia)
                    End If
                End If
            End If
            AppSession.ProgressPopup.Update(-1, String.Empty, False)
        Next

        ' Called once after all rows, as in GenerateSlipFile.
        cwRemessa.ResetWriters()
        lwRSL = Nothing
        Return True
    End Function

    Private Sub ExtraStartDatePicker_ValueChanged(ByVal sender As System.Object, _
                                                  ByVal e As System.EventArgs) Handles ExtraStartDatePicker.ValueChanged
        SetGridVisible(False)
    End Sub

    ''' <summary>
    ''' The period choice changes which date column the search filters on, so the rows from the last
    ''' search no longer match the criteria on screen.
    ''' </summary>
    Private Sub PeriodCombo_SelectedIndexChanged(ByVal sender As System.Object, _
                                                 ByVal e As System.EventArgs) Handles PeriodCombo.SelectedIndexChanged
        SetGridVisible(False)
    End Sub

    Private Sub ExtraEndDatePicker_ValueChanged(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) Handles ExtraEndDatePicker.ValueChanged
        SetGridVisible(False)
    End Sub
#End Region

End Class
