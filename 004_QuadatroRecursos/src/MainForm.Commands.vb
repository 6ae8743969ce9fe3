' Holds the main window's command handlers. They open and preset a report or query window chosen
' in the details list, switch between the tray and the restored window, store view settings
' through the session logger's SubConfig, remove favourites, and bring forward or tile open child
' windows. The pages list links these handlers: each item's Text is read with Val as an index into
' Application.OpenForms, and its Tag holds a form name. AppSession.Session.JanelaMinimizada marks
' tray mode, and the handlers that edit the list refuse to act while it is set. OpenSelectedEntry
' disables the main form while it works and has to enable it again on every way out.
Imports NORRARA

Partial Public NotInheritable Class MainForm
  Inherits System.Windows.Forms.Form

#Region " SUB-PROCEDIMENTOS "

  ''' <summary>
  ''' Works from the selected detail row: it takes the row's second column and runs the first Case
  ''' whose cached string matches. Most cases set filters on a target window, show or activate it,
  ''' and then run its query. Some cases check access first.
  ''' </summary>
  Private Sub OpenSelectedEntry()

    If GetDetailsList.SelectedItem Is Nothing OrElse Not Me.Enabled Then Exit Sub
    Me.Enabled = False

    ' 180 days before today; only the two DocumentSearchForm cases use it as their start date.
    Dim DtAtual As DateTime = Today.AddDays(-180)
    ' SubItems(1) needs a second column. LCase and Trim mean a Case string matches only if it
    ' equals the lowercased, trimmed text.
    Dim SelArq As String = LCase(Trim(GetDetailsList.SelectedItem.SubItems(1).Text))

    Select Case SelArq

      Case StringResources.GetCachedString(1275820470)

        With My.Forms

          ' The presets and the data load run only when ShowOrActivateForm returns True. When it
          ' returns False, the window keeps its current filters.
          If FormStateHelpers.ShowOrActivateForm(.ReportForm3, False, False, True, True, StringResources.GetCachedString(1276643613), 0, DialogResult.None) Then

            ' Carrega valores iniciais
            .ReportForm3.GetCategoryComboBox.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(.ReportForm3.GetCategoryComboBox, StringResources.GetCachedString(1276962917), True, True, -1)
            ' Filters are reset after the category is chosen and before the layout is refreshed,
            ' so the refresh uses the new selection.
            .ReportForm3.ResetFilters(False, True)
            .ReportForm3.RefreshLayout()

          End If

        End With

      Case StringResources.GetCachedString(1275820435)

        With My.Forms

          If FormStateHelpers.ShowOrActivateForm(.ReportForm, False, False, True, True, StringResources.GetCachedString(1276646610), 0, DialogResult.None) Then

            ' Carrega valores iniciais
            .ReportForm.cboOrdenado.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(.ReportForm.cboOrdenado, StringResources.GetCachedString(1276966532), True, True, -1)

            .ReportForm.txtPesquisa.Text = String.Empty
            .ReportForm.cboPesquisar.SelectedIndex = 0

            .ReportForm.Prc_Carrega_Dados_Arquivo()

          End If

        End With

      Case StringResources.GetCachedString(1275820446)

        With My.Forms

          ' Every filter of this query window is overwritten before RunSelectedReport, so nothing
          ' from an earlier use carries over.
          If FormStateHelpers.ShowOrActivateForm(.QueryForm23, False, False, True, True, StringResources.GetCachedString(1276647189), 0, DialogResult.None) Then

            .QueryForm23.GetPeriodCombo.SelectedIndex = 0
            .QueryForm23.GetCustomerBox.Text = String.Empty
            .QueryForm23.GetGroupCombo.SelectedIndex = 1
            .QueryForm23.GetEndDatePicker.Value = #1/1/1753#
            .QueryForm23.GetStartDatePicker.Value = DateTime.Now.Date.AddDays(3)
            .QueryForm23.GetTypeCombo.SelectedIndex = 1
            .QueryForm23.RunSelectedReport(False)


          End If
        End With

      Case StringResources.GetCachedString(1275820520)

        'Exibir formulario mesmo que já esteja aberto
        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276647155), StringResources.GetCachedString(1276644140), 0, True, String.Empty, False) Then
          Me.Enabled = True
          Exit Sub
        End If

        With My.Forms

          ' Initialize and the type preset run before the show call, and the window is not
          ' filtered on that call's result. This case therefore resets the window even when it is
          ' already open.
          .ReportFilterForm2.Initialize(False)
          .ReportFilterForm2.TypeCombo.SelectedIndex = 0

          FormStateHelpers.ShowOrActivateForm(.ReportFilterForm2, True, False, True, True, String.Empty, 0, DialogResult.None)

        End With

      Case StringResources.GetCachedString(1275820493)

        'Exibir formulario mesmo que já esteja aberto
        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276644173), StringResources.GetCachedString(1276644140), 0, True, String.Empty, False) Then
          Me.Enabled = True
          Exit Sub
        End If


        ' InStr returns the match position, and any non-zero value counts as True. It reads the
        ' original column text rather than SelArq, and CompareMethod.Text ignores case.
        If InStr(1, GetDetailsList.SelectedItem.SubItems(1).Text, StringResources.GetCachedString(1276963728), CompareMethod.Text) Then
          ' The radio is only ever set here, never cleared, so a choice left by an earlier run
          ' stays when the text does not match.
          My.Forms.CalendarReportForm.ListViewRadio.Checked = True
        End If

        ' Unlike most cases, the search runs before the window is shown. It calls the click
        ' handler directly with Nothing for sender and args.
        My.Forms.CalendarReportForm.OnSearchClick(Nothing, Nothing)

        FormStateHelpers.ShowOrActivateForm(My.Forms.CalendarReportForm, False, False, True, True, String.Empty, 0, DialogResult.None)

      Case StringResources.GetCachedString(1275820324)

        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276646071), StringResources.GetCachedString(1276644140), 3, True, String.Empty, False) Then
          Me.Enabled = True
          Exit Sub
        End If

        With My.Forms


          .ReportQueryForm4.Initialize(False)

          ' Busca área
          If InStr(1, GetDetailsList.SelectedItem.SubItems(1).Text, StringResources.GetCachedString(1275823851), CompareMethod.Text) Then
            .ReportQueryForm4.ReportTypeCombo.SelectedIndex = 1
          Else
            .ReportQueryForm4.ReportTypeCombo.SelectedIndex = 5
          End If

          If FormStateHelpers.ShowOrActivateForm(.ReportQueryForm4, False, False, True, True, String.Empty, 0, DialogResult.None) Then

            .ReportQueryForm4.RefreshQuery()

          End If
        End With

      Case StringResources.GetCachedString(1275820301)

        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276646021), StringResources.GetCachedString(1276644140), 3, True, String.Empty, False) Then
          Me.Enabled = True
          Exit Sub
        End If

        With My.Forms

          .SearchForm2.Initialize(False)
          .SearchForm2.GetReportTypeCombo.SelectedIndex = 0
          .SearchForm2.GetStartDatePicker.Value = #1/1/1753#
          .SearchForm2.GetEndDatePicker.Value = Today
          ' Unlike the other LocalizaItemCombo calls, this one searches for the number 2, and the
          ' index it returns becomes the situation selection.
          .SearchForm2.GetSituationCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(.SearchForm2.GetSituationCombo, 2, True, True, -1)

          ' Search runs only after a True show result, so the presets above are always applied,
          ' but a False result leaves them unsearched.
          If FormStateHelpers.ShowOrActivateForm(.SearchForm2, False, False, True, True, String.Empty, 0, DialogResult.None) Then
            .SearchForm2.Search()
          End If

        End With

      Case StringResources.GetCachedString(1275820394)

        ' These two cases were written against another name of DocumentSearchForm (DriverListForm,
        ' declared in no file): they check its dispatcher code (#1276646930) and call what it holds
        ' under other names: Initialize(Boolean); the kind combo (handler cbTipo_) and the status
        ' combo, the two filters FillFilters presets to 1 or 2 (CboTipo, cboCategorias); the period's
        ' pickers (handlers d1/d2: dtpInicial, dtpFinal); the search button's public handler
        ' (OnExecuteClick).
        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276646930), StringResources.GetCachedString(1276644140), 0, True, String.Empty, False) Then
          Me.Enabled = True
          Exit Sub
        End If

        With My.Forms

          ' Initialize runs before the kind, status and period presets so that it cannot overwrite
          ' them.
          .DocumentSearchForm.Initialize(False)

          .DocumentSearchForm.GetKindCombo.SelectedIndex = 1
          ' Both cases use kind 1 and the same 180-day window ending today. The only difference is
          ' the status index: 2 here, 1 in the next case.
          .DocumentSearchForm.GetStatusCombo.SelectedIndex = 2

          .DocumentSearchForm.GetStartDatePicker.Value = DtAtual
          .DocumentSearchForm.GetEndDatePicker.Value = Today

          .DocumentSearchForm.Show()
          NORRARA.Visual.Forms.DoEvents()

          .DocumentSearchForm.OnSearchClicked(Nothing, Nothing)

        End With

      Case StringResources.GetCachedString(1275820413)

        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276646930), StringResources.GetCachedString(1276644140), 0, True, String.Empty, False) Then
          Me.Enabled = True
          Exit Sub
        End If

        With My.Forms

          .DocumentSearchForm.Initialize(False)

          .DocumentSearchForm.GetKindCombo.SelectedIndex = 1
          .DocumentSearchForm.GetStatusCombo.SelectedIndex = 1

          .DocumentSearchForm.GetStartDatePicker.Value = DtAtual
          .DocumentSearchForm.GetEndDatePicker.Value = Today

          .DocumentSearchForm.Show()
          NORRARA.Visual.Forms.DoEvents()

          .DocumentSearchForm.OnSearchClicked(Nothing, Nothing)

        End With

      Case StringResources.GetCachedString(1275820374)

        'Exibir formulario, mesmo que já esteja aberto
        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276644140), 3, True, String.Empty, False) Then
          Me.Enabled = True
          Exit Sub
        End If

        With My.Forms

          ' The sort order comes from a search of the combo's items, not a fixed index. The period
          ' runs from 1/1/1753 to today.
          .ReportForm2.Initialize(False)
          .ReportForm2.SortOrderCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(.ReportForm2.SortOrderCombo, StringResources.GetCachedString(1276962854), True, True, -1)
          .ReportForm2.ReportCombo.SelectedIndex = 0
          .ReportForm2.CaseSensitiveCheckBox.Checked = False
          .ReportForm2.StatusCombo.SelectedIndex = 0
          .ReportForm2.StartDatePicker.Value = #1/1/1753#
          .ReportForm2.dtpPeriodoFinal.Value = Today

          If FormStateHelpers.ShowOrActivateForm(.ReportForm2, False, False, True, True, String.Empty, 0, DialogResult.None) Then
            .ReportForm2.RefreshView()
          End If

        End With

      Case StringResources.GetCachedString(1275823790)
        'Exibir formulario mesmo que já esteja aberto
        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276646485), StringResources.GetCachedString(1276644140), 3, True, String.Empty, False) Then
          Me.Enabled = True
          Exit Sub
        End If

        With My.Forms

          .ReportForm7.Initialize(False)
          ' Report type 5 is preset before the show call, and RunReport(False) runs only on a True
          ' result.
          .ReportForm7.GetReportTypeCombo.SelectedIndex = 5

          If FormStateHelpers.ShowOrActivateForm(.ReportForm7, False, False, True, True, String.Empty, 0, DialogResult.None) Then
            .ReportForm7.RunReport(False)
          End If

        End With

      Case StringResources.GetCachedString(1275823745)
        'Exibir formulario, mesmo que já esteja aberto
        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276644140), 3, True, String.Empty, False) Then
          Me.Enabled = True
          Exit Sub
        End If

        With My.Forms

          .ReportForm2.Initialize(False)
          ' The same window as two cases earlier, with different presets: sort and report index 2
          ' and the checkbox ticked.
          .ReportForm2.SortOrderCombo.SelectedIndex = 2
          .ReportForm2.ReportCombo.SelectedIndex = 2
          .ReportForm2.CaseSensitiveCheckBox.Checked = True
          .ReportForm2.StatusCombo.SelectedIndex = 0
          .ReportForm2.StartDatePicker.Value = #1/1/1753#
          .ReportForm2.dtpPeriodoFinal.Value = Today

          If FormStateHelpers.ShowOrActivateForm(.ReportForm2, False, False, True, True, String.Empty, 0, DialogResult.None) Then
            .ReportForm2.RefreshView()
          End If

        End With

    End Select

    ' Reached by every case that did not exit early, including text that matched no case.
    Me.Enabled = True


  End Sub

  ''' <summary>
  ''' Refuses to act in tray mode. After the yes/no question, where DefaultButton2 makes the second
  ''' button the default, it clears the logged errors and reloads the item list.
  ''' </summary>
  Public Sub ConfirmAndCloseSession(sender As Object, e As EventArgs)
    If AppSession.Session.JanelaMinimizada Then
      NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275823814), MsgBoxStyle.Exclamation, String.Empty)
      Exit Sub
    End If

    If NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1275823616), MsgBoxStyle.DefaultButton2, String.Empty) Then
      ' Limpar erros
      AppSession.Session.Logger.ClearErrors()
      LoadListItems()
    End If

  End Sub

  Public Sub OnToggleHostClick(sender As Object, e As EventArgs)
    ToggleHostMode(False)
  End Sub

  Public Sub ToggleHostMode(fecharTelas As Boolean)

    Try
      Dim bln_Habilitado As Boolean = False

      If AppSession.Session.JanelaMinimizada Then ' Restaurando a janela principal

        ' Apresenta formulário
        MyBase.Show()
        GetTrayIcon.Visible = False

        ' Loads the view settings again on restore, because the same settings loader also runs
        ' after every view or toggle change below.
        LoadViewSettings()

        ' Traz formulario para frente
        Me.BringToFront()

        mnuOcultarJanela.Enabled = True

        bln_Habilitado = True

        NORRARA.Visual.Forms.DoEvents()

        ' If the batch window is open, it is disposed and the My.Forms slot is set to Nothing, so
        ' the next access to My.Forms.BatchProcessForm builds a new instance.
        If FormStateHelpers.IsFormOpen(StringResources.GetCachedString(1276462246)) Then
          My.Forms.BatchProcessForm.Dispose()
          My.Forms.BatchProcessForm = Nothing
        End If

      Else ' Minimizando a janela principal

        GetTrayIcon.Visible = True
        Me.Hide()

        mnuOcultarJanela.Enabled = False

        bln_Habilitado = False

        ' Only callers that pass fecharTelas = True close all forms when minimizing. The toggle
        ' menu handler passes False.
        If fecharTelas Then CloseAllForms(SetTraySeparatorOne, New System.EventArgs)
      End If

      ' When the hide-window option is checked, each open child window follows the main window:
      ' shown on restore, hidden when going to the tray. Only enabled windows are changed.
      If mnuOcultarJanela.Checked Then

        For II As Integer = 0 To GetPagesList.Items.Count - 1
          If FormStateHelpers.IsFormOpen(GetPagesList.Items(II).Tag) Then
            ' Val turns the item text into a number, and CInt makes it an OpenForms index. Text
            ' that is not a number gives 0, which is the first open form.
            Dim frm As Form = Application.OpenForms(CInt(Val(GetPagesList.Items(II).Text)))
            If frm.Enabled Then frm.Visible = bln_Habilitado
            frm = Nothing
          End If
        Next

      End If

      AppSession.Session.JanelaMinimizada = Not AppSession.Session.JanelaMinimizada

      ' The balloon is shown only after switching into tray mode. The 1000 is its timeout in
      ' milliseconds.
      If AppSession.Session.JanelaMinimizada Then GetTrayIcon.ShowBalloonTip(1000, StringResources.GetCachedString(1276642015), StringResources.GetCachedString(1275823726), ToolTipIcon.Info)

    Catch ex As Exception
      NORRARA.Geral.ExibeErros(ex, String.Empty)
    End Try

  End Sub

  Public Sub ToggleSetting(sender As Object, e As EventArgs)

    ' Flips a stored flag: a stored 1 becomes 0, and any other value becomes 1, including an empty
    ' or non-numeric one because Val gives 0.
    Dim meuAcesso As Integer = If(Val(AppSession.Session.Logger.SubConfig(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1275820966), False)) = 1, 0, 1)

    AppSession.Session.Logger.SubConfig(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1275820966), CStr(meuAcesso), True, False)

    LoadViewSettings()

  End Sub

  Public Sub DeleteSelectedItem(sender As Object, e As EventArgs)

    If AppSession.Session.JanelaMinimizada Then
      NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275824001), MsgBoxStyle.Exclamation, String.Empty)
      Exit Sub
    End If

    ' Removal needs a selected item and a selected tree node whose text equals one cached string.
    ' In any other case the handler does nothing and shows no message.
    If GetItemsList.SelectedItem IsNot Nothing Then

      If GetNavigationTree.SelectedNode IsNot Nothing Then

        If GetNavigationTree.SelectedNode.Text = StringResources.GetCachedString(1276650271) Then

          If NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1275824087) & GetItemsList.SelectedItem.Text & StringResources.GetCachedString(1275823920), MsgBoxStyle.OkOnly, String.Empty) Then

            ' The favourite is removed by the item's Name, not its displayed Text, and the list is
            ' reloaded so the removed entry disappears.
            AppSession.Session.Logger.RemoveFavorite(GetItemsList.SelectedItem.Name)
            LoadListItems()

          End If
        End If
      End If
    End If
  End Sub

  Public Sub CloseWindow(sender As Object, e As EventArgs)
    Me.Close()
  End Sub

  Public Sub ResetSplitters(sender As Object, e As EventArgs)
    ' The main splitter is set to 70% of its height, for example 600 pixels gives 420. The left
    ' splitter is fixed at 250.
    MainSplitter.SplitterDistance = CInt(MainSplitter.Height * 0.7)
    GetLeftSplitter.SplitterDistance = 250
    LoadViewSettings()
  End Sub

  Private Sub SwitchToTileView(sender As Object, e As EventArgs)
    ' Does nothing if the list already uses this view. Otherwise the list is hidden while the new
    ' view is stored and the items are loaded again.
    If GetItemsList.View <> View.Tile Then
      CType(GetItemsList, Control).Visible = False
      ' CStr of a View value stores its number as text, for example 4 for Tile. The settings
      ' loader reads that number back.
      AppSession.Session.Logger.SubConfig(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1275820933), CStr(View.Tile), True, False)
      LoadViewSettings()
      LoadListItems()
    End If
  End Sub

  Public Sub SwitchToLargeIconView(sender As Object, e As EventArgs)
    If GetItemsList.View <> View.LargeIcon Then
      CType(GetItemsList, Control).Visible = False
      AppSession.Session.Logger.SubConfig(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1275820933), CStr(View.LargeIcon), True, False)
      LoadViewSettings()
      LoadListItems()
    End If
  End Sub

  Public Sub SwitchToListView(sender As Object, e As EventArgs)
    If GetItemsList.View <> View.List Then
      CType(GetItemsList, Control).Visible = False
      AppSession.Session.Logger.SubConfig(StringResources.GetCachedString(1276643931), StringResources.GetCachedString(1275820933), CStr(View.List), True, False)
      LoadViewSettings()
      LoadListItems()
    End If
  End Sub

  Public Sub OnRefreshRequested(sender As Object, e As EventArgs)
    RefreshAndFocus()
  End Sub

  Private Sub RefreshAndFocus()
    Try

      ' Traz form principal para frente
      NORRARA.Visual.Forms.DoEvents()
      GetNavigationTree.Focus()

      If Me.Visible And Me.Enabled Then Me.Activate()
      Me.Refresh()

      NORRARA.Visual.Forms.DoEvents()

    Catch
    End Try
  End Sub

  Public Sub ActivateSelectedWindow()
    Try

      If GetPagesList.Items.Count > 0 AndAlso GetPagesList.SelectedItem IsNot Nothing Then

        ' The selected item's text gives an OpenForms index, as in ToggleHostMode.
        Dim fu As Form = Application.OpenForms(CInt(Val(GetPagesList.SelectedItem.Text)))

        ' A window is brought forward if it is enabled or visible. RunSelectedItemAction below
        ' needs both.
        If fu.Enabled OrElse fu.Visible Then

          fu.Show()
          fu.BringToFront()

        End If

        fu = Nothing
      End If

    Catch ex As Exception
      ' Only errors other than IndexOutOfRangeException are shown to the user.
      If Not TypeOf ex Is IndexOutOfRangeException Then NORRARA.Geral.ExibeErros(ex, String.Empty)
    End Try

  End Sub

  Private Sub ShowAllWindows(sender As Object, e As EventArgs)
    Try

      ' The loop covers every page, but it runs only when some page is selected.
      If GetPagesList.Items.Count > 0 AndAlso GetPagesList.SelectedItem IsNot Nothing Then

        For II As Integer = 0 To GetPagesList.Items.Count - 1

          Dim fu As Form = System.Windows.Forms.Application.OpenForms(CInt(Val(GetPagesList.Items(II).Text)))

          If fu.Enabled Or fu.Visible Then
            fu.Show()
            fu.BringToFront()
          End If

          fu = Nothing

        Next

      End If

    Catch ex As Exception
      If Not TypeOf ex Is IndexOutOfRangeException Then NORRARA.Geral.ExibeErros(ex, String.Empty)
    End Try
  End Sub

  Public Sub OnRunSelectedItem(sender As Object, e As EventArgs)
    RunSelectedItemAction()
  End Sub

  Private Sub RunSelectedItemAction()
    Try

      If GetPagesList.Items.Count > 0 AndAlso GetPagesList.SelectedItem IsNot Nothing Then

        Dim fu As Form = Application.OpenForms(CInt(Val(GetPagesList.SelectedItem.Text)))

        If fu.Enabled And fu.Visible Then

          ' Opens the window named by the item's Tag, after trimming, and only when the Tag is not
          ' blank.
          If Trim(GetPagesList.SelectedItem.Tag) <> "" Then
            FormStateHelpers.OpenFormByName(Trim(GetPagesList.SelectedItem.Tag), False, True, True, Nothing, True, True)
          End If

        End If

        fu = Nothing
      End If

    Catch ex As Exception
      If Not TypeOf ex Is IndexOutOfRangeException Then NORRARA.Geral.ExibeErros(ex, String.Empty)
    End Try

  End Sub

  Private Sub TileOpenWindows(sender As Object, e As EventArgs)
    If GetPagesList.Items.Count > 0 Then

      Try

        ' Verifica dados
        If GetPagesList.Items.Count <= 0 OrElse GetPagesList.SelectedItem Is Nothing Then Exit Sub

        ' Contador de telas abertas
        Dim intAbertos As Integer = 0

        ' Seta tamanhos padrões
        Dim intColunas As Integer = 2

        ' The first pass counts the windows that will be placed, which sets the grid size. The
        ' second pass places them.
        For II As Integer = 0 To GetPagesList.Items.Count - 1

          Dim fu As Form = Application.OpenForms(CInt(Val(GetPagesList.Items(II).Text)))
          If fu.Enabled OrElse fu.Visible Then intAbertos += 1
          fu = Nothing

        Next

        ' Forms abertos
        If intAbertos <= 0 Then Exit Sub

        Dim intAlt As Integer
        ' Width is the screen width divided by the column count, or by the number of windows when
        ' there are fewer windows than columns.
        Dim intWid As Integer = CInt(NORRARA.Visual.Screen.Width / Math.Min(intAbertos, intColunas))
        Dim intLin As Integer

        ' Rows = windows \ 2, rounded up, minimum 1. E.g. 3 windows: 3\2 = 1, remainder 1, so 2
        ' rows, each half the screen high, and each window half the screen wide.
        intLin = If(intAbertos <= intColunas, 1, intAbertos \ intColunas)
        ' Example: 5 windows gives 5\2 = 2 with a remainder, so 3 rows. Each window is a third of
        ' the screen high and half of it wide.
        If intAbertos > intColunas AndAlso (intAbertos Mod intColunas) <> 0 Then intLin += 1

        intAlt = CInt(NORRARA.Visual.Screen.Height / intLin)

        Dim intLft As Integer = 0
        Dim intTop As Integer = 0

        For II As Integer = 0 To GetPagesList.Items.Count - 1

          ' Estancia formulario
          Dim fu As Form = Application.OpenForms(CInt(Val(GetPagesList.Items(II).Text)))

          If fu.Enabled OrElse fu.Visible Then

            Dim fbdCorreta = {System.Windows.Forms.FormBorderStyle.Sizable, System.Windows.Forms.FormBorderStyle.SizableToolWindow}
            ' Only windows with sizable borders are resized. The others are only moved to their
            ' grid cell.
            Dim blnRedimensiona As Boolean = fbdCorreta.Contains(fu.FormBorderStyle)

            ' Restaura janela
            If fu.WindowState = FormWindowState.Minimized OrElse (fu.WindowState = FormWindowState.Maximized AndAlso blnRedimensiona) Then fu.WindowState = FormWindowState.Normal

            If blnRedimensiona Then
              ' Seta tamanho e localização
              fu.Bounds = New Rectangle(intLft, intTop, intWid, intAlt)
            Else
              ' Seta localização
              fu.Location = New Point(intLft, intTop)
            End If

            ' Traz formulario para frente
            fu.BringToFront()

          End If

          ' Libera instancia de forms
          fu = Nothing

          ' The grid cell moves on for every list item, including windows that were skipped, so a
          ' skipped window leaves an empty cell. After every second item the next row starts at
          ' the left edge.
          If (II + 1) Mod intColunas = 0 Then
            intTop += intAlt
            intLft = 0
          Else
            ' Incrementa Left
            intLft += intWid
          End If

        Next II

      Catch ex As Exception
        ' Erros "out of range" são ignorados
        If Not TypeOf ex Is IndexOutOfRangeException Then NORRARA.Geral.ExibeErros(ex, String.Empty)
      End Try

      ' Runs after the tiling, even when the tiling stopped early or was ended by an error.
      RefreshAndSelectWindow(String.Empty, String.Empty, False)

    End If
  End Sub

#End Region

End Class
