' Searches records by code, owner code, category, situation, car-model text and a date range, then
' shows the result in a grid or sends it to print preview. ReportTypeCombo picks one of two report
' types, and each type has its own set of fields in ResultList and its own query routine.
' ConsultarClick records which output was asked for in mbViaConsulta before calling a query
' routine, and that routine reads the flag to choose preview or grid. Initialize must run before
' any search, because it creates the grid binder that the grid path fills. Double-clicking a grid
' row opens ConfigForm on that row's key.
Imports NORRARA

Imports NORRARA.Visual

Public NotInheritable Class SearchForm2
  ''' <summary>
  ''' Print mode chosen in ConsultarClick for the preview path; the same value is later passed to
  ''' FinishPrintOutput.
  ''' </summary>
  Private CBTIpoM As ModosImpressao
  ''' <summary>
  ''' True for the preview path and False for the grid path; set on each search before either query
  ''' routine runs.
  ''' </summary>
  Private mbViaConsulta As Boolean
  ''' <summary>
  ''' Created in Initialize, so a grid search before Initialize would have no binder to fill.
  ''' </summary>
  Private mvVisMan As GridBinder
  Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
  ''' <summary>
  ''' Stops Initialize from resetting the controls again unless a forced reset is asked for.
  ''' </summary>
  Private mbJaInicializado As Boolean

  ''' <summary>
  ''' Runs the grid path (not preview) from outside the form, the same as pressing SearchButton.
  ''' </summary>
  Public Sub Search()
    BtnClick(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Returns an empty fragment when the first "all" entry is selected, so no filter is added.
  ''' Otherwise Val reads the leading number of the selected text: 2 and 1 each get their own
  ''' fragment, and any other text, including text with no leading digits (Val gives 0), gets the
  ''' third.
  ''' </summary>
  Private Function MontaSQLTipoVisita() As String
    MontaSQLTipoVisita = String.Empty
    If Me.SituationCombo.Text <> StringResources.Lookup(1276644933) Then
      Select Case Val(SituationCombo.Text)
        Case 2
          MontaSQLTipoVisita = StringResources.Lookup(1275776301)
        Case 1
          MontaSQLTipoVisita = StringResources.Lookup(1275775737)
        Case Else
          MontaSQLTipoVisita = StringResources.Lookup(1275775488)
      End Select
    End If
  End Function

  ''' <summary>
  ''' Same scheme as MontaSQLTipoVisita: the first entry adds nothing, a leading 1 picks one
  ''' fragment and anything else picks the other.
  ''' </summary>
  Private Function MontaSQLEscola() As String
    MontaSQLEscola = String.Empty
    If Me.CategoryCombo.Text <> StringResources.Lookup(1276644933) Then
      If (Val(CategoryCombo.Text) = 1) Then
        MontaSQLEscola = StringResources.Lookup(1275775599)
      Else
        MontaSQLEscola = StringResources.Lookup(1275775985)
      End If
    End If
  End Function

  ''' <summary>
  ''' Rebuilds the selectable result fields for the chosen report type and resets the status style
  ''' to "started", so an earlier validated result no longer looks current. Type 0 adds five fields
  ''' and type 1 adds six, with several fields shared. Every field is checked by default.
  ''' </summary>
  Private Sub ReportTypeCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportTypeCombo.SelectedIndexChanged
    Me.ResultList.Items.Clear()
    FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.ConsultaIniciada)
    Select Case Val(Me.ReportTypeCombo.Text)
      Case 0
        Me.ResultList.Items.Add(StringResources.Lookup(1276936103), StringResources.Lookup(1275775753), String.Empty)
        Me.ResultList.Items.Add(StringResources.Lookup(1276936170), StringResources.Lookup(1275729158), String.Empty)
        Me.ResultList.Items.Add(StringResources.Lookup(1276935799), StringResources.Lookup(1275775854), String.Empty)
        Me.ResultList.Items.Add(StringResources.Lookup(1276935704), StringResources.Lookup(1276829666), String.Empty)
        Me.ResultList.Items.Add(StringResources.Lookup(1275775818), StringResources.Lookup(1275775141), String.Empty)
      Case 1
        Me.ResultList.Items.Add(StringResources.Lookup(1275775108), StringResources.Lookup(1276237690), String.Empty)
        Me.ResultList.Items.Add(StringResources.Lookup(1275775818), StringResources.Lookup(1275775141), String.Empty)
        Me.ResultList.Items.Add(StringResources.Lookup(1275775211), StringResources.Lookup(1276259167), String.Empty)
        Me.ResultList.Items.Add(StringResources.Lookup(1276936103), StringResources.Lookup(1275775753), String.Empty)
        Me.ResultList.Items.Add(StringResources.Lookup(1276936170), StringResources.Lookup(1275729158), String.Empty)
        Me.ResultList.Items.Add(StringResources.Lookup(1276935799), StringResources.Lookup(1275775854), String.Empty)
    End Select
    Me.ResultList.CheckAll(True)
  End Sub

  Private Sub BtnClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles SearchButton.Click
    Me.ConsultarClick(False)
  End Sub

  Private Sub BTAbrirClicl(ByVal Sender As Object, ByVal e As System.EventArgs) Handles PreviewButton.Click
    ConsultarClick(True)
  End Sub

  ''' <summary>
  ''' Disables the form while the query runs. On the preview path the user picks a print mode first.
  ''' Cancelling re-enables the form and returns early, so neither the query nor FinishPrintOutput
  ''' runs. A report type other than 0 or 1 runs no query, but the form is still re-enabled.
  ''' </summary>
  Private Sub ConsultarClick(ByVal AbrirAppoioMan As Boolean)
    mbViaConsulta = AbrirAppoioMan
    Me.Enabled = False
    Select Case Val(ReportTypeCombo.Text)
      Case 0
        If AbrirAppoioMan Then
          CBTIpoM = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
          If CBTIpoM = ModosImpressao.Concelado Then
            Me.Enabled = True
            Exit Sub
          End If
        End If
        ConsultarVisitasLeitura()
      Case 1
        If AbrirAppoioMan Then
          CBTIpoM = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
          If CBTIpoM = ModosImpressao.Concelado Then
            Me.Enabled = True
            Exit Sub
          End If
        End If
        ConsultarVisitasManutencao()
    End Select
    Me.Enabled = True
    ' Shows the validated style only on the grid path, and only if vConsultaOk is still
    ' ConsultaIniciada. Both conditions are evaluated because And does not short-circuit.
    If AbrirAppoioMan = False And Me.vConsultaOk = SituacaoConsultas.ConsultaIniciada Then FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.ConsultaValidada)
    If AbrirAppoioMan Then ReportHelper.FinishPrintOutput(CBTIpoM, True, False, False, String.Empty, False)
    Me.BringToFront()
    NORRARA.Visual.Forms.Foco(Me, True, True)
  End Sub

  Private Sub CodeLookupButton_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles CodeLookupButton.Click
    FormStateHelpers.ShowLookupDialog(StringResources.Lookup(1276646232), Me.CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
  End Sub

  Private Sub Form_Load(ByVal ModalFormOpen As Object, ByVal EventArgs As System.EventArgs) Handles Me.Load
    Me.Icon = ResourceLoader.LoadIcon(StringResources.Lookup(1276825701), 0)
    AppHost.AppSession.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
    Initialize()
  End Sub

  Private Sub Form_Closed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    AppHost.AppSession.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
    MyBase.Dispose()
  End Sub

  ''' <summary>
  ''' Sets defaults once, or again whenever ForceInicialiczation is True. A forced run also replaces
  ''' the grid binder.
  ''' </summary>
  Public Sub Initialize(Optional ByVal ForceInicialiczation As Boolean = False)
    If (ForceInicialiczation = True) OrElse (Me.mbJaInicializado = False) Then
      ' The default window is the 365 days before today, ending today.
      Me.StartDatePicker.Value = DateAdd(DateInterval.Day, -(365), Today)
      Me.EndDatePicker.Value = Today
      Me.ReportTypeCombo.Items.Clear()
      Me.ReportTypeCombo.Items.Add(StringResources.Lookup(1276825726))
      Me.ReportTypeCombo.Items.Add(StringResources.Lookup(1275775185))
      ' Items.Clear leaves no selection, so setting index 0 raises SelectedIndexChanged, which
      ' fills ResultList with the type-0 fields.
      Me.ReportTypeCombo.SelectedIndex = 0
      Me.SituationCombo.Items.Clear()
      Me.SituationCombo.Items.Add(StringResources.Lookup(1276644933))
      Me.SituationCombo.Items.Add(StringResources.Lookup(1275775035))
      Me.SituationCombo.Items.Add(StringResources.Lookup(1275774995))
      Me.SituationCombo.Items.Add(StringResources.Lookup(1275775086))
      Me.SituationCombo.SelectedIndex = 0
      Me.CategoryCombo.Items.Clear()
      Me.CategoryCombo.Items.Add(StringResources.Lookup(1276644933))
      Me.CategoryCombo.Items.Add(StringResources.Lookup(1276256797))
      Me.CategoryCombo.Items.Add(StringResources.Lookup(1276262286))
      Me.CategoryCombo.SelectedIndex = 0
      ' Ties each box to its lookup button and link label; the code box takes numbers and the
      ' owner box takes characters.
      Me.CodeBox.Configura(TiposDados.Numerico, Me.CodeLookupButton, Me.CodeLink, 0, False)
      Me.OwnerCodeBox.Configura(TiposDados.Caracter, Me.CarLookupButton, Me.OwnerLink, 0, False)
      Me.mvVisMan = New GridBinder()
      Me.mvVisMan.Initialize(Me.ResultGrid, False)
      FormStateHelpers.HookFormClosingSave(Me)
      Me.mbJaInicializado = True
    End If
  End Sub

  ''' <summary>
  ''' Builds the criteria from each filter that has input and joins the fragments in a fixed order.
  ''' The date range is always added. The criteria then go through MontaCriteriosSql, and the query
  ''' is the type-specific prefix, the criteria, a separator and the checked field names. Any error
  ''' jumps to ErrorHandler, which shows it and returns, so ConsultarClick still re-enables the
  ''' form.
  ''' </summary>
  Private Sub ConsultarVisitasLeitura()
    On Error GoTo ErrorHandler
    Dim vvSQL As String
    ' Val means the code filter is left out for empty or non-numeric text: "12x" gives 12, while
    ' "abc" gives 0 and adds no fragment. Single quotes in the owner and model text are doubled so
    ' the value stays inside its quoted literal, e.g. O'Neil becomes O''Neil.
    vvSQL = If((Val(Me.CodeBox.Text) <> 0), StringResources.Lookup(1275775057) + CStr(Val(Me.CodeBox.Text)), String.Empty) + _
    If((Me.OwnerCodeBox.Text <> String.Empty), StringResources.Lookup(1275775414) + Replace(Me.OwnerCodeBox.Text, "'", "''") + StringResources.Lookup(1276957167), String.Empty) + _
    MontaSQLEscola() + MontaSQLTipoVisita() + _
    If((Me.CarModelBox.Text <> String.Empty), StringResources.Lookup(1275775243) + AppSession.GetDatabase().CarLike + Replace(Me.CarModelBox.Text, "'", "''") + AppSession.GetDatabase().CarLike + StringResources.Lookup(1276645316), String.Empty) + _
    StringResources.Lookup(1275775337) + AppSession.GetDatabase().CDataDB(Me.StartDatePicker.Value, True) + StringResources.Lookup(1275775310) + AppSession.GetDatabase().CDataDB(Me.EndDatePicker.Value, True)
    vvSQL = AppSession.GetDatabase().MontaCriteriosSql(vvSQL, True)
    Dim vvListaCampos, vvSQLC As String
    vvListaCampos = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, True, String.Empty)
    vvSQLC = StringResources.Lookup(1275778735) + vvSQL + StringResources.Lookup(1276644595) + vvListaCampos
    ' The preview and grid calls receive the same title, query and nine-entry column array, so
    ' both outputs share one layout. Change the two arrays together.
    If mbViaConsulta Then
      AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.Lookup(1275779026), vvSQLC, New String() _
      {StringResources.Lookup(1276858993), StringResources.Lookup(1276858993), StringResources.Lookup(1276829242), StringResources.Lookup(1276829242), StringResources.Lookup(1276858993), _
       New String("@"c, 40) + StringResources.Lookup(1276641638), StringResources.Lookup(1276844944), StringResources.Lookup(1276844944), StringResources.Lookup(1276844944)}, _
       String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
    Else
      Me.mvVisMan.Fill(StringResources.Lookup(1275779026), vvSQLC, New String() _
      {StringResources.Lookup(1276858993), StringResources.Lookup(1276858993), StringResources.Lookup(1276829242), StringResources.Lookup(1276829242), StringResources.Lookup(1276858993), _
       New String("@"c, 40) + StringResources.Lookup(1276641638), StringResources.Lookup(1276844944), StringResources.Lookup(1276844944), StringResources.Lookup(1276844944)}, True, True, Nothing)
    End If
    Exit Sub
