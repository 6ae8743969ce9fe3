Imports NORRARA


''' <summary>
''' Calendar report window for one unit: filter controls choose a year, a month, statuses and
''' categories, and a search fills a month calendar, an event list and a free-text notes view. Any
''' filter change hides the results until the next search.
''' </summary>
Public Class CalendarReportForm

    ''' <summary>
    ''' Three display modes passed to EnableDisableControls. Disabled shows a prompt and hides all
    ''' results, Loading shows a wait cursor and disables the form during a search, and EnableAll
    ''' reveals the view picked by the radio buttons.
    ''' </summary>
    Private Enum ViewState
        Disabled = 0
        Loading = 1
        EnableAll = 2
    End Enum

    ''' <summary>
    ''' Set by Initialize when the user has no usable unit. While True, EnableDisableControls
    ''' ignores the requested mode and locks the form into the message-only layout, and Initialize
    ''' hides the search and reset buttons.
    ''' </summary>
    Private bDesabilitaControles As Boolean
    ''' <summary>
    ''' Guard for Initialize. It is set only at the very end, so later calls without Forced return
    ''' at once and keep the lists and selections as they are.
    ''' </summary>
    Dim mbInit As Boolean = False

    ''' <summary>
    ''' Opens or activates the shared TaskForm. Only when that succeeds does it start a new record,
    ''' prefilled with the clicked day and the selected unit.
    ''' </summary>
    Private Sub Calendar_CreateNewEvent(ByVal dDate As Date) Handles Calendar.CreateNewEvent
        If FormStateHelpers.ShowOrActivateForm(My.Forms.TaskForm, False, False, True, True, StringResources.GetCachedString(1276644173), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            My.Forms.TaskForm.NewRecord(Nothing, Nothing)
            My.Forms.TaskForm.StartDatePicker.Value = dDate
            ' Val reads only the leading number of the combo text, so "15 - Name" gives 15 and a
            ' text without a leading number gives 0.
            My.Forms.TaskForm.OwnerCodeBox.Text = Val(UnitCombo.Text)
            My.Forms.TaskForm.BringToFront()
        End If
    End Sub

    Private Sub Calendar_DeleteEvent(ByVal dDate As Date, ByVal sEvent As String, ByVal sID1 As String, ByVal sID2 As String, ByVal nCalendarioCodigo As String, ByRef bCancelar As Boolean) Handles Calendar.DeleteEvent
        ' A code that is empty, non-numeric or zero skips everything, so bCancelar keeps whatever
        ' value the calendar passed in.
        If Val(nCalendarioCodigo) > 0 Then
            If AccessControl.CheckAccess(StringResources.GetCachedString(1276644173), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
                ' Uses a separate, private TaskForm instance rather than My.Forms.TaskForm, so a
                ' task the user already has open is not replaced. This instance is initialized,
                ' used for the delete and then closed.
                Dim moCalendario As New TaskForm
                moCalendario.Initialize(False)
                moCalendario.CodeBox.Text = Val(nCalendarioCodigo)
                ' Lets queued window messages run after the code is set, so anything the form does
                ' in reaction to the new code finishes before DeleteRecord runs.
                Application.DoEvents()
                moCalendario.DeleteRecord(Nothing, Nothing)
                moCalendario.Close()
                ' The flag handed back to the calendar is the negation of TBRegistroExiste for the
                ' same numeric code. Its value therefore depends on whether the record is still
                ' found after the delete.
                bCancelar = Not (AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276686893), StringResources.GetCachedString(1276644309) & Val(nCalendarioCodigo), True, StringResources.GetCachedString(1276682617)))
            Else
                ' When access is refused, the flag is forced to False.
                bCancelar = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Drag and drop never moves any data; it only shows a warning. GenerateEventsCalendar also
    ''' turns dragging off for the whole calendar after filling it.
    ''' </summary>
    Private Sub Calendar_DragDropEvent(ByVal sDestDate As String, ByVal sSourceDate As String, ByVal sDestFunc As String, ByVal sSourceFunc As String) Handles Calendar.DragDropEvent
        Geral.MsgBox(StringResources.GetCachedString(1276945118), MsgBoxStyle.Exclamation, String.Empty)
    End Sub

    ''' <summary>
    ''' The calendar asks about each day, and the answer comes straight from
    ''' WorkingDays.HasRecordOnDate for that date.
    ''' </summary>
    Private Sub Calendar_IsHolliday(ByVal dDate As DateTime, ByRef bCancelar As Boolean) Handles Calendar.IsHolliday
        bCancelar = WorkingDays.HasRecordOnDate(dDate, True)
    End Sub

    ''' <summary>
    ''' Opens the shared TaskForm and loads the event whose code came from the calendar's context
    ''' menu.
    ''' </summary>
    Private Sub Calendar_MenuEventClick(ByVal sMenu As String, ByVal sEvent As String, ByVal sID1 As String, ByVal sCalendarioCodigo As String) Handles Calendar.MenuEventClick
        If FormStateHelpers.ShowOrActivateForm(My.Forms.TaskForm, False, False, True, True, StringResources.GetCachedString(1276644173), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            My.Forms.TaskForm.CodeBox.Text = Val(sCalendarioCodigo)
            My.Forms.TaskForm.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' A year change invalidates the shown results. They stay hidden until OnSearchClick runs
    ''' again.
    ''' </summary>
    Private Sub YearCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YearCombo.SelectedIndexChanged
        EnableDisableControls(ViewState.Disabled)
    End Sub

    ''' <summary>
    ''' Same as the year handler: a unit change hides the old results.
    ''' </summary>
    Private Sub UnitCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnitCombo.SelectedIndexChanged
        EnableDisableControls(ViewState.Disabled)
    End Sub

    ''' <summary>
    ''' Same as the year handler: a month change hides the old results.
    ''' </summary>
    Private Sub MonthCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MonthCombo.SelectedIndexChanged
        EnableDisableControls(ViewState.Disabled)
    End Sub

    ''' <summary>
    ''' Puts year and month back to today and selects the calendar view, then reruns the search
    ''' directly. Changing the combos raises their handlers, which switch to Disabled, and the
    ''' search then switches back to EnableAll.
    ''' </summary>
    Public Sub OnResetFilters(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        ' Compares by leading number, so the year item is reselected only when it differs. This
        ' avoids an extra SelectedIndexChanged.
        If Val(YearCombo.Text) <> (Year(Today)) Then
            YearCombo.SelectedIndex = Visual.Forms.LocalizaItemCombo(YearCombo, CStr(Year(Today)), True, True, -1)
        End If
        If Val(MonthCombo.Text) <> (Month(Today)) Then
            MonthCombo.SelectedIndex = Visual.Forms.LocalizaItemCombo(MonthCombo, CStr(Month(Today)), True, True, -1)
        End If
        If CalendarViewRadio.Checked = False Then
            CalendarViewRadio.Checked = True
        End If
        ' Calls the search handler directly, which is why OnSearchClick is public.
        OnSearchClick(ConfirmButton, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Saves only while the text view is active, and the Save button is shown only in that view.
    ''' The text is stored per unit: GenerateEventsCalendar reads the same table, field and key back
    ''' into TextViewBox.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If TextViewRadio.Checked Then
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276790512), New String() {StringResources.GetCachedString(1276944956)}, New String() {TextViewBox.Text}, StringResources.GetCachedString(1276644309) & Val(UnitCombo.Text), True, True, StringResources.GetCachedString(1276944911), StringResources.GetCachedString(1276648177), True, False, True, String.Empty, String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Every search, whether from the button or from OnResetFilters, rebuilds all three views in
    ''' one pass.
    ''' </summary>
    Public Sub OnSearchClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfirmButton.Click
        GenerateEventsCalendar()
    End Sub

    ''' <summary>
    ''' Sets the icon and registers the form with the desktop before Initialize. Initialize(False)
    ''' fills the controls only on the first load.
    ''' </summary>
    Private Sub CalendarReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276945963), 0)
        My.Forms.Local_Desktop.SetFormInitState(Text, Name, False)
        Initialize(False)
    End Sub

    Private Sub CalendarReportForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.Local_Desktop.SetFormInitState(Text, Name, False)
        ' Disposes the form once it is closed. The next use of the default instance therefore gets
        ' a new form, and mbInit starts out False again.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Builds every list and combo, decides whether the user may pick a unit, selects the current
    ''' year and month, and ends in Disabled. Nothing is shown until a search runs.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Forced As Boolean = False)
        ' With Forced False, a second call does nothing once the first call has completed.
        If (Not (Forced)) AndAlso mbInit Then
            Return
        End If
        PrintButton.PermiteImprimir(True)
        PreviewButton.PermiteImprimir(True)
        ' Four columns, in the order GenerateEventsCalendar fills them: the item text, then three
        ' subitems.
        EventList.Columns.Clear()
        EventList.Columns.Add(StringResources.GetCachedString(1276945017))
        EventList.Columns.Add(StringResources.GetCachedString(1276944969))
        EventList.Columns.Add(StringResources.GetCachedString(1276644508))
        EventList.Columns.Add(StringResources.GetCachedString(1276685264))
        ' Cleared here so a forced re-initialization re-evaluates the lockout from scratch.
        bDesabilitaControles = False
        ' A session value of zero or less means the session carries no unit. In that case only the
        ' listed roles may continue; any other role gets a message and a single locked placeholder
        ' unit.
        If (Val(AppSession.Session.Logger.GetValueString(StringResources.GetCachedString(1276682548)))) <= 0 Then
            Select Case AppSession.Session.Logger.GetUserType()
                ' This case is deliberately empty: these roles fall through unchanged and later
                ' get the full unit list to choose from.
                Case UserRole.Mestre, UserRole.Revenda, UserRole.Suporte, UserRole.Coordenador, UserRole.Dba
                Case Else
                    Geral.MsgBox(StringResources.GetCachedString(1276944986), MsgBoxStyle.Exclamation, String.Empty)
                    UnitCombo.Items.Clear()
                    UnitCombo.Items.Add(StringResources.GetCachedString(1276945251))
                    UnitCombo.SelectedIndex = 0
                    UnitCombo.Enabled = False
                    bDesabilitaControles = True
            End Select
        End If
        If bDesabilitaControles = False Then
            ' Fills the unit combo from its query, then selects the item matching the session's
            ' numeric value.
            FormStateHelpers.LoadQueryComboItems(UnitCombo, True, False)
            UnitCombo.SelectedIndex = Visual.Forms.LocalizaItemCombo(UnitCombo, CStr(Val(AppSession.Session.Logger.GetValueString(StringResources.GetCachedString(1276682548)))), True, True, -1)
        Else
            CancelButton.Enabled = False
            CancelButton.Visible = False
            ConfirmButton.Visible = False
            ConfirmButton.Enabled = False
        End If
        ' Covers a unit query that returns nothing. In the lockout branch above the combo already
        ' holds one placeholder item, so this block is reached only from the normal path.
        If UnitCombo.Items.Count <= 0 Then
            UnitCombo.Items.Add(StringResources.GetCachedString(1276945251))
            UnitCombo.SelectedIndex = 0
            UnitCombo.Enabled = False
            bDesabilitaControles = True
            Geral.MsgBox(StringResources.GetCachedString(1276945266), MsgBoxStyle.Exclamation, String.Empty)
            CancelButton.Enabled = False
            CancelButton.Visible = False
            ConfirmButton.Visible = False
            ConfirmButton.Enabled = False
        End If
        ' Each check list is disabled while it is cleared and refilled, then re-enabled with its
        ' first item selected. The searches use Val of each item's text, so every item must begin
        ' with its numeric code.
        StatusCheckList.Enabled = False
        StatusCheckList.Items.Clear()
        StatusCheckList.Items.Add(StringResources.GetCachedString(1276824889))
        StatusCheckList.Items.Add(StringResources.GetCachedString(1276824844))
        StatusCheckList.Items.Add(StringResources.GetCachedString(1276940517))
        StatusCheckList.Enabled = True
        StatusCheckList.SelectedIndex = 0
        CategoryCheckList.Enabled = False
        CategoryCheckList.Items.Clear()
        CategoryCheckList.Items.Add(StringResources.GetCachedString(1276888878))
        CategoryCheckList.Items.Add(StringResources.GetCachedString(1276888712))
        CategoryCheckList.Items.Add(StringResources.GetCachedString(1276888734))
        CategoryCheckList.Items.Add(StringResources.GetCachedString(1276888824))
        CategoryCheckList.Items.Add(StringResources.GetCachedString(1276888794))
        CategoryCheckList.Items.Add(StringResources.GetCachedString(1276888624))
        CategoryCheckList.Items.Add(StringResources.GetCachedString(1276888596))
        CategoryCheckList.Items.Add(StringResources.GetCachedString(1276888683))
        CategoryCheckList.Items.Add(StringResources.GetCachedString(1276888701))
        CategoryCheckList.Items.Add(StringResources.GetCachedString(1276888653))
        CategoryCheckList.Items.Add(StringResources.GetCachedString(1276888998))
        CategoryCheckList.Items.Add(StringResources.GetCachedString(1276888967))
        CategoryCheckList.Items.Add(StringResources.GetCachedString(1276888981))
        CategoryCheckList.Items.Add(StringResources.GetCachedString(1276889072))
        CategoryCheckList.Items.Add(StringResources.GetCachedString(1276889028))
        CategoryCheckList.Items.Add(StringResources.GetCachedString(1276889048))
        CategoryCheckList.Enabled = True
        CategoryCheckList.SelectedIndex = 0
        YearCombo.Enabled = False
        YearCombo.Items.Clear()
        ' Years run from 2008 up to two years past today. For example, today in 2025 gives 2008 to
        ' 2027, which is 20 items.
        For nCont As Integer = 2008 To Year(DateAdd(DateInterval.Year, 2, Today))
            YearCombo.Items.Add(CStr(nCont))
        Next nCont
        YearCombo.Enabled = True
        ' Selecting the current year raises SelectedIndexChanged, which already switches the form
        ' to Disabled.
        YearCombo.SelectedIndex = Visual.Forms.LocalizaItemCombo(YearCombo, CStr(Year(Today)), True, True, -1)
        MonthCombo.Enabled = False
        MonthCombo.Items.Clear()
        MonthCombo.Items.Add(StringResources.GetCachedString(1276933310))
        MonthCombo.Items.Add(StringResources.GetCachedString(1276933260))
        MonthCombo.Items.Add(StringResources.GetCachedString(1276933344))
        MonthCombo.Items.Add(StringResources.GetCachedString(1276933360))
        MonthCombo.Items.Add(StringResources.GetCachedString(1276933312))
        MonthCombo.Items.Add(StringResources.GetCachedString(1276933331))
        MonthCombo.Items.Add(StringResources.GetCachedString(1276933155))
        MonthCombo.Items.Add(StringResources.GetCachedString(1276933171))
        MonthCombo.Items.Add(StringResources.GetCachedString(1276933120))
        MonthCombo.Items.Add(StringResources.GetCachedString(1276933143))
        MonthCombo.Items.Add(StringResources.GetCachedString(1276933226))
        MonthCombo.Items.Add(StringResources.GetCachedString(1276933246))
        MonthCombo.Enabled = True
        ' The index is Month minus 1, so the twelve items must stay in calendar order. Elsewhere
        ' the month is read as Val of the item text, so each item must also start with its month
        ' number.
        MonthCombo.SelectedIndex = Month(Today) - 1
        ' Explicitly ends in Disabled, so the prompt message shows even if no selection handler
        ' fired.
        EnableDisableControls(ViewState.Disabled)
        mbInit = True
    End Sub

    ''' <summary>
    ''' Applies one of the ViewState layouts. The lockout flag overrides the requested mode, and
    ''' every path ends with DoEvents so the change is painted before the caller carries on.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal Status As ViewState)
        If bDesabilitaControles Then
            CalendarViewRadio.Checked = True
            ' Setting Checked raises CheckedChanged only when the value actually changes, so the
            ' handler is called explicitly to apply the calendar-view layout.
            CalendarViewRadio_CheckedChanged(CalendarViewRadio, New System.EventArgs)
            TextViewRadio.Enabled = False
            CalendarViewRadio.Enabled = False
            ListViewRadio.Enabled = False
            Visual.Forms.Cursor(Nothing, Nothing)
            MessageLabel.Visible = True
            MessageLabel.Text = StringResources.GetCachedString(1276944621)
            MessageLabel.ForeColor = System.Drawing.Color.Red
            Calendar.Visible = False
            TextViewBox.Visible = False
            CountLabel.Visible = False
            EventList.Visible = False
            PreviewButton.Enabled = False
            PreviewButton.Visible = False
            PrintButton.Enabled = False
            PrintButton.Visible = False
            ' Re-enables the form in case a Loading state disabled it earlier.
            Me.Enabled = True
        Else
            Select Case Status
                ' Filters changed: shows the prompt, hides every view and the print buttons, and
                ' blocks view switching.
                Case ViewState.Disabled
                    TextViewRadio.Enabled = False
                    CalendarViewRadio.Enabled = False
                    ListViewRadio.Enabled = False
                    Visual.Forms.Cursor(Nothing, Nothing)
                    MessageLabel.Visible = True
                    MessageLabel.Text = StringResources.GetCachedString(1276944411)
                    Calendar.Visible = False
                    TextViewBox.Visible = False
                    EventList.Visible = False
                    CountLabel.Visible = False
                    PreviewButton.Enabled = False
                    PreviewButton.Visible = False
                    PrintButton.Enabled = False
                    PrintButton.Visible = False
                    Me.Enabled = True
                ' Search running: the whole form is disabled, so clicks and filter edits are
                ' ignored until EnableAll.
                Case ViewState.Loading
                    TextViewRadio.Enabled = False
                    CalendarViewRadio.Enabled = False
                    ListViewRadio.Enabled = False
                    Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
                    MessageLabel.Visible = False
                    Calendar.Visible = False
                    TextViewBox.Visible = False
                    EventList.Visible = False
                    CountLabel.Visible = False
                    Me.Enabled = False
                    PreviewButton.Enabled = False
                    PreviewButton.Visible = False
                    PrintButton.Enabled = False
                    PrintButton.Visible = False
                ' EnableAll: restores printing, the count and the radio buttons, then lets
                ' RadioButtonsClick show only the view that is checked.
                Case Else
                    Visual.Forms.Cursor(Nothing, Nothing)
                    MessageLabel.Visible = False
                    PreviewButton.Enabled = True
                    PreviewButton.Visible = True
                    PrintButton.Enabled = True
                    PrintButton.Visible = True
                    CountLabel.Visible = True
                    Me.Enabled = True
                    CalendarViewRadio.Enabled = True
                    TextViewRadio.Enabled = True
                    ListViewRadio.Enabled = True
                    RadioButtonsClick(TextViewRadio, New System.EventArgs)
            End Select
        End If
        ' Processes pending paint messages so the new layout is visible before a long search loop
        ' starts.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs the search. First, one query per day of the chosen month fills the calendar, and nZ
    ''' counts those events. Then the saved notes are read, and one more query fills the list.
    ''' Finally the form switches to EnableAll.
    ''' </summary>
    Private Sub GenerateEventsCalendar()
        ' The form is locked first and unlocked by EnableAll at the end.
        EnableDisableControls(ViewState.Loading)
        Dim moTimer As Dados.Recordset = Nothing
        ' The main progress popup stays open for the whole search. A secondary bar is shown and
        ' hidden once for the day loop and once for the list loop.
        AppSession.ProgressPopup.Show(3, String.Empty, String.Empty, True, True)
        Dim sFilter As String = String.Empty

        ' Builds the status filter from the leading number of each checked item. Each item is
        ' added after a column prefix, and items after the first are joined with a connector
        ' string.
        For nCont As Int16 = 0 To StatusCheckList.Items.Count - 1
            If StatusCheckList.GetItemChecked(nCont) Then
                sFilter &= If(sFilter = String.Empty, String.Empty, If(StatusCheckList.CheckedIndices.Count > 1, StringResources.GetCachedString(1276944465), StringResources.GetCachedString(1276685770))) & StringResources.GetCachedString(1276944476) & Val(StatusCheckList.Items(nCont))
            End If
        Next
        ' Wrapped in its opening and closing strings only when something is checked. With no
        ' status checked, no status condition is added to the query.
        If Trim(sFilter) <> String.Empty Then sFilter = StringResources.GetCachedString(1276835723) & sFilter & StringResources.GetCachedString(1276644587)
        Dim sHoliday As String = String.Empty
        For nCont As Int16 = 0 To CategoryCheckList.Items.Count - 1
            If CategoryCheckList.GetItemChecked(nCont) Then
                sHoliday &= If(sHoliday = String.Empty, String.Empty, If(CategoryCheckList.CheckedIndices.Count > 1, StringResources.GetCachedString(1276944465), StringResources.GetCachedString(1276685770))) & StringResources.GetCachedString(1276944830) & Val(CategoryCheckList.Items(nCont))
            End If
        Next
        If Trim(sHoliday) <> String.Empty Then sHoliday = StringResources.GetCachedString(1276835723) & sHoliday & StringResources.GetCachedString(1276644587)
        ' Month and year come from the leading numbers of the combo texts. An unparsable text
        ' gives 0.
        Dim nMonth As Int16 = Val(MonthCombo.Text)
        Dim nYear As Int16 = Val(YearCombo.Text)
        ' Fallback colour for any status not mapped to a legend swatch.
        Dim nDefaultColor As Color = YearCombo.ForeColor
        Dim nColor As Color

        ' The calendar is reset and set to the chosen month before LastDay is read, so nDays is
        ' that month's length. For example, February 2024 gives 29.
        Calendar.Initialize()
        Calendar.CalendarYear = nYear
        Calendar.CalendarMonth = nMonth
        Calendar.ForceNormalView = True
        Calendar.AutoRedraw = True
        Dim nDays As Int16 = Calendar.LastDay()
        Dim nZ As Int16 = 0
        Calendar.AutoRedraw = True
        ' The main bar advances by one step here. The secondary bar gets one step per day of the
        ' month.
        AppSession.ProgressPopup.Update(-1, String.Empty, False)
        AppSession.ProgressPopup.Show2(nDays, String.Empty)
        For nCont As Int16 = 1 To nDays
            Dim oDayInfo As Visual.SoftCalendarDay = Calendar.DayInfo(nCont)
            oDayInfo.Enabled = True
            oDayInfo.AllowDragDrop = True
            oDayInfo.AllowDeleteMenu = True
            oDayInfo.AllowNewMenu = True
            oDayInfo.AllowScrollBars = False
            oDayInfo.AllowZoom = True
            oDayInfo.BigBorder = False
            oDayInfo.Refresh()
            ' Each day's Obs text is taken from WorkingDays before its events are cleared and
            ' reloaded.
            oDayInfo.Obs = WorkingDays.GetRecordValues(oDayInfo.CalendarDate, True)
            oDayInfo.Clear()
            ' Each query covers a single day, using the database-formatted date with the status
            ' filter, the category filter and the unit code appended. Rows are read only when the
            ' call returns a positive value.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276944788) & AppSession.GetDatabase().CDataDB(oDayInfo.CalendarDate, True) & sFilter & sHoliday & StringResources.GetCachedString(1276948141) & Val(UnitCombo.Text) & StringResources.GetCachedString(1276948116), moTimer, String.Empty, True, String.Empty, False) > 0 Then
                Do While Not moTimer.EOF
                    Dim sSoftCalendarViewDescription As String
                    ' The description is the numeric field, a separator and a second field, but
                    ' only when that number is nonzero. Otherwise it is empty.
                    If Val(moTimer.Value(StringResources.GetCachedString(1276685264))) <> 0 Then
                        sSoftCalendarViewDescription = Val(moTimer.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276641789) & moTimer.Value(StringResources.GetCachedString(1276645214))
                    Else
                        sSoftCalendarViewDescription = String.Empty
                    End If
                    Dim nStatus As Double = Val(moTimer.Value(StringResources.GetCachedString(1276644508)))
                    ' Colour by status: 2, 3, 4, 5 and 7 use the blue swatch, 98 the red, 6 the
                    ' orange, and anything else the default. For example, status 6 is drawn in the
                    ' orange swatch's BackColor. The same mapping is repeated for the list below,
                    ' so change both together.
                    If nStatus = 2 OrElse nStatus = 3 OrElse nStatus = 4 OrElse nStatus = 5 OrElse nStatus = 7 Then
                        nColor = BlueLegendSwatch.BackColor
                    ElseIf nStatus = 98 Then
                        nColor = RedLegendSwatch.BackColor
                    ElseIf nStatus = 6 Then
                        nColor = OrangeLegendSwatch.BackColor
                    Else
                        nColor = nDefaultColor
                    End If
                    ' Start and end are decimal hours converted to time text. The colour goes
                    ' through Color.ToKnownColor, which yields a KnownColor value only for colours
                    ' that are known colours. The final flag is True whenever its field's number
                    ' is nonzero.
                    oDayInfo.AddEvent(DataHora.ConvDecimalHora(moTimer.Value(StringResources.GetCachedString(1276685413)), False, String.Empty, False), DataHora.ConvDecimalHora(moTimer.Value(StringResources.GetCachedString(1276888171)), False, String.Empty, False), moTimer.Value(StringResources.GetCachedString(1276888486)), nColor.ToKnownColor, KnownColor.White, sSoftCalendarViewDescription, Val(moTimer.Value(StringResources.GetCachedString(1276644844))), Not (Val(moTimer.Value(StringResources.GetCachedString(1276824784))) = 0))
                    ' Counts events over all days; the total feeds CountLabel.
                    nZ += 1
                    moTimer.MoveNext()
                Loop
            End If
            ' Reset before the next day's query reuses the variable.
            moTimer = Nothing
            AppSession.ProgressPopup.Update2(-1, False, String.Empty)
        Next nCont
        ' Disables dragging for every day, even though each day enabled it above.
        Calendar.AllowDragDropAll(False)
        ' Shows the count followed by a suffix string that is left out when exactly one event was
        ' found.
        CountLabel.Text = CStr(nZ) & StringResources.GetCachedString(1276948000) & If(nZ = 1, String.Empty, StringResources.GetCachedString(1276900323))
        AppSession.ProgressPopup.Hide2()
        AppSession.ProgressPopup.Update(-1, String.Empty, False)
        ' Loads the unit's saved notes, the same table, field and key that SaveButton_Click
        ' writes.
        TextViewBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276944956), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(UnitCombo.Text), False)
        AppSession.ProgressPopup.Update(-1, String.Empty, False)
        ' Reset to the normal colour. It turns yellow only when the list query returns rows,
        ' marking that the list has entries.
        ListViewRadio.BackColor = System.Drawing.SystemColors.Control
        EventList.Items.Clear()
        ' The list query appends only the unit code. The month, year, status and category filters
        ' do not narrow this list.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276948018) & Val(UnitCombo.Text) & StringResources.GetCachedString(1276948233), moTimer, String.Empty, True, String.Empty, False) > 0 Then
            ' The secondary bar is sized to the row count of the list query.
            AppSession.ProgressPopup.Show2(moTimer.RecordCount, String.Empty)
            Do While Not moTimer.EOF
                Dim sSoftCalendarViewDescription As String
                If Val(moTimer.Value(StringResources.GetCachedString(1276685264))) <> 0 Then
                    sSoftCalendarViewDescription = Val(moTimer.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276641789) & moTimer.Value(StringResources.GetCachedString(1276645214))
                Else
                    sSoftCalendarViewDescription = String.Empty
                End If
                Dim nStatus As Double = Val(moTimer.Value(StringResources.GetCachedString(1276644508)))
                If nStatus = 2 OrElse nStatus = 3 OrElse nStatus = 4 OrElse nStatus = 5 OrElse nStatus = 7 Then
                    nColor = BlueLegendSwatch.BackColor
                ElseIf nStatus = 98 Then
                    nColor = RedLegendSwatch.BackColor
                ElseIf nStatus = 6 Then
                    nColor = OrangeLegendSwatch.BackColor
                Else
                    nColor = nDefaultColor
                End If
                Dim sStatus As String = String.Empty
                ' Status codes 1 to 12 have their own text. Everything else, including 98, gets
                ' the fallback text.
                Select Case Val(moTimer.Value(StringResources.GetCachedString(1276644508)))
                    Case 1 : sStatus = StringResources.GetCachedString(1276947634)
                    Case 2 : sStatus = StringResources.GetCachedString(1276947644)
                    Case 3 : sStatus = StringResources.GetCachedString(1276947610)
                    Case 4 : sStatus = StringResources.GetCachedString(1276947696)
                    Case 5 : sStatus = StringResources.GetCachedString(1276947658)
                    Case 6 : sStatus = StringResources.GetCachedString(1276945803)
                    Case 7 : sStatus = StringResources.GetCachedString(1276947498)
                    Case 8 : sStatus = StringResources.GetCachedString(1276947512)
                    Case 9 : sStatus = StringResources.GetCachedString(1276947460)
                    Case 10 : sStatus = StringResources.GetCachedString(1276947477)
                    Case 11 : sStatus = StringResources.GetCachedString(1276947569)
                    Case 12 : sStatus = StringResources.GetCachedString(1276947522)
                    Case Else : sStatus = StringResources.GetCachedString(1276947540)
                End Select
                ' The first column is the formatted date, a separator, and the start time
                ' converted from decimal hours.
                Dim mItem As Object = EventList.Items.Add(Formatacao.FormataData(moTimer.Value(StringResources.GetCachedString(1276888097))) & StringResources.GetCachedString(1276644595) & DataHora.ConvDecimalHora(Numeros.Val(moTimer.Value(StringResources.GetCachedString(1276685413))), False, String.Empty, False))
                mItem.SubItems.Add(moTimer.Value(StringResources.GetCachedString(1276888486))).ForeColor = nColor
                mItem.SubItems.Add(sStatus).ForeColor = nColor
                mItem.SubItems.Add(sSoftCalendarViewDescription).ForeColor = nColor
                ' The event code kept in Tag is what EventList_DoubleClick reads to open the task.
                mItem.Tag = Val(moTimer.Value(StringResources.GetCachedString(1276644844)))
                mItem.ForeColor = nColor
                mItem = Nothing
                AppSession.ProgressPopup.Update2(-1, False, String.Empty)
                moTimer.MoveNext()
            Loop
            ListViewRadio.BackColor = Color.Yellow
        End If
        moTimer = Nothing
        AppSession.ProgressPopup.Hide2()
        AppSession.ProgressPopup.Update(-1, String.Empty, False)
        ' Columns are resized only after all rows are in.
        EventList.AutoResize(-1)
        Calendar.AutoRedraw = True
        ' Shows the results before the main progress popup is closed and focus returns to this
        ' form.
        EnableDisableControls(ViewState.EnableAll)
        AppSession.ProgressPopup.Hide(True)
        Visual.Forms.Foco(Me, True, True)
    End Sub

    ''' <summary>
    ''' Opens the CustomerForm2 window and loads it with the selected unit's numeric code.
    ''' </summary>
    Public Sub OnHelpLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles HelpLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            My.Forms.CustomerForm2.CodeBox.Text = Val(UnitCombo.Text)
        End If
    End Sub

    ''' <summary>
    ''' The blue legend link only opens or activates MovementForm; it passes no data.
    ''' </summary>
    Private Sub BlueLegendLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles BlueLegendLink.LinkClicked
        FormStateHelpers.ShowOrActivateForm(My.Forms.MovementForm, False, False, True, True, StringResources.GetCachedString(1276644162), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
    End Sub

    ''' <summary>
    ''' Checking or unchecking a status hides results until the next search.
    ''' </summary>
    Private Sub StatusCheckList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles StatusCheckList.ItemCheck
        EnableDisableControls(ViewState.Disabled)
    End Sub

    ''' <summary>
    ''' Checking or unchecking a category hides results until the next search.
    ''' </summary>
    Private Sub CategoryCheckList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles CategoryCheckList.ItemCheck
        EnableDisableControls(ViewState.Disabled)
    End Sub

    Private Sub EventList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles EventList.DoubleClick
        ' Ignores a double-click that does not land on a selected row.
        If EventList.SelectedItem IsNot Nothing Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.TaskForm, False, False, True, True, StringResources.GetCachedString(1276644173), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                My.Forms.TaskForm.CodeBox.Text = Val(EventList.SelectedItem.Tag)
                My.Forms.TaskForm.BringToFront()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Wired only to TextViewRadio, while the other two radios forward through their own handlers,
    ''' so the sender argument is never used. Only one of the three views is visible at a time, and
    ''' the text view wins if several radios report checked.
    ''' </summary>
    Private Sub RadioButtonsClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextViewRadio.CheckedChanged
        If TextViewRadio.Checked Then
            TextViewBox.Visible = True
            EventList.Visible = False
            Calendar.Visible = False
            ' Save is offered only in the text view, which matches the TextViewRadio check in
            ' SaveButton_Click.
            SaveButton.Enabled = True
            SaveButton.Visible = True
        ElseIf CalendarViewRadio.Checked Then
            Calendar.Visible = True
            TextViewBox.Visible = False
            EventList.Visible = False
            SaveButton.Enabled = False
            SaveButton.Visible = False
        Else
            EventList.Visible = True
            Calendar.Visible = False
            TextViewBox.Visible = False
            SaveButton.Enabled = False
            SaveButton.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Forwards to the shared layout routine.
    ''' </summary>
    Private Sub CalendarViewRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalendarViewRadio.CheckedChanged
        RadioButtonsClick(TextViewRadio, New System.EventArgs)
    End Sub

    Private Sub ListViewRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewRadio.CheckedChanged
        RadioButtonsClick(TextViewRadio, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Asks for a print option and builds an HTML page: option 1 prints the calendar, option 2
    ''' prints the notes text. The result is sent to the preview window, or to the printer when
    ''' PrintButton has switched the session output mode.
    ''' </summary>
    Private Sub PreviewButton_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles PreviewButton.Click
        Dim ListaDoCampos() As String = {StringResources.GetCachedString(1276947893), StringResources.GetCachedString(1276947937)}
        Dim nOpcao As Integer = ReportHelper.ShowPrintOptions(ListaDoCampos, Nothing, Me.Name, 0, 0, String.Empty, False)
        ' A return of -1 means nothing is printed or previewed.
        If nOpcao <> -1 Then
            Dim sFilterValue As String = String.Empty
            ' Unlike the search, the full item text is used here, because it becomes readable
            ' header text. The first checked item is preceded by one separator string and each
            ' later item by two.
            For nCont As Int16 = 0 To StatusCheckList.Items.Count - 1
                If StatusCheckList.GetItemChecked(nCont) Then
                    sFilterValue &= If(sFilterValue = String.Empty, String.Empty, StringResources.GetCachedString(1276644595)) & StringResources.GetCachedString(1276644595) & StatusCheckList.Items(nCont)
                End If
            Next
            ' The status and category descriptions are added to the calendar header only when
            ' something is checked.
            If Trim(sFilterValue) <> String.Empty Then sFilterValue = StringResources.GetCachedString(1276947905) & sFilterValue & StringResources.GetCachedString(1276644207)

            Dim sHolidayFilterValue As String = String.Empty
            For nCont As Int16 = 0 To CategoryCheckList.Items.Count - 1
                If CategoryCheckList.GetItemChecked(nCont) Then
                    sHolidayFilterValue &= If(sHolidayFilterValue = String.Empty, String.Empty, StringResources.GetCachedString(1276644595)) & StringResources.GetCachedString(1276644595) & CategoryCheckList.Items(nCont)
                End If
            Next
            If Trim(sHolidayFilterValue) <> String.Empty Then sHolidayFilterValue = StringResources.GetCachedString(1276947925) & sHolidayFilterValue & StringResources.GetCachedString(1276644207)
            Dim sHTML As String
            Select Case nOpcao
                ' The calendar's own HTML gets a header naming the unit, then the categories and
                ' statuses when present. It is then wrapped in a paginated page.
                Case 1
                    sHTML = XHtml.GeraHtmlPaginadoTabela(StringResources.GetCachedString(1276945133), String.Empty, String.Empty, Calendar.HTML(String.Empty, StringResources.GetCachedString(1276947754) & UnitCombo.Text & StringResources.GetCachedString(1276679749) & If(sHolidayFilterValue = String.Empty, String.Empty, sHolidayFilterValue & StringResources.GetCachedString(1276679749)) & If(sFilterValue = String.Empty, String.Empty, sFilterValue & StringResources.GetCachedString(1276679749)), Visual.enCalendarView.Normal), ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276945133), String.Empty, True, -1, True, True, True, False, False, Nothing), 1, True, False, String.Empty, 8, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), String.Empty)
                    ReportHelper.ShowPrintPreview(Visual.ModosImpressao.Grafico)
                    My.Forms.PrintPreviewForm.AddPage(sHTML, String.Empty, True, False)
                    ReportHelper.FinishPrintOutput(Visual.ModosImpressao.Grafico, True, False, False, String.Empty, False)
                ' Notes page: the unit line serves as both subtitle and header, and the body is
                ' the raw TextViewBox text.
                Case 2
                    sHTML = XHtml.GeraHtmlPaginadoTabela(StringResources.GetCachedString(1276947775), StringResources.GetCachedString(1276947754) & UnitCombo.Text & StringResources.GetCachedString(1276679749), String.Empty, TextViewBox.Text, ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276947775), StringResources.GetCachedString(1276947754) & UnitCombo.Text & StringResources.GetCachedString(1276679749), True, -1, True, True, True, False, False, Nothing), 1, True, False, String.Empty, 8, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), String.Empty)
                    ' Replaces every occurrence of one string with another, from the first
                    ' character, using binary comparison.
                    sHTML = Replace(sHTML, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749), 1, -1, CompareMethod.Binary)
                    ReportHelper.ShowPrintPreview(Visual.ModosImpressao.Grafico)
                    My.Forms.PrintPreviewForm.AddPage(sHTML, String.Empty, True, False)
                    ReportHelper.FinishPrintOutput(Visual.ModosImpressao.Grafico, True, False, False, String.Empty, False)
            End Select
            Me.BringToFront()
            Visual.Forms.Foco(Me, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Reuses the preview routine for printing by switching the session-wide output mode around the
    ''' call and setting it back to Video afterwards.
    ''' </summary>
    Private Sub PrintButton_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        AppSession.OutputMode = Visual.TiposSaida.Impressao
        PreviewButton_Click(PreviewButton, New System.EventArgs)
        AppSession.OutputMode = Visual.TiposSaida.Video
    End Sub

End Class
