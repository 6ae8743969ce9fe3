' Searches the grid of open documents between two dates and lets the user open, post or reverse
' them. The user sets filters, which hide the results through ShowTela(True) until OnSearchClicked
' reloads them. tela_carrega_grade builds the SQL criteria and fills the grid. SomarTotais then
' inserts yellow subtotal rows, which linhaInvalida recognises so that tela_carrega_grade_totais,
' ChangeData and the printout skip them. ChangeData works through the checked rows by driving the
' matching edit form for each one, then searches again. Two flags are shared by most methods:
' p_EventTodosCheck and p_TelaEmProcesso.
Imports NORRARA.Geral
Imports NORRARA.Numeros

Partial Public NotInheritable Class DocumentSearchForm

    ''' <summary>
    ''' When False, grid Change events do not recompute the totals. It is cleared while the grid is
    ''' being filled or bulk-checked, so the totals are recalculated once afterwards rather than
    ''' once per row.
    ''' </summary>
    Private p_EventTodosCheck As Boolean = False
    ''' <summary>
    ''' Mirrors the last argument given to ShowTela. True means the results are hidden because a
    ''' filter changed, and Tela_Clique then leaves out the menu items that act on rows.
    ''' </summary>
    Private p_TelaEmProcesso As Boolean = False
    ''' <summary>
    ''' Set at the end of Initialize so later Load events or calls without ForceInitialize do not
    ''' rebuild the controls or reload the saved field values.
    ''' </summary>
    Private p_InicializadoTela As Boolean

    '***************************************************************************************************************************************************
    'Procedimentos padroes de Controle de Tela
    '*****************************************************************************************
    Private Sub TelaCarrega(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The icon comes from a cached resource string, and the form registers itself with the
        ' main form's tray actions before the controls are set up.
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276945963), 0)
        ' Registers this form, by its text and name, with the main form's tray action list.
        My.Forms.MainForm.AtualizaAcoesSystray(Me.Text, Me.Name, False)
        ' Passing False means a form that was already initialised keeps its current filters and
        ' results.
        Initialize(False)
    End Sub

    ''' <summary>
    ''' Runs after the form has closed, once FormClosing has already saved the filter fields.
    ''' </summary>
    Private Sub TelaDescarrega(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Calls the tray update with the same arguments as on load, then disposes the form so the
        ' default instance is rebuilt on next use.
        My.Forms.MainForm.AtualizaAcoesSystray(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Sets up the combos, the grid menus and columns, and the default date range. It then overlays
    ''' the saved field values and leaves the grid hidden until the first search. When
    ''' ForceInitialize is True it runs even if the form was already initialised.
    ''' </summary>
    Public Sub Initialize(Optional ByVal ForceInitialize As Boolean = False)
        'OBS: Este procedimento reinicializa apenas os componentes que podem sofrer alteracoes
        If Not ForceInitialize Then If p_InicializadoTela Then Exit Sub

        ' Both the print and the preview buttons are enabled here; they stay hidden until
        ' ShowTela(False) runs after a search.
        GetPrintButton.PermiteImprimir(True)
        GetPreviewButton.PermiteImprimir(True)
        ' The combos are cleared before items are added, so a forced re-initialisation does not
        ' duplicate their items. The order of items matters because FillFilters and SomarTotais
        ' select and compare by position and text.
        GetGroupByCombo.Items.Clear()
        GetGroupByCombo.Items.Add(StringResources.GetCachedString(1276945251))
        GetGroupByCombo.Items.Add(StringResources.GetCachedString(1276618900))
        GetGroupByCombo.Items.Add(StringResources.GetCachedString(1276618986))
        GetGroupByCombo.Items.Add(StringResources.GetCachedString(1276619007))
        GetGroupByCombo.Items.Add(StringResources.GetCachedString(1276618957))
        GetGroupByCombo.SelectedIndex = 0

        ' The first item of this combo is the same cached text that tela_carrega_grade and
        ' ImprimirLista compare against to mean that no kind filter applies.
        GetKindCombo.Items.Clear()
        GetKindCombo.Items.Add(StringResources.GetCachedString(1276644933))
        GetKindCombo.Items.Add(StringResources.GetCachedString(1276618973))
        GetKindCombo.Items.Add(StringResources.GetCachedString(1276618810))
        GetKindCombo.SelectedIndex = 0

        ' Stops Change events from recomputing totals while the grid is cleared and rebuilt.
        p_EventTodosCheck = False
        GetResultGrid.ClearRows()
        GetResultGrid.AutoRedraw = True
        GetResultGrid.AllowMenus = True
        ' The second argument of each AddMenu is the key that Grade_MenuClick later compares,
        ' after LCase and Trim, to pick the action.
        GetResultGrid.AddMenu(StringResources.GetCachedString(1276615734), StringResources.GetCachedString(1276615703), String.Empty)
        GetResultGrid.AddMenuSep()
        GetResultGrid.AddMenu(StringResources.GetCachedString(1276607820), StringResources.GetCachedString(1276618769), String.Empty)
        GetResultGrid.AddMenu(StringResources.GetCachedString(1276607139), StringResources.GetCachedString(1276618853), String.Empty)
        GetResultGrid.AddMenuSep()
        GetResultGrid.AddMenu(StringResources.GetCachedString(1276450503), StringResources.GetCachedString(1276992767), String.Empty)
        GetResultGrid.AddMenu(StringResources.GetCachedString(1276450336), StringResources.GetCachedString(1276618873), String.Empty)
        ' The columns form a fixed layout used by index throughout this form. Column 0 is the
        ' hidden check and order column, 1 to 3 identify the document, 4 holds the subtotal label
        ' and 5 the date. Columns 6 and 7 hold the two amounts, 8 and 9 are status texts, 10 is
        ' the mode that selects the edit form, and 12 to 14 hold extra keys.
        GetResultGrid.SetCol(StringResources.GetCachedString(1276864486), String.Empty, NORRARA.Visual.TiposDados.OculParOrdem, False, 0, False, Nothing, False)
        GetResultGrid.SetCol(StringResources.GetCachedString(1276916672), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
        GetResultGrid.SetCol(StringResources.GetCachedString(1276823479), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
        GetResultGrid.SetCol(StringResources.GetCachedString(1276685264), String.Empty, NORRARA.Visual.TiposDados.Codigo, True, 0, False, Nothing, False)
        GetResultGrid.SetCol(StringResources.GetCachedString(1276542360), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
        GetResultGrid.SetCol(StringResources.GetCachedString(1276921529), StringResources.GetCachedString(1276833962), NORRARA.Visual.TiposDados.Data, True, 0, False, Nothing, False)
        GetResultGrid.SetCol(StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1276617198), NORRARA.Visual.TiposDados.Valor, True, 0, False, Nothing, False)
        ' Column 6 is the first amount column, so it is right aligned like column 7 below.
        GetResultGrid.ColAlign(6) = HorizontalAlignment.Right
        GetResultGrid.SetCol(StringResources.GetCachedString(1276133158), StringResources.GetCachedString(1276617198), NORRARA.Visual.TiposDados.Valor, True, 0, False, Nothing, False)
        GetResultGrid.ColAlign(7) = HorizontalAlignment.Right
        GetResultGrid.SetCol(StringResources.GetCachedString(1276821868), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
        GetResultGrid.SetCol(StringResources.GetCachedString(1276515911), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
        GetResultGrid.SetCol(StringResources.GetCachedString(1276617212), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
        GetResultGrid.SetCol(StringResources.GetCachedString(1276617169), StringResources.GetCachedString(1276833962), NORRARA.Visual.TiposDados.Data, True, 0, False, Nothing, False)
        GetResultGrid.SetCol(StringResources.GetCachedString(1276870051), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
        GetResultGrid.SetCol(StringResources.GetCachedString(1276616995), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
        GetResultGrid.SetCol(StringResources.GetCachedString(1276870083), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
        GetResultGrid.SetCol(StringResources.GetCachedString(1276819533), String.Empty, NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
        ' Rows cannot be added or removed by the user; only InserirTotal adds rows, for subtotals.
        GetResultGrid.AllowInsertRemoveRows = False

        ' Index 0 is the same cached text treated as no status filter, and FillFilters sets this
        ' combo by index 0, 1 or 2.
        GetStatusCombo.Items.Clear()
        GetStatusCombo.Items.Add(StringResources.GetCachedString(1276644933))
        GetStatusCombo.Items.Add(StringResources.GetCachedString(1276256797))
        GetStatusCombo.Items.Add(StringResources.GetCachedString(1276917168))
        GetStatusCombo.Items.Add(StringResources.GetCachedString(1276917143))
        GetStatusCombo.SelectedIndex = 0

        ' The end date is assembled as text from the last day of the current month, a separator
        ' string, the month and the year. For example, in a 30-day month it would read 30,
        ' separator, month, separator, year.
        GetEndDatePicker.Value = NORRARA.DataHora.RetornaUltimoDiaMes(Today) & StringResources.GetCachedString(1276685616) & Month(Today) & StringResources.GetCachedString(1276685616) & Year(Today)
        ' The start date is a fixed prefix string followed by the current month and year, so the
        ' default range covers the current month.
        GetStartDatePicker.Value = StringResources.GetCachedString(1276828391) & Month(Today) & StringResources.GetCachedString(1276685616) & Year(Today)

        ' Each code box is linked to its search button and name link, so those controls act on it.
        GetPayerCodeBox.Configura(NORRARA.Visual.TiposDados.Codigo, GetPayerSearchButton, GetPayerLink, 0, False)
        GetPayeeCodeBox.Configura(NORRARA.Visual.TiposDados.Codigo, GetPayeeSearchButton, GetPayeeLink, 0, False)

        ' Called with an empty grid, so every total label starts at zero.
        tela_carrega_grade_totais()

        ' Runs after the defaults above are set, so the values saved at the last FormClosing
        ' replace them.
        FormStateHelpers.LoadFormFields(Me, String.Empty)

        ' Shows the processing label and hides the grid, so nothing is listed until the user
        ' searches.
        ShowTela(True)

        p_InicializadoTela = True

    End Sub

    ''' <summary>
    ''' Saves the filter fields with the same empty key that Initialize uses to load them.
    ''' </summary>
    Private Sub Tela_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FormStateHelpers.SaveFormFields(Me, String.Empty)
    End Sub

    ''' <summary>
    ''' Fired when the user checks or unchecks a row. The totals follow the selection only while
    ''' p_EventTodosCheck is True.
    ''' </summary>
    Private Sub Grade_Change(ByVal Row As Integer, ByVal Col As Integer, ByVal Checked As Boolean) Handles GetResultGrid.Change
        If p_EventTodosCheck Then tela_carrega_grade_totais()
    End Sub

    ''' <summary>
    ''' Menu keys are compared after LCase and Trim, so the cached key strings must already be
    ''' lowercase with no outer spaces to match.
    ''' </summary>
    Private Sub Grade_MenuClick(ByVal Row As Integer, ByVal Col As Integer, ByVal Menu As String) Handles GetResultGrid.MenuClick
        Select Case LCase(Trim(Menu))
            Case StringResources.GetCachedString(1276615703)
                ' -1 tells AbrirDocumento to use the grid's current row.
                AbrirDocumento(-1)

            Case StringResources.GetCachedString(1276992767)
                GetResultGrid.FindText(False, String.Empty)

            Case StringResources.GetCachedString(1276618873)
                GetResultGrid.FindText(True, String.Empty)

            ' The two check-all branches differ only in the value passed to CheckAll. The flag is
            ' cleared around CheckAll so each row change does not recompute totals, then it is
            ' restored and the totals are computed once. The form stays disabled with a wait
            ' cursor while this runs.
            Case StringResources.GetCachedString(1276618853)
                Me.Enabled = False
                NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)
                p_EventTodosCheck = False
                GetResultGrid.CheckAll(0, False)
                p_EventTodosCheck = True
                tela_carrega_grade_totais()
                NORRARA.Visual.Forms.Cursor(Nothing)
                Me.Enabled = True

            Case StringResources.GetCachedString(1276618769)
                Me.Enabled = False
                NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)
                p_EventTodosCheck = False
                GetResultGrid.CheckAll(0, True)
                p_EventTodosCheck = True
                tela_carrega_grade_totais()
                NORRARA.Visual.Forms.Cursor(Nothing)
                Me.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Opens the edit form that matches the row's mode in column 10 and fills it with that row's
    ''' keys. Each mode needs its own access check and form, and an unknown mode only shows a
    ''' warning.
    ''' </summary>
    Private Sub AbrirDocumento(ByVal Row As Integer)
        Dim iModo As Short
        Dim Codigo As String
        Dim sDoc As String
        Dim sDocF As String

        ' A negative Row means the current grid row. If the grid still has no current row, nothing
        ' is opened.
        If Row < 0 Then Row = GetResultGrid.Row
        If Row < 0 Then Exit Sub

        ' Columns 1, 2 and 3 are read once here because most modes need only these; other modes
        ' read columns 12 to 14 directly.
        Codigo = GetResultGrid.TextMatrix(Row, 1)
        sDoc = GetResultGrid.TextMatrix(Row, 2)
        sDocF = GetResultGrid.TextMatrix(Row, 3)

        ' Val returns 0 for an empty or non-numeric cell, so such rows fall into Case 0.
        iModo = Val(GetResultGrid.TextMatrix(Row, 10))

        Select Case iModo
            Case 0
                ' CheckAccess is given DialogMode.None here, and the form is opened only if access
                ' is granted. ShowOrActivateForm returns True when the form is available to fill.
                If AccessControl.CheckAccess(StringResources.GetCachedString(1276643792), StringResources.GetCachedString(1276644140), DialogMode.None, True, String.Empty, False) Then
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm10, False, False, True, True, String.Empty, DialogMode.None, DialogResult.None) Then
                        My.Forms.RecordEditForm10.GetClientCodeBox.Text = sDoc
                    End If
                End If

            Case 1
                If AccessControl.CheckAccess(StringResources.GetCachedString(1276643613), StringResources.GetCachedString(1276644140), DialogMode.None, True, String.Empty, False) Then
                    ' The fields are filled between SetPaused(True) and SetPaused(False), and
                    ' LoadRecord is called once afterwards with all keys in place.
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm3, False, False, True, True, String.Empty, DialogMode.None, DialogResult.None) Then
                        My.Forms.RecordEditForm3.SetPaused(True)
                        My.Forms.RecordEditForm3.GetProductCodeBox.Text = Codigo
                        My.Forms.RecordEditForm3.DocumentBox.Text = sDoc
                        My.Forms.RecordEditForm3.SetPaused(False)
                        My.Forms.RecordEditForm3.LoadRecord()
                    End If
                End If

            Case 2
                If AccessControl.CheckAccess(StringResources.GetCachedString(1276643702), StringResources.GetCachedString(1276644140), DialogMode.None, True, String.Empty, False) Then
                    ' Mode 2 takes three keys: column 1 goes to the notes box, column 3 to the
                    ' search box and column 2 to the description box, and then the record is
                    ' loaded.
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm6, False, False, True, True, String.Empty, DialogMode.None, DialogResult.None) Then
                        My.Forms.RecordForm6.SetPaused(True)
                        My.Forms.RecordForm6.GetNotesTextBox.Text = Codigo
                        My.Forms.RecordForm6.GetSearchTextBox.Text = sDocF
                        My.Forms.RecordForm6.GetDescriptionTextBox.Text = sDoc
                        My.Forms.RecordForm6.SetPaused(False)
                        My.Forms.RecordForm6.LoadRecord()
                    End If
                End If

            Case 4
                If AccessControl.CheckAccess(StringResources.GetCachedString(1276643653), StringResources.GetCachedString(1276644140), DialogMode.None, True, String.Empty, False) Then
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm8, False, False, True, True, String.Empty, DialogMode.None, DialogResult.None) Then
                        My.Forms.RecordMaintenanceForm8.CodeBox.Text = sDoc
                    End If
                End If

            Case 12
                If AccessControl.CheckAccess(StringResources.GetCachedString(1276645601), StringResources.GetCachedString(1276644140), DialogMode.None, True, String.Empty, False) Then
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEntryForm2, False, False, True, True, String.Empty, DialogMode.None, DialogResult.None) Then
                        My.Forms.RecordEntryForm2.GetCodeBox.Text = sDoc
                    End If
                End If

            Case 6
                If AccessControl.CheckAccess(StringResources.GetCachedString(1276647086), StringResources.GetCachedString(1276644140), DialogMode.None, True, String.Empty, False) Then
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.EntryForm, False, False, True, True, String.Empty, DialogMode.None, DialogResult.None) Then
                        ' Mode 6 also needs column 14, which is read straight from the grid row.
                        My.Forms.EntryForm.seriesBox.Text = GetResultGrid.TextMatrix(Row, 14)
                        My.Forms.EntryForm.accountCodeBox.Text = sDoc
                    End If
                End If

            Case 7
                If AccessControl.CheckAccess(StringResources.GetCachedString(1276647040), StringResources.GetCachedString(1276644140), DialogMode.None, True, String.Empty, False) Then
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.DocumentEntryForm, False, False, True, True, String.Empty, DialogMode.None, DialogResult.None) Then
                        ' Mode 7 needs columns 12, 13 and 14 as well as column 2.
                        My.Forms.DocumentEntryForm.CodigoDocBox.Text = GetResultGrid.TextMatrix(Row, 12)
                        My.Forms.DocumentEntryForm.AgenciaBox.Text = GetResultGrid.TextMatrix(Row, 13)
                        My.Forms.DocumentEntryForm.NumeroBox.Text = GetResultGrid.TextMatrix(Row, 14)
                        My.Forms.DocumentEntryForm.CodigoAlvoBox.Text = sDoc
                    End If
                End If

            Case 16
                If AccessControl.CheckAccess(StringResources.GetCachedString(1276647262), StringResources.GetCachedString(1276644140), DialogMode.None, True, String.Empty, False) Then
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm7, False, False, True, True, String.Empty, DialogMode.None, DialogResult.None) Then
                        My.Forms.RecordForm7.Code.Text = sDoc
                    End If
                End If

            Case 18
                If AccessControl.CheckAccess(StringResources.GetCachedString(1276647242), StringResources.GetCachedString(1276644140), DialogMode.None, True, String.Empty, False) Then
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm2, False, False, True, True, String.Empty, DialogMode.None, DialogResult.None) Then
                        My.Forms.RecordForm2.RecordNumber.Text = sDoc
                    End If
                End If

            ' Modes that are not listed, including 3, 5 and any value from a blank column, only
            ' show a warning.
            Case Else
                MsgBox(StringResources.GetCachedString(1276613003), MsgBoxStyle.Exclamation, String.Empty)
        End Select
    End Sub

    ''' <summary>
    ''' Double-clicking opens the row that was clicked rather than the current row.
    ''' </summary>
    Private Sub Grade_DblClick(ByVal Row As Integer, ByVal Col As Integer) Handles GetResultGrid.DblClick
        AbrirDocumento(Row)
    End Sub

    ''' <summary>
    ''' Builds the action menu from the restriction flag, the access rights and whether the results
    ''' are hidden, then runs the chosen action.
    ''' </summary>
    Private Sub Tela_Clique(ByVal botao As Object, ByVal e As System.EventArgs) Handles ActionButton.Click
        Dim t As Boolean
        Dim sMenus As String

        Dim oMenus As New NORRARA.Visual.PopUpMenu

        oMenus.Title = StringResources.GetCachedString(1276659914)

        ' When the session logger reports a restriction, every item that changes data is left out
        ' of the menu.
        t = AppSession.Session.Logger.IsRestricted(0)

        ' The two items that call ChangeData act on the checked rows, so they are offered only
        ' while the results are visible.
        If Not p_TelaEmProcesso Then
            If Not t Then
                oMenus.AddMenu(StringResources.GetCachedString(1276619555), StringResources.GetCachedString(1276619527), False, False, True, True)
                oMenus.AddMenu(StringResources.GetCachedString(1276619536), StringResources.GetCachedString(1276619642), False, False, True, True)
            End If
        End If

        If (Not t) Then
            ' Edit access on this object decides whether the next two items are offered. Only the
            ' first of them also depends on the results being visible.
            If AccessControl.CheckAccess(StringResources.GetCachedString(1276643613), StringResources.GetCachedString(1276644140), DialogMode.Edit, False, String.Empty, False) Then
                If Not p_TelaEmProcesso Then _
                    oMenus.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938790), False, False, True, True)
                oMenus.AddMenu(StringResources.GetCachedString(1276619589), StringResources.GetCachedString(1276618880), False, False, True, True)
            End If

        End If

        ' ShowPopupMenu returns the key of the chosen item. If nothing is chosen, the Select below
        ' matches no case.
        sMenus = oMenus.ShowPopupMenu(ActionButton)

        Select Case LCase(Trim(sMenus))
            Case StringResources.GetCachedString(1276618880)
                ' The date query form is shown modally, and its default instance is then set to
                ' Nothing so the next use creates a fresh form.
                My.Forms.DateQueryForm.Initialize(False)
                My.Forms.DateQueryForm.ShowDialog()
                My.Forms.DateQueryForm = Nothing

            ' True posts the checked rows with a date entered by the user; False reverses them
            ' after a confirmation.
            Case StringResources.GetCachedString(1276619527)
                ChangeData(True)

            Case StringResources.GetCachedString(1276619642)
                ChangeData(False)

        End Select

        oMenus = Nothing
    End Sub

    ''' <summary>
    ''' The lookup dialog writes the chosen code into the payer code box, which fires its
    ''' TextChanged handler.
    ''' </summary>
    Private Sub btn_pv_Clique(ByVal botao As Object, ByVal e As System.EventArgs) Handles GetPayerSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), GetPayerCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub btn_pv2_Clique(ByVal botao As Object, ByVal e As System.EventArgs) Handles GetPayeeSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643678), GetPayeeCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Public so it can be invoked from outside, and called by ChangeData to refresh after changes.
    ''' The flag stays False while the grid is filled so row events do not recompute totals, and the
    ''' totals are then computed once over the new rows.
    ''' </summary>
    Public Sub OnSearchClicked(ByVal botao As Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        p_EventTodosCheck = False

        tela_carrega_grade()

        p_EventTodosCheck = True
        tela_carrega_grade_totais()

    End Sub

    ''' <summary>
    ''' Every filter change hides the results through ShowTela(True), because they no longer match
    ''' the filters until the user searches again.
    ''' </summary>
    Private Sub cbSituacao_MudouSelecao(ByVal o As Object, ByVal e As System.EventArgs) Handles GetStatusCombo.SelectedIndexChanged
        ShowTela(True)
    End Sub

    Private Sub cbTipo_MudouSelecao(ByVal o As Object, ByVal e As System.EventArgs) Handles GetKindCombo.SelectedIndexChanged
        ShowTela(True)
    End Sub

    Private Sub cbAgrupar_MudouSelecao(ByVal o As Object, ByVal e As System.EventArgs) Handles GetGroupByCombo.SelectedIndexChanged
        ShowTela(True)
    End Sub

    Private Sub d1_MudouEnter(ByVal o As Object, ByVal e As System.EventArgs) Handles GetStartDatePicker.TextChanged
        ShowTela(True)
    End Sub

    Private Sub d2_MudouEnter(ByVal o As Object, ByVal e As System.EventArgs) Handles GetEndDatePicker.TextChanged
        ShowTela(True)
    End Sub

    ''' <summary>
    ''' Opens the payer form with the cached caption and copies the current code into it, even if
    ''' the box is empty.
    ''' </summary>
    Public Sub OpenPayerSearch(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GetPayerLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, DialogResult.None) Then
            My.Forms.RecordEditorForm5.CodeBox.Text = GetPayerCodeBox.Text
        End If
    End Sub

    Public Sub OpenPayeeSearch(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GetPayeeLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CategoryLookupForm, False, False, True, True, StringResources.GetCachedString(1276643678), DialogMode.None, DialogResult.None) Then
            My.Forms.CategoryLookupForm.CodeTextBox.Text = GetPayeeCodeBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Looks up the payer's name in the database by a criteria prefix plus Val of the code. An
    ''' empty box gives Val 0, so the lookup uses code 0.
    ''' </summary>
    Private Sub t1_MudouTexto(ByVal o As Object, ByVal e As System.EventArgs) Handles GetPayerCodeBox.TextChanged
        GetPayerNameBox.Text = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(GetPayerCodeBox.Text), False)
        ShowTela(True)
    End Sub

    Private Sub t2_MudouTexto(ByVal o As Object, ByVal e As System.EventArgs) Handles GetPayeeCodeBox.TextChanged
        ' Same lookup as for the payer, but against the payee table and field.
        GetPayeeNameBox.Text = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & Val(GetPayeeCodeBox.Text), False)
        ShowTela(True)
    End Sub

    '***************************************************************************************************************************************************
    'Inicio dos metodos da tela
    '*****************************************************************************************

    Private Sub tela_carrega_grade()
        ' Loads the grid from the database using the current filters, colours dates that are due,
        ' inserts the subtotal rows and shows the results. Any error is reported and leaves the
        ' results hidden.
        Dim i As Integer
        Dim bClientes As Boolean
        Dim bFornecedores As Boolean
        Dim Dias As Long
        Dim sCriterios As String
        Dim sSql As String

        Try
            ' The form is disabled while a load runs, so this also stops a second load from
            ' starting during the first.
            If Not Me.Enabled Then Exit Sub

            ShowTela(False)

            ' The kind combo sets two flags. The no-filter text sets both, and otherwise Val of
            ' the selected text chooses one. The SQL only adds a kind condition when exactly one
            ' flag is True.
            If GetKindCombo.Text = StringResources.GetCachedString(1276644933) Then
                bClientes = True
                bFornecedores = True
            ElseIf Val(GetKindCombo.Text) = 0 Then
                bClientes = True
                bFornecedores = False
            ElseIf Val(GetKindCombo.Text) = 1 Then
                bFornecedores = True
                bClientes = False
            Else
                bFornecedores = False
                bClientes = False
            End If

            ' The form stays disabled with a wait cursor until the grid is shown again, or until
            ' the Catch restores it.
            Me.Enabled = False
            NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)

            ' MontaCriteriosSql combines the base conditions. These are fixed values, the payer
            ' and payee codes only when nonzero, the date range converted by CDataDB, and the kind
            ' condition. The optional text filter and the status condition are appended after it.
            ' The status conditions are: none for the no-filter text, one fragment for Val 3, a
            ' fragment with 6 and 7 for Val 0, and otherwise a fragment with 0.
            sCriterios = AppSession.GetDatabase.MontaCriteriosSql(StringResources.GetCachedString(1276618700) & 0 & StringResources.GetCachedString(1276645201) & _
                If(Val(GetPayerCodeBox.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(GetPayerCodeBox.Text), String.Empty) & _
                If(Val(GetPayeeCodeBox.Text) <> 0, StringResources.GetCachedString(1276550789) & Val(GetPayeeCodeBox.Text), String.Empty) & _
                StringResources.GetCachedString(1276620707) & AppSession.GetDatabase.CDataDB(CStr(GetStartDatePicker.Value), True) & _
                StringResources.GetCachedString(1276615095) & AppSession.GetDatabase.CDataDB(CStr(GetEndDatePicker.Value), True) & _
                StringResources.GetCachedString(1276618750) & 99 & StringResources.GetCachedString(1276618750) & 98 & StringResources.GetCachedString(1276644595) & _
                If(bClientes And Not bFornecedores, StringResources.GetCachedString(1276620725), String.Empty) & _
                If(bFornecedores And Not bClientes, StringResources.GetCachedString(1276620691), String.Empty), True) & _
                If(GetFilterCheck.Checked, StringResources.GetCachedString(1276618832) & AppSession.GetDatabase.CarLike & StringResources.GetCachedString(1276619188) & AppSession.GetDatabase.CarLike & StringResources.GetCachedString(1276189780), String.Empty) & _
                If(GetStatusCombo.Text = StringResources.GetCachedString(1276644933), String.Empty, _
                    If(Val(GetStatusCombo.Text) = 3, StringResources.GetCachedString(1276619040), _
                    If(Val(GetStatusCombo.Text) = 0, StringResources.GetCachedString(1276619233) & 6 & StringResources.GetCachedString(1276618750) & 7 & StringResources.GetCachedString(1276647832), _
                    StringResources.GetCachedString(1276619137) & 0 & StringResources.GetCachedString(1276644587))))

            ' The full statement is a fixed head, the criteria, a joining string and a fixed tail.
            sSql = StringResources.GetCachedString(1276619067) & sCriterios & StringResources.GetCachedString(1276644595) & StringResources.GetCachedString(1276617071)

            GetResultGrid.AutoRedraw = True
            GetResultGrid.Visible = False
            ' AddSql fills the grid from the query while it is hidden, which avoids redrawing row
            ' by row.
            GetResultGrid.AddSql(AppSession.GetDatabase, sSql, False, True, False)

            ' Dates are coloured before SomarTotais inserts its rows, so every row checked here is
            ' a data row.
            For i = 0 To GetResultGrid.Rows - 1
                ' Rows whose column 8 reads 1, and rows without a date in column 5, are not
                ' coloured.
                If Val(GetResultGrid.TextMatrix(i, 8)) <> 1 AndAlso IsDate(GetResultGrid.TextMatrix(i, 5)) Then
                    ' Dias is the number of days from today to the row's date. A date three days
                    ' ahead gives 3 and turns yellow; yesterday gives -1 and today gives 0, and
                    ' both turn light coral. Dates more than seven days ahead keep the default
                    ' colour.
                    Dias = DateDiff(DateInterval.Day, Today, CDate(GetResultGrid.TextMatrix(i, 5)))
                    If Dias <= 0 Then
                        GetResultGrid.CellBackColor(i, 5) = Color.LightCoral
                    ElseIf Dias <= 7 Then
                        GetResultGrid.CellBackColor(i, 5) = Color.Yellow
                    End If
                End If
            Next

            ' Subtotal rows are inserted only after colouring and before the current cell is set.
            ' tela_carrega_grade_totais, called later by OnSearchClicked, skips them.
            SomarTotais()

            ' Puts the current cell on the first row, if any, so that AbrirDocumento with -1 has a
            ' row to open.
            If GetResultGrid.Rows > 0 Then
                GetResultGrid.Row = 0
                GetResultGrid.Col = 0
            End If

            GetResultGrid.AutoRedraw = True
            GetResultGrid.Visible = True
            Me.Enabled = True
            NORRARA.Visual.Forms.Cursor(Nothing)
            Me.BringToFront()
            Me.Focus()
        Catch ex As Exception
            ' On failure, ShowTela(True) keeps the possibly partial grid hidden, and the form and
            ' cursor are restored so the user can search again.
            ExibeErros(ex, String.Empty)
            ShowTela(True)
            Me.Enabled = True
            NORRARA.Visual.Forms.Cursor(Nothing)
            GetResultGrid.AutoRedraw = True
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the six total labels from the data rows. Subtotal rows are skipped through
    ''' linhaInvalida.
    ''' </summary>
    Private Sub tela_carrega_grade_totais()
        Dim total As Double
        Dim PagoCl As Double = 0
        total = 0
        Dim i As Integer
        Dim PagoTot As Double
        Dim PagoFo As Double = 0
        PagoTot = 0

        With GetResultGrid
            For i = 0 To .Rows - 1
                ' Without this check, the amounts in subtotal rows would be counted a second time.
                If Not linhaInvalida(i) Then
                    Dim TotI As Double
                    Dim PagoI As Double
                    ' Column 9 decides which sum the column 6 amount joins. Rows matching the
                    ' cached key go to total and all other rows go to PagoCl. Checked rows also
                    ' add the same split to PagoTot and PagoFo.
                    If LCase(Trim(.TextMatrix(i, 9))) = StringResources.GetCachedString(1277118821) Then
                        TotI = ValEx(.TextMatrix(i, 6))
                        PagoI = 0
                    Else
                        PagoI = ValEx(.TextMatrix(i, 6))
                        TotI = 0
                    End If

                    ' Example: a matching row of 100 that is checked and a non-matching row of 40
                    ' that is not checked. This gives total 100, PagoCl 40 and a balance of 60,
                    ' plus a selected total 100, selected second sum 0 and selected balance 100.
                    total = total + TotI
                    PagoCl = PagoCl + PagoI
                    If .CellChecked(i, 0) Then
                        PagoTot += TotI
                        PagoFo += PagoI
                    End If
                End If
            Next
        End With

        ' Each label's Tag holds the same figures as tagged text. ImprimirLista reads the balance
        ' back from GetBalanceLabel.Tag using the key appended below, so that key must stay the
        ' same in both places.
        GetTotalAmountLabel.Tag = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276622543), ReportHelper.FormatTwoDecimals(CStr(total), String.Empty), False)
        GetTotalPaidLabel.Tag = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276622557), ReportHelper.FormatTwoDecimals(CStr(PagoCl), String.Empty), False)
        GetBalanceLabel.Tag = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276622381), ReportHelper.FormatTwoDecimals(CStr(total - PagoCl), String.Empty), False)

        ' A second tag is appended to each Tag under another key, with the same value as the
        ' first.
        GetTotalAmountLabel.Tag &= NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276547912), ReportHelper.FormatTwoDecimals(CStr(total), String.Empty), False)
        GetTotalPaidLabel.Tag &= NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276617794), ReportHelper.FormatTwoDecimals(CStr(PagoCl), String.Empty), False)
        GetBalanceLabel.Tag &= NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276133158), ReportHelper.FormatTwoDecimals(CStr(total - PagoCl), String.Empty), False)

        ' The visible text is a cached prefix plus the figure formatted by FormatTwoDecimals. The
        ' balance is total minus PagoCl.
        GetTotalAmountLabel.Text = StringResources.GetCachedString(1276622396) & ReportHelper.FormatTwoDecimals(CStr(total), String.Empty)
        GetTotalAmountLabel.ToolTipText = StringResources.GetCachedString(1276622349)
        GetTotalPaidLabel.Text = StringResources.GetCachedString(1276622437) & ReportHelper.FormatTwoDecimals(CStr(PagoCl), String.Empty)
        GetTotalPaidLabel.ToolTipText = StringResources.GetCachedString(1276622452)
        GetBalanceLabel.Text = StringResources.GetCachedString(1276622414) & ReportHelper.FormatTwoDecimals(CStr(total - PagoCl), String.Empty)
        GetBalanceLabel.ToolTipText = StringResources.GetCachedString(1276622424)
        ' The selected labels use only the checked rows; their balance is PagoTot minus PagoFo.
        GetSelectedTotalLabel.Text = StringResources.GetCachedString(1276622766) & ReportHelper.FormatTwoDecimals(CStr(PagoTot), String.Empty)
        GetSelectedTotalLabel.ToolTipText = StringResources.GetCachedString(1276622723)
        GetSelectedPaidLabel.Text = StringResources.GetCachedString(1276622825) & ReportHelper.FormatTwoDecimals(CStr(PagoFo), String.Empty)
        GetSelectedPaidLabel.ToolTipText = StringResources.GetCachedString(1276622844)
        GetSelectedBalanceLabel.Text = StringResources.GetCachedString(1276622628) & ReportHelper.FormatTwoDecimals(CStr(PagoTot - PagoFo), String.Empty)
        GetSelectedBalanceLabel.ToolTipText = StringResources.GetCachedString(1276622650)
    End Sub

    Private Sub ChangeData(ByVal Todos As Boolean)
        Dim dt As Date
        Dim i As Integer
        Dim oMov As RecordMaintenanceForm8
        Dim oRela As DocumentEntryForm
        Dim oQuit As EntryForm
        Dim TemCont As Boolean
        Dim oEnt As RecordForm6
        Dim oRec As RecordEntryForm2
        Dim oEntFat As RecordEditForm3 = Nothing

        oEnt = Nothing
        oMov = Nothing
        oQuit = Nothing
        oRela = Nothing
        oRec = Nothing
        ' An empty grid returns before any message or prompt.
        If GetResultGrid.Rows <= 0 Then Exit Sub

        Dim iModo As Double
        Dim Documento As String
        Dim sData As String
        Dim Algum As Boolean = False
        TemCont = False
        Dim iVal As Double

        ' At least one checked row that is not a subtotal is needed; otherwise only a warning is
        ' shown.
        For i = 0 To GetResultGrid.Rows - 1

            If GetResultGrid.CellChecked(i, 0) And Not linhaInvalida(i) Then
                TemCont = True
                Exit For
            End If
        Next

        If Not TemCont Then
            MsgBox(StringResources.GetCachedString(1276622617), MsgBoxStyle.Exclamation, String.Empty)
        Else
            ' When posting, every checked row needs a positive amount in column 7. The first row
            ' that fails stops the whole run, before any row is changed, and that row's column 2
            ' cell is selected.
            If Todos Then
                For i = 0 To GetResultGrid.Rows - 1
                    If GetResultGrid.CellChecked(i, 0) And Not linhaInvalida(i) Then
                        If ValEx(GetResultGrid.TextMatrix(i, 7)) <= 0 Then
                            MsgBox(StringResources.GetCachedString(1276622663) & GetResultGrid.TextMatrix(i, 2) & StringResources.GetCachedString(1276622684) & (i + 1) & StringResources.GetCachedString(1276621997), MsgBoxStyle.Exclamation, String.Empty)
                            GetResultGrid.Row = i
                            GetResultGrid.Col = 2
                            Exit Sub
                        End If
                    End If
                Next
            End If

            If Todos Then
                ' The prompt starts at today's date. Cancelling, or entering text that is not a
                ' date, ends without changing anything.
                sData = CStr(Today)
                If NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1276621838), StringResources.GetCachedString(1276621932), sData, 10, NORRARA.Visual.TiposDados.Data, False, String.Empty) = False Then
                    Exit Sub
                Else
                    If Not IsDate(sData) Then Exit Sub
                End If
                dt = CDate(sData)
            Else
                ' Reversing needs only a yes answer to the question; a no answer ends without
                ' changes.
                If Not MsgBox_Pergunta(StringResources.GetCachedString(1276622265), MsgBoxStyle.OkOnly, String.Empty) Then
                    Exit Sub
                End If
            End If
            ' From here on TemCont means that at least one row was saved, and it decides the final
            ' message and the reload.
            TemCont = False

            ' The form stays disabled until closetudo, which is reached both at the normal end and
            ' on each GoTo.
            NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)
            Me.Enabled = False
            iVal = 0
            For i = 0 To GetResultGrid.Rows - 1
                If GetResultGrid.CellChecked(i, 0) And Not linhaInvalida(i) Then
                    ' Documento is a row label built from the zero-based grid index. CheckAccess
                    ' and the mode 0 message both use it.
                    Documento = StringResources.GetCachedString(1276622324) & i & StringResources.GetCachedString(1276644587)

                    iVal += ValEx(GetResultGrid.TextMatrix(i, 7))

                    ' Val returns 0 for an empty column 10, so such rows reach Case 0, which only
                    ' warns.
                    iModo = Val(GetResultGrid.TextMatrix(i, 10))
                    Select Case iModo
                        Case 0
                            MsgBox(StringResources.GetCachedString(1276622278) & Documento, MsgBoxStyle.Exclamation, String.Empty)

                        Case 1
                            ' Modes 1 and 2 skip, with a message, rows whose column 8 contains the
                            ' cached text. Other rows keep going.
                            If InStr(1, GetResultGrid.TextMatrix(i, 8), StringResources.GetCachedString(1276619188), CompareMethod.Text) > 0 Then
                                MsgBox(StringResources.GetCachedString(1276622082) & (i + 1) & StringResources.GetCachedString(1276622176) & If(Todos, StringResources.GetCachedString(1276621478), StringResources.GetCachedString(1276622151)) & StringResources.GetCachedString(1276621443), MsgBoxStyle.Exclamation, String.Empty)
                            Else
                                ' Edit access is checked only when posting; reversing relies on
                                ' the forms themselves. A refusal stops the whole loop.
                                If Todos Then
                                    If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276643613), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, Documento, False) Then GoTo closetudo
                                End If

                                ' A result of -1 or lower stops the whole loop after a message.
                                ' TemCont is cleared, so the grid is not reloaded even if earlier
                                ' rows were saved.
                                If BillingCalculator.GetPendingCount(True, 0) <= -1 Then
                                    MsgBox(StringResources.GetCachedString(1276621543), MsgBoxStyle.Exclamation, String.Empty)
                                    TemCont = False
                                    GoTo closetudo
                                End If

                                ' The same variable is passed for every mode 1 row, so a form
                                ' opened for one row stays in use for the next. closetudo closes
                                ' it once at the end.
                                If FormStateHelpers.OpenFormByName(GetType(RecordEditForm3).FullName, False, False, False, oEntFat, True, False) Then
                                    ' A new record is started and its keys are set while paused.
                                    ' LoadRecord then loads it before saving or clearing.
                                    oEntFat.SetPaused(True)
                                    oEntFat.AddNewRecord(Nothing, Nothing)
                                    oEntFat.GetProductCodeBox.Text = GetResultGrid.TextMatrix(i, 1)
                                    oEntFat.DocumentBox.Text = GetResultGrid.TextMatrix(i, 2)
                                    oEntFat.SetPaused(False)
                                    oEntFat.LoadRecord()

                                    ' Posting saves with the entered date; reversing clears the
                                    ' items. Either call returning True counts as a success.
                                    If Todos Then
                                        If oEntFat.SaveItem(dt, False, False, StringResources.GetCachedString(1276613958), 0, 0) Then TemCont = True
                                    Else
                                        If oEntFat.ClearItems(False) Then TemCont = True
                                    End If
                                End If
                            End If

                        Case 2
                            If InStr(1, GetResultGrid.TextMatrix(i, 8), StringResources.GetCachedString(1276619188), CompareMethod.Text) > 0 Then
                                MsgBox(StringResources.GetCachedString(1276622082) & (i + 1) & StringResources.GetCachedString(1276622176) & If(Todos, StringResources.GetCachedString(1276621478), StringResources.GetCachedString(1276622151)) & StringResources.GetCachedString(1276621443), MsgBoxStyle.Exclamation, String.Empty)
                            Else
                                If Todos Then
                                    If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276643702), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, Documento, False) Then GoTo closetudo
                                End If

                                ' Mode 2 runs the same pending check as mode 1, but with False as
                                ' the first argument.
                                If BillingCalculator.GetPendingCount(False, 0) <= -1 Then
                                    MsgBox(StringResources.GetCachedString(1276621543), MsgBoxStyle.Exclamation, String.Empty)
                                    TemCont = False
                                    GoTo closetudo
                                End If

                                ' Same sequence as mode 1, but the keys come from columns 1, 3 and
                                ' 2 in that order.
                                If FormStateHelpers.OpenFormByName(GetType(RecordForm6).FullName, False, False, False, oEnt, True, False) Then
                                    oEnt.SetPaused(True)
                                    oEnt.AddNewRecord(Nothing, Nothing)
                                    oEnt.GetNotesTextBox.Text = GetResultGrid.TextMatrix(i, 1)
                                    oEnt.GetSearchTextBox.Text = GetResultGrid.TextMatrix(i, 3)
                                    oEnt.GetDescriptionTextBox.Text = GetResultGrid.TextMatrix(i, 2)
                                    oEnt.SetPaused(False)
                                    oEnt.LoadRecord()

                                    If Todos Then
                                        If oEnt.ConfirmAndCommit(dt, False, False, StringResources.GetCachedString(1276613958), 0, 0) Then
                                            TemCont = True
                                        End If
                                    Else
                                        If oEnt.ClearItemsIfConfirmed(False) Then
                                            TemCont = True
                                        End If
                                    End If
                                End If
                            End If

                        ' Mode 4 has no column 8 check. It sets the form's new-record and saved
                        ' flags directly and reads _saved after SaveRecord to detect success.
                        Case 4
                            If Todos Then
                                If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276643653), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, Documento, False) Then GoTo closetudo
                            End If

                            If FormStateHelpers.OpenFormByName(GetType(RecordMaintenanceForm8).FullName, False, False, False, oMov, True, False) Then
                                ' _isNewRecord is set after NewRecord, and _saved is cleared
                                ' before the save, so a True value afterwards can only come from
                                ' this save.
                                oMov.NewRecord(Nothing, Nothing)
                                oMov._isNewRecord = True
                                oMov.CodeBox.Text = GetResultGrid.TextMatrix(i, 2)
                                oMov._saved = False
                                ' Posting sets status index 1, copies the total into the paid
                                ' amount and uses the entered date. Reversing sets index 0, a
                                ' blank paid amount and the 1/1/1753 date used here as an empty
                                ' value.
                                If Todos Then
                                    oMov.StatusCombo.SelectedIndex = 1
                                    oMov.PaidAmountBox.Text = oMov.TotalAmountBox.Text
                                    oMov.PaymentDatePicker.Value = dt
                                Else
                                    oMov.StatusCombo.SelectedIndex = 0
                                    oMov.PaidAmountBox.Text = String.Empty
                                    oMov.PaymentDatePicker.Value = #1/1/1753#
                                End If
                                oMov.SaveRecord(Nothing, Nothing)
                                ' _saved is cleared again after it is read, ready for the next row
                                ' that uses the same form.
                                If oMov._saved Then
                                    TemCont = True
                                    oMov._saved = False
                                End If
                            End If

                        Case 12
                            If Todos Then
                                If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276645601), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, Documento, False) Then GoTo closetudo
                            End If

                            ' Mode 12 needs a date in column 5. A row without one stops the whole
                            ' loop, including rows that would come after it.
                            If Not IsDate(GetResultGrid.TextMatrix(i, 5)) Then
                                MsgBox(StringResources.GetCachedString(1276621347) & (i + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                GoTo closetudo
                            End If

                            If FormStateHelpers.OpenFormByName(GetType(RecordEntryForm2).FullName, False, False, False, oRec, True, False) Then
                                oRec.NewRecord(Nothing, Nothing)
                                oRec.GetCodeBox.Text = GetResultGrid.TextMatrix(i, 2)
                                ' IsPosting is set and SaveSucceeded is cleared before the save.
                                ' Only the status index changes between posting (1) and reversing
                                ' (0); the entered date is not used by this mode.
                                oRec.IsPosting = True
                                oRec.SaveSucceeded = False
                                If Todos Then
                                    oRec.StatusCombo.SelectedIndex = 1
                                Else
                                    oRec.StatusCombo.SelectedIndex = 0
                                End If
                                oRec.SaveRecord(Nothing, Nothing)
                                If oRec.SaveSucceeded Then
                                    TemCont = True
                                    oRec.SaveSucceeded = False
                                End If
                            End If

                        Case 6
                            If Todos Then
                                If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276647086), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, Documento, False) Then GoTo closetudo
                            End If

                            If FormStateHelpers.OpenFormByName(GetType(EntryForm).FullName, False, False, False, oQuit, True, False) Then
                                ' The new flag is set before OnNewClicked here, while mode 7 also
                                ' sets its flag before starting a new record.
                                oQuit._isNew = True
                                oQuit.OnNewClicked(Nothing, Nothing)
                                oQuit.seriesBox.Text = GetResultGrid.TextMatrix(i, 14)
                                oQuit.accountCodeBox.Text = GetResultGrid.TextMatrix(i, 2)
                                oQuit._saved = False
                                ' Posting sets type index 1 and the entered date; reversing sets
                                ' index 0 and the 1/1/1753 empty date.
                                If Todos Then
                                    oQuit.typeCombo.SelectedIndex = 1
                                    oQuit.dueDatePicker.Value = dt
                                Else
                                    oQuit.typeCombo.SelectedIndex = 0
                                    oQuit.dueDatePicker.Value = #1/1/1753#
                                End If
                                oQuit.OnSaveClicked(Nothing, Nothing)
                                If oQuit._saved Then
                                    TemCont = True
                                    oQuit._saved = False
                                End If
                            End If

                        ' Modes 18 and 16 are not changed here; they only trigger one information
                        ' message after the loop.
                        Case 18, 16
                            Algum = True

                        Case 7
                            If Todos Then
                                If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276647040), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, Documento, False) Then GoTo closetudo
                            End If

                            If FormStateHelpers.OpenFormByName(GetType(DocumentEntryForm).FullName, False, False, False, oRela, True, False) Then
                                ' Mode 7 fills the document keys from columns 12, 13, 14 and 2,
                                ' then uses its Gravado flag the same way the other modes use
                                ' their saved flags.
                                oRela.Editando = True
                                oRela.NewRecord(Nothing, Nothing)
                                oRela.CodigoDocBox.Text = GetResultGrid.TextMatrix(i, 12)
                                oRela.AgenciaBox.Text = GetResultGrid.TextMatrix(i, 13)
                                oRela.NumeroBox.Text = GetResultGrid.TextMatrix(i, 14)
                                oRela.CodigoAlvoBox.Text = GetResultGrid.TextMatrix(i, 2)
                                oRela.Gravado = False
                                If Todos Then
                                    oRela.SituacaoCombo.SelectedIndex = 1
                                    oRela.DataPrevistaPicker.Value = dt
                                Else
                                    oRela.SituacaoCombo.SelectedIndex = 0
                                    oRela.DataPrevistaPicker.Value = #1/1/1753#
                                End If
                                oRela.SaveRecord(Nothing, Nothing)
                                If oRela.Gravado Then
                                    TemCont = True
                                    oRela.Gravado = False
                                End If
                            End If

                        ' Unknown modes warn using the one-based row number and continue with the
                        ' next row.
                        Case Else
                            MsgBox(StringResources.GetCachedString(1276621439) & (i + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                    End Select
                End If
            Next

            If Algum Then
                MsgBox(StringResources.GetCachedString(1276621749), MsgBoxStyle.Information, String.Empty)
            End If

            ' When no row was saved, a warning is shown; a successful run shows nothing here.
            If TemCont Then
            Else
                MsgBox(StringResources.GetCachedString(1276621578), MsgBoxStyle.Exclamation, String.Empty)
            End If

' Both the normal path and every GoTo arrive here. Only forms that were actually opened are
' closed.
closetudo:
            ' Errors while closing the forms are ignored, so the cursor and the form's Enabled
            ' state are always restored.
            On Error Resume Next
            If Not oEntFat Is Nothing Then
                oEntFat.Close()
                oEntFat = Nothing
            End If
            If Not oEnt Is Nothing Then
                oEnt.Close()
                oEnt = Nothing
            End If
            If Not oMov Is Nothing Then
                oMov.Close()
                oMov = Nothing
            End If
            If Not oQuit Is Nothing Then
                oQuit.Close()
                oQuit = Nothing
            End If
            If Not oRela Is Nothing Then
                oRela.Close()
                oRela = Nothing
            End If
            If Not oRec Is Nothing Then
                oRec.Close()
                oRec = Nothing
            End If
            NORRARA.Visual.Forms.Cursor(Nothing)
            Me.Enabled = True
            ' A reload runs only when at least one row was saved. It refreshes the grid, the
            ' subtotal rows and the totals.
            If TemCont Then
                OnSearchClicked(Me.SearchButton, New System.EventArgs())
            End If

            ' Switches off the Resume Next that was set for the cleanup.
            On Error GoTo 0
        End If
    End Sub

    ''' <summary>
    ''' Exports the visible grid, including its subtotal rows, as a landscape HTML report and sends
    ''' it to the preview form. The output is shown or printed according to AppSession.OutputMode.
    ''' </summary>
    Private Sub ImprimirLista(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles GetPreviewButton.Click
        Dim Html As String = ""
        Dim Titulo As String = ""
        Dim dSaldo As Double
        Dim mostraAberto As Boolean

        ' Rows includes subtotal rows, which exist only beside data rows, so an empty list has none.
        If GetResultGrid.Rows <= 0 Then
            MsgBox(StringResources.GetCachedString(1276452031), MsgBoxStyle.Information, String.Empty)
            Exit Sub
        End If
        Dim Saida As Object = Nothing
        ' The print options always offer one mode. A second mode is added only when Val of the
        ' kind combo text is 1 and a payer code is set.
        Dim sModos As Object = New String() {StringResources.GetCachedString(1276621679)}
        If Val(GetKindCombo.Text) = 1 And Not (Val(GetPayerCodeBox.Text) = 0) Then
            ReDim Preserve sModos(1)
            sModos(1) = StringResources.GetCachedString(1276621652)
        End If

        Dim Retorno As Integer
        ' A return of -1 cancels. A return of 2 selects the open-items variant, which changes the
        ' title, the header and an extra string in the export.
        Retorno = ReportHelper.ShowPrintOptions(sModos, Saida, Me.Name, 0, 0, String.Empty, False)

        If Retorno = -1 Then Exit Sub

        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)
        Me.Enabled = False
        ' The preview form is initialised before the HTML is built so that AddPage has a page set
        ' to add to.
        My.Forms.PrintPreviewForm.Initialize(NORRARA.Visual.ModosImpressao.Paisagem, True)
        Html = ""
        mostraAberto = (Retorno = 2)
        ' The balance comes from the tagged text that tela_carrega_grade_totais stored in
        ' GetBalanceLabel.Tag, not from the label text.
        dSaldo = ValEx(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276133158), CStr(GetBalanceLabel.Tag), False, "", False))
        ' Titulo starts empty, so it becomes a cached prefix plus the balance with two decimals.
        Titulo = Titulo & StringResources.GetCachedString(1276620988) & ReportHelper.FormatTwoDecimals(CStr(dSaldo), String.Empty)

        ' The open-items variant adds today's date, formatted by CDataBrasil, to the title.
        If mostraAberto Then
            Titulo = Titulo & StringResources.GetCachedString(1276620945) & NORRARA.Formatacao.CDataBrasil(CStr(Today), False, StringResources.GetCachedString(1276649005)) & StringResources.GetCachedString(1276620801)
        End If

        '---------exporta o html
        Dim Cabecalho As ReportHelper.ReportHeader = Nothing
        ' The header lists the date range and then each filter that is in use. The status and kind
        ' are added only when they are not the no-filter text, and the payer and payee only when
        ' their codes are nonzero, each with its looked-up name.
        Html = GetResultGrid.ExportHtml( _
           StringResources.GetCachedString(1276620864) & If(mostraAberto, StringResources.GetCachedString(1276620889), String.Empty), _
           Titulo, True, True, False, _
           ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276620864) & If(mostraAberto, StringResources.GetCachedString(1276620889), String.Empty), _
               StringResources.GetCachedString(1276611673) & CStr(GetStartDatePicker.Value) & StringResources.GetCachedString(1276621236) & CStr(GetEndDatePicker.Value) & StringResources.GetCachedString(1276681075) & _
               If(GetStatusCombo.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276947905) & GetStatusCombo.Text & StringResources.GetCachedString(1276681075)) & _
               If(GetKindCombo.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276621184) & GetKindCombo.Text & StringResources.GetCachedString(1276681075)) & _
               If(Val(GetPayerCodeBox.Text) = 0, String.Empty, StringResources.GetCachedString(1276484119) & GetPayerCodeBox.Text & StringResources.GetCachedString(1276681075) & GetPayerNameBox.Text) & _
               If(Val(GetPayeeCodeBox.Text) = 0, String.Empty, StringResources.GetCachedString(1276621210) & GetPayeeCodeBox.Text & StringResources.GetCachedString(1276681075) & GetPayeeNameBox.Text), _
               True, -1, True, True, True, False, False, Cabecalho), _
           9, If(mostraAberto, StringResources.GetCachedString(1276621301), String.Empty), String.Empty, String.Empty, False, False, String.Empty)

        '--------exibe o html
        My.Forms.PrintPreviewForm.AddPage(Html, "", True, False)

        Html = ""
        NORRARA.Visual.Forms.Cursor(Nothing)
        Me.Enabled = True
        ' FinishPrintOutput completes the landscape output, after which the form is brought back
        ' to the front and focused.
        ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Paisagem, True, False, False, String.Empty, False)
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    ''' <summary>
    ''' Switches output to the printer only for this one report, then back to the screen, so later
    ''' previews are not sent to the printer.
    ''' </summary>
    Private Sub btn_ip_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles GetPrintButton.Click
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora
        ImprimirLista(GetPreviewButton, New System.EventArgs)
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Tela
    End Sub

    ''' <summary>
    ''' True shows the processing label and hides the grid, the print buttons and the status bar.
    ''' False does the opposite and turns grid redraw on. p_TelaEmProcesso records which state is
    ''' active.
    ''' </summary>
    Private Sub ShowTela(ByVal mostra As Boolean)
        p_TelaEmProcesso = mostra

        If mostra Then
            ProcessingLabel.Visible = True
            GetResultGrid.Visible = False
            GetPrintButton.Visible = False
            GetPreviewButton.Visible = False
            GetStatusBar.Visible = False
        Else
            ProcessingLabel.Visible = False
            GetResultGrid.Visible = True
            GetResultGrid.AutoRedraw = True
            GetPrintButton.Visible = True
            GetPreviewButton.Visible = True
            GetStatusBar.Visible = True

        End If
        ' DoEvents lets the visibility change paint before any long work that follows.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Inserts subtotal rows by the grouping chosen in the combo, using Val of its text. Mode 3
    ''' gives one grand total; mode 2 breaks by month; mode 1 by month or a formatted date part;
    ''' mode 0 by exact date. Groups are runs of consecutive rows, so they match the dates only when
    ''' the rows are sorted by column 5.
    ''' </summary>
    Private Sub SomarTotais()
        ' The first combo item means no grouping, so no rows are inserted.
        If GetGroupByCombo.Text = StringResources.GetCachedString(1276945251) Then Exit Sub
        Dim i As Integer
        'pega a data base no primeiro registro da grade
        Dim datas As Date = #1/1/1753#
        Dim dti As Date
        ' fechoucont becomes True once a data row has been added to the current group. It decides
        ' whether a final total is appended at the end.
        Dim fechoucont As Boolean = False

        ' atTotal sums column 6 and atPaga sums column 7. Rows matching the column 9 key add to
        ' the sums and all other rows subtract from them.
        Dim atTotal As Double = 0
        Dim atPaga As Double = 0

        Dim iMod As Double = Val(GetGroupByCombo.Text)

        If iMod = 3 Then
            i = 0
            ' The loop bound is checked again on each pass, so rows inserted by InserirTotal are
            ' included in the count.
            Do While i <= GetResultGrid.Rows - 1
                If Not linhaInvalida(i) Then
                    If LCase(Trim(GetResultGrid.TextMatrix(i, 9))) = StringResources.GetCachedString(1277118821) Then
                        atTotal = atTotal + ValEx(GetResultGrid.TextMatrix(i, 6))
                        atPaga = atPaga + ValEx(GetResultGrid.TextMatrix(i, 7))
                    Else
                        atTotal = atTotal - ValEx(GetResultGrid.TextMatrix(i, 6))
                        atPaga = atPaga - ValEx(GetResultGrid.TextMatrix(i, 7))
                    End If
                End If
                i = i + 1
            Loop

            ' Mode 3 appends one total row after all data rows. It is appended even when the grid
            ' had no data rows.
            InserirTotal(GetResultGrid.Rows, StringResources.GetCachedString(1276621260), atTotal, atPaga)
        ElseIf iMod = 2 Then
            i = 0
            Do While i <= GetResultGrid.Rows - 1
                If Not linhaInvalida(i) Then
                    ' The date is read from column 5 text into a Date. The first data row sets
                    ' datas, which starts at the 1/1/1753 empty value.
                    dti = GetResultGrid.TextMatrix(i, 5)

                    If datas = #1/1/1753# Then
                        datas = dti
                    Else
                        ' On a change of month or year, the running total is inserted above the
                        ' current row. That row moves down one position, so i is increased to stay
                        ' on it before its amounts start the new group.
                        If Month(datas) <> Month(dti) Or Year(datas) <> Year(dti) Then
                            InserirTotal(i, StringResources.GetCachedString(1276621090), atTotal, atPaga)
                            ' Example: rows dated in January, January and February. At i = 2 the
                            ' January total is inserted at 2, the February row moves to 3 and i
                            ' becomes 3. That row starts the new sums, and its total is appended
                            ' after the loop.
                            i = i + 1
                            datas = dti
                            atTotal = 0
                            atPaga = 0
                            fechoucont = False
                        End If
                    End If

                    ' At this point i again points at the data row being added, whether or not a
                    ' total was just inserted.
                    If LCase(Trim(GetResultGrid.TextMatrix(i, 9))) = StringResources.GetCachedString(1277118821) Then
                        atTotal = atTotal + ValEx(GetResultGrid.TextMatrix(i, 6))
                        atPaga = atPaga + ValEx(GetResultGrid.TextMatrix(i, 7))
                    Else
                        atTotal = atTotal - ValEx(GetResultGrid.TextMatrix(i, 6))
                        atPaga = atPaga - ValEx(GetResultGrid.TextMatrix(i, 7))
                    End If

                    fechoucont = True
                End If
                i = i + 1
            Loop

            ' A final total closes the last group once any data row has been summed. An empty grid
            ' gets no total row in modes 0 to 2.
            If fechoucont Then
                InserirTotal(GetResultGrid.Rows, StringResources.GetCachedString(1276621090), atTotal, atPaga)
            End If
        ElseIf iMod = 1 Then
            i = 0
            Do While i <= GetResultGrid.Rows - 1
                If Not linhaInvalida(i) Then
                    dti = GetResultGrid.TextMatrix(i, 5)
                    If datas = #1/1/1753# Then
                        datas = dti
                    Else
                        ' Mode 1 also starts a new group when the two dates formatted with the
                        ' cached pattern differ, so it splits more finely than mode 2.
                        If Month(datas) <> Month(dti) OrElse Year(datas) <> Year(dti) OrElse NORRARA.Formatacao.Format(CStr(datas), StringResources.GetCachedString(1276621106), False) <> NORRARA.Formatacao.Format(CStr(dti), StringResources.GetCachedString(1276621106), False) Then
                            InserirTotal(i, StringResources.GetCachedString(1276621115), atTotal, atPaga)
                            i = i + 1
                            datas = dti
                            atTotal = 0
                            atPaga = 0
                            fechoucont = False
                        End If
                    End If

                    If LCase(Trim(GetResultGrid.TextMatrix(i, 9))) = StringResources.GetCachedString(1277118821) Then
                        atTotal = atTotal + ValEx(GetResultGrid.TextMatrix(i, 6))
                        atPaga = atPaga + ValEx(GetResultGrid.TextMatrix(i, 7))
                    Else
                        atTotal = atTotal - ValEx(GetResultGrid.TextMatrix(i, 6))
                        atPaga = atPaga - ValEx(GetResultGrid.TextMatrix(i, 7))
                    End If

                    fechoucont = True
                End If
                i = i + 1
            Loop

            If fechoucont Then
                InserirTotal(GetResultGrid.Rows, StringResources.GetCachedString(1276621115), atTotal, atPaga)
            End If
        ElseIf iMod = 0 Then
            i = 0
            Do While i <= GetResultGrid.Rows - 1
                If Not linhaInvalida(i) Then
                    dti = GetResultGrid.TextMatrix(i, 5)
                    If datas = #1/1/1753# Then
                        datas = dti
                    Else
                        ' Mode 0 starts a new group whenever the full date differs from that of
                        ' the previous data row.
                        If (datas <> dti) Then
                            InserirTotal(i, StringResources.GetCachedString(1276621070), atTotal, atPaga)
                            i = i + 1
                            datas = dti
                            atTotal = 0
                            atPaga = 0
                            fechoucont = False
                        End If
                    End If

                    If LCase(Trim(GetResultGrid.TextMatrix(i, 9))) = StringResources.GetCachedString(1277118821) Then
                        atTotal = atTotal + ValEx(GetResultGrid.TextMatrix(i, 6))
                        atPaga = atPaga + ValEx(GetResultGrid.TextMatrix(i, 7))
                    Else
                        atTotal = atTotal - ValEx(GetResultGrid.TextMatrix(i, 6))
                        atPaga = atPaga - ValEx(GetResultGrid.TextMatrix(i, 7))
                    End If
                    fechoucont = True
                End If
                i = i + 1
            Loop

            If fechoucont Then
                InserirTotal(GetResultGrid.Rows, StringResources.GetCachedString(1276621070), atTotal, atPaga)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Adds a total row at Rowit. When Rowit equals the row count the row is appended; otherwise it
    ''' is inserted there and later rows move down by one.
    ''' </summary>
    Private Sub InserirTotal(ByVal Rowit As Integer, ByVal chav As String, ByVal Total As Double, ByVal Pagoit As Double)
        If Rowit = GetResultGrid.Rows Then
            GetResultGrid.AddRow()
        Else
            GetResultGrid.InsertRow(Rowit)
        End If

        ' The row is disabled and coloured yellow so it cannot be edited or checked like a data
        ' row.
        GetResultGrid.RowDisable(Rowit, True)
        GetResultGrid.SetRowBackColor(Rowit, Color.Yellow)

        ' Columns 1 onward are cleared, which leaves column 5 empty. That empty date is what lets
        ' linhaInvalida tell this row apart from a data row.
        GetResultGrid.ClearCells(Rowit, 1, GetResultGrid.Cols - 1)
        ' Column 4 holds the group label, which is one of the four strings that linhaInvalida
        ' checks.
        GetResultGrid.SetValue(Rowit, 4, chav)
        GetResultGrid.SetValue(Rowit, 6, Total)
        GetResultGrid.SetValue(Rowit, 7, Pagoit)
        ' Only a negative second sum is marked in light coral.
        If Pagoit < 0 Then
            GetResultGrid.CellBackColor(Rowit, 7) = Color.LightCoral
        End If
    End Sub

    ''' <summary>
    ''' Returns True for rows inserted by InserirTotal: the column 4 text is one of the four
    ''' subtotal labels and column 5 holds no date. A data row whose column 4 happens to match a
    ''' label still counts as valid if it has a date.
    ''' </summary>
    Private Function linhaInvalida(ByVal lin As Integer) As Boolean
        Dim str As String = GetResultGrid.TextMatrix(lin, 4)
        linhaInvalida = (str = StringResources.GetCachedString(1276621260) Or str = StringResources.GetCachedString(1276621090) Or str = StringResources.GetCachedString(1276621115) Or str = StringResources.GetCachedString(1276621070)) And Not IsDate(GetResultGrid.TextMatrix(lin, 5))
    End Function

    ''' <summary>
    ''' Sets the filters from a caller's values. Each assignment fires that control's change
    ''' handler, which hides the results, and the payer code also looks up the name. The caller then
    ''' needs to run a search to load the grid.
    ''' </summary>
    Public Sub FillFilters(Optional ByVal DataIni As Date = #1/1/1753#, Optional ByVal DataFim As Date = #1/1/1753#, Optional ByVal Codigo As Integer = 0, Optional ByVal onde As Short = 0, Optional ByVal Cons As Boolean = False, Optional ByVal Ruta As Boolean = False, Optional ByVal porc As Boolean = False, Optional ByVal Entr As Boolean = False)
        ' The start date is taken as given, including the 1/1/1753 default.
        GetStartDatePicker.Value = DataIni
        ' An end date left at the 1/1/1753 default becomes today.
        If DataFim > #1/1/1753# Then
            GetEndDatePicker.Value = DataFim
        Else
            GetEndDatePicker.Value = Today
        End If
        ' Only a positive Codigo fills the payer box; zero or a negative value clears it. The
        ' payee box is always cleared.
        If Codigo > 0 Then
            GetPayerCodeBox.Text = CStr(Codigo)
        Else
            GetPayerCodeBox.Text = String.Empty
        End If
        GetPayeeCodeBox.Text = String.Empty
        GetGroupByCombo.SelectedIndex = 0
        ' Kind index: Cons and Ruta both True give 0, Cons alone gives 1, and otherwise 2. For
        ' example, Cons True with Ruta False selects index 1.
        GetKindCombo.SelectedIndex = If(Cons And Ruta, 0, If(Cons, 1, 2))
        ' Status index: Entr and porc both True give 0, Entr alone gives 2, and otherwise 1.
        GetStatusCombo.SelectedIndex = If(Entr And porc, 0, If(Entr, 2, 1))
    End Sub

    ''' <summary>
    ''' While the grid runs a long operation, its start, progress and finish events drive the shared
    ''' progress popup. The start event passes its count to Show.
    ''' </summary>
    Private Sub ordenar(ByVal c As Integer) Handles GetResultGrid.ProcessStarting
        AppSession.ProgressPopup.Show(c, String.Empty, String.Empty, True, True)
    End Sub

    ''' <summary>
    ''' Hides the popup when the grid reports that the operation has finished.
    ''' </summary>
    Private Sub fechaordenar(ByVal c As Integer) Handles GetResultGrid.ProcessFinished
        AppSession.ProgressPopup.Hide(True)
    End Sub

    ''' <summary>
    ''' Updates only the popup's message, passing -1 as the first argument.
    ''' </summary>
    Private Sub mudaordenar(ByVal m As String) Handles GetResultGrid.IsProcessing
        AppSession.ProgressPopup.Update(-1, m, False)
    End Sub

End Class