ErrorHandler:
    Geral.ExibeErros(Err.GetException(), String.Empty)
  End Sub

  ''' <summary>
  ''' Same flow as ConsultarVisitasLeitura. Only the query prefix, the title and the column array
  ''' differ, and its criteria code is a line-for-line copy, so filter changes must be made in both
  ''' routines.
  ''' </summary>
  Private Sub ConsultarVisitasManutencao()
    On Error GoTo ErrorHandler
    Dim vvSQL As String
    vvSQL = If((Val(Me.CodeBox.Text) <> 0), StringResources.Lookup(1275775057) + CStr(Val(Me.CodeBox.Text)), String.Empty) + _
    If((Me.OwnerCodeBox.Text <> String.Empty), StringResources.Lookup(1275775414) + Replace(Me.OwnerCodeBox.Text, "'", "''") + StringResources.Lookup(1276957167), String.Empty) + _
    MontaSQLEscola() + MontaSQLTipoVisita() + _
    If((Me.CarModelBox.Text <> String.Empty), StringResources.Lookup(1275775243) + AppSession.GetDatabase().CarLike + Replace(Me.CarModelBox.Text, "'", "''") + AppSession.GetDatabase().CarLike + StringResources.Lookup(1276645316), String.Empty) + _
    StringResources.Lookup(1275775337) + AppSession.GetDatabase().CDataDB(Me.StartDatePicker.Value, True) + StringResources.Lookup(1275775310) + AppSession.GetDatabase().CDataDB(Me.EndDatePicker.Value, True)
    vvSQL = AppSession.GetDatabase().MontaCriteriosSql(vvSQL, True)
    Dim vvListaCampos, vvSQLC As String
    vvListaCampos = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, True, String.Empty)
    vvSQLC = StringResources.Lookup(1275778819) + vvSQL + StringResources.Lookup(1276644595) + vvListaCampos
    If mbViaConsulta Then
      ' Two of these columns append BuildPaddedUnitText to the same base entry. The preview array
      ' and the grid array must stay identical.
      AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.Lookup(1275778474), vvSQLC, New String() _
      {StringResources.Lookup(1276834912), New String("@"c, 40) + StringResources.Lookup(1276641638), StringResources.Lookup(1276844944), _
       StringResources.Lookup(1276830526) + ReportHelper.BuildPaddedUnitText(True, True), StringResources.Lookup(1276830526) + ReportHelper.BuildPaddedUnitText(True, True), _
       StringResources.Lookup(1276858993), StringResources.Lookup(1276858993), StringResources.Lookup(1276829242), StringResources.Lookup(1276829242)}, _
       String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
    Else
      Me.mvVisMan.Fill(StringResources.Lookup(1275778474), vvSQLC, New String() _
      {StringResources.Lookup(1276834912), New String("@"c, 40) + StringResources.Lookup(1276641638), StringResources.Lookup(1276844944), _
       StringResources.Lookup(1276830526) + ReportHelper.BuildPaddedUnitText(True, True), StringResources.Lookup(1276830526) + ReportHelper.BuildPaddedUnitText(True, True), _
       StringResources.Lookup(1276858993), StringResources.Lookup(1276858993), StringResources.Lookup(1276829242), StringResources.Lookup(1276829242)}, True, True, Nothing)
    End If
    Exit Sub
ErrorHandler:
    Geral.ExibeErros(Err.GetException(), String.Empty)
  End Sub

#Region "Visita Leitura"

  Public Sub OnCodeLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeLink.LinkClicked
    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.Lookup(1276646232), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
      AppHost.AppSession.RecordEditorForm5.CodeBox.Text = Me.CodeBox.Text
    End If
  End Sub

  ''' <summary>
  ''' Blocks typing the same character that is appended after the model text in the query, so typed
  ''' text cannot contain it.
  ''' </summary>
  Private Sub Key_Press(ByVal from As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CarModelBox.KeyPress
    If e.KeyChar = StringResources.Lookup(1276645316) Then
      e.Handled = True
    End If
  End Sub

  ''' <summary>
  ''' Looks up a description for the owner code on every keystroke, doubling single quotes the same
  ''' way as the search query does.
  ''' </summary>
  Private Sub OwnerCodeBox_TextChanged(ByVal Sender As Object, ByVal Paramss As System.EventArgs) Handles OwnerCodeBox.TextChanged
    Me.CarDescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276650351), StringResources.Lookup(1276685106), StringResources.Lookup(1276648071) + Replace(Me.OwnerCodeBox.Text, "'", "''") + StringResources.Lookup(1276645316), False)
  End Sub

  ''' <summary>
  ''' Val makes non-numeric text look up code 0.
  ''' </summary>
  Private Sub CodeBox_TextChanged(ByVal from As Object, ByVal pParams As System.EventArgs) Handles CodeBox.TextChanged
    Me.CodeDescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276645214), StringResources.Lookup(1276671940), StringResources.Lookup(1276644309) + CStr(Val(CodeBox.Text)), False)
  End Sub

#End Region

  ''' <summary>
  ''' Errors while opening the form or reading cells are ignored. A negative row, such as a header
  ''' click, only opens ConfigForm. Type 0 takes the key from column 0 and type 1 from column 5,
  ''' both read from the grid's current row. For type 1, LoadRecord runs only if reading the cell
  ''' raised no error.
  ''' </summary>
  Private Sub ResultGrid_DblClick(ByVal Row As Integer, ByVal Col As Integer) Handles ResultGrid.DblClick
    On Error Resume Next
    If Row < 0 Then
      FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ConfigForm, False, False, True, True, StringResources.Lookup(1276646021), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
    Else
      Select Case Val(Me.ReportTypeCombo.Text)
        Case 0
          If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ConfigForm, False, False, True, True, StringResources.Lookup(1276646021), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.ConfigForm.NotesTimedTextBox.Text = Me.ResultGrid.TextMatrix(ResultGrid.Row, 0)
            AppHost.AppSession.ConfigForm.LoadRecord()
          End If
        Case 1
          If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ConfigForm, False, False, True, True, StringResources.Lookup(1276646021), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            Err.Clear()
            AppHost.AppSession.ConfigForm.NotesTimedTextBox.Text = Me.ResultGrid.TextMatrix(ResultGrid.Row, 5)
            If Err.Number = 0 Then AppHost.AppSession.ConfigForm.LoadRecord()
          End If
        Case Else
          FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ConfigForm, False, False, True, True, StringResources.Lookup(1276646021), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
      End Select
    End If
    On Error GoTo 0
  End Sub

  ''' <summary>
  ''' The owner code is copied into ProductForm only when ShowOrActivateForm reports success.
  ''' </summary>
  Public Sub OnOwnerLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles OwnerLink.LinkClicked
    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.Lookup(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
      AppHost.AppSession.ProductForm.PhoneBox.Text = Me.OwnerCodeBox.Text
    End If
  End Sub

  Private Sub CarLookupButton_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles CarLookupButton.Click
    FormStateHelpers.ShowLookupDialog(StringResources.Lookup(1276646325), Me.OwnerCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
  End Sub

End Class
