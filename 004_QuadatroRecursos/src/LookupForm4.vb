''' <summary>
''' Lets the user pick a filter, choose result columns from a checklist, narrow by three numeric
''' codes, and run a query into the grid or into a print preview. Initialize fills FilterCombo and
''' selects its first entry, which raises FilterCombo_SelectedIndexChanged and fills ResultList. The
''' query and view buttons go through RunQuery, which stores the mode in m_Visualizar before
''' SearchGrid reads it to pick the output target. Double-clicking a grid row opens MovimentoForm,
''' and each code box looks up a matching name as its text changes.
''' </summary>
Public NotInheritable Class LookupForm4
  ''' <summary>
  ''' Chosen by SelectPrintMode in RunQuery and passed back to FinishPrintOutput once the preview
  ''' source is set up.
  ''' </summary>
  Private m_ModImpressao As NORRARA.Visual.ModosImpressao
  ''' <summary>
  ''' Set by RunQuery just before SearchGrid, which uses it to choose between the print preview and
  ''' the grid.
  ''' </summary>
  Private m_Visualizar As Boolean
  ''' <summary>
  ''' Created in Initialize; SearchGrid fills it in grid mode, so Initialize must run before any
  ''' query.
  ''' </summary>
  Private m_GridPesq As GridBinder
  ''' <summary>
  ''' RunQuery marks the query Finalizada only while this still equals EmProcesso.
  ''' </summary>
  Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

  Private Sub FilterCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterCombo.SelectedIndexChanged

    ' Cleared first so that changing the filter rebuilds the column list instead of adding to it.
    Me.ResultList.Items.Clear()
    FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.EmProcesso)

    ' Val reads only the leading number of the combo text, so "0 ..." gives 0 and "1 ..." gives 1;
    ' only filter 0 has a column set, and other filters leave the list empty.
    If Val(FilterCombo.Text) = 0 Then

      Me.ResultList.Items.Add(StringResources.GetCachedString(1276921932), StringResources.GetCachedString(1276921980), String.Empty)
      Me.ResultList.Items.Add(StringResources.GetCachedString(1276922303), StringResources.GetCachedString(1276922287), String.Empty)
      Me.ResultList.Items.Add(StringResources.GetCachedString(1276922270), StringResources.GetCachedString(1276684478), String.Empty)
      Me.ResultList.Items.Add(StringResources.GetCachedString(1275627446), StringResources.GetCachedString(1276629202), String.Empty)
      Me.ResultList.Items.Add(StringResources.GetCachedString(1275627416), StringResources.GetCachedString(1276499623), String.Empty)

    End If

    ' Every column starts checked, so by default the query asks for all five.
    Me.ResultList.CheckAll(True)

  End Sub

  Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click
    RunQuery(False)
  End Sub
  Private Sub ViewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewButton.Click
    RunQuery(True)
  End Sub

  ''' <summary>
  ''' vImprimir True takes the print path (choose mode, preview, finish output); False fills the
  ''' grid and updates the status style.
  ''' </summary>
  Private Sub RunQuery(ByVal vImprimir As Boolean)

    Me.m_Visualizar = vImprimir
    ' The form stays disabled while the query runs; both the cancel exit and the normal end turn
    ' it back on.
    Me.Enabled = False
    ' Only filter 0 runs a search; for other values the steps after this block still run.
    If Val(FilterCombo.Text) = 0 Then
      If vImprimir Then
        Me.m_ModImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)

        ' The user cancelled the print mode choice, so nothing is searched or printed.
        If Me.m_ModImpressao = NORRARA.Visual.ModosImpressao.NaoSelecionado Then
          Me.Enabled = True
          Exit Sub
        End If
      End If

      SearchGrid()

    End If
    Me.Enabled = True
    If (Not vImprimir And Me.vConsultaOk = NORRARA.Visual.SituacaoConsultas.EmProcesso) Then FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Finalizada) 'FINALIZADA

    If vImprimir Then ReportHelper.FinishPrintOutput(Me.m_ModImpressao, True, False, False, String.Empty, False)
    Me.BringToFront()
    NORRARA.Visual.Forms.Foco(Me, True, True)
  End Sub
#Region "Form Things"
  ''' <summary>
  ''' Records the menu state on load, then runs first-time setup once.
  ''' </summary>
  Private Sub LookupForm4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)

    My.Forms.MainForm.SalvarEstadoMenu(Me.Text, Me.Name, False)
    Me.Initialize(False)
  End Sub

  Private Sub LookupForm4_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    My.Forms.MainForm.SalvarEstadoMenu(Me.Text, Me.Name, False)
    ' Releases the form when it closes, after the same menu state call made on load.
    MyBase.Dispose()
  End Sub
#End Region

  Public Sub Initialize(Optional ByVal vForcarExecucao As Boolean = False)
    ' A Static local in an instance method keeps its value per form instance, so each new instance
    ' sets itself up once and later calls are skipped unless forced.
    Static vInicializado As Boolean

    If (vForcarExecucao OrElse Not vInicializado) Then
      Me.FilterCombo.Items.Clear()

      Me.FilterCombo.Items.Add(StringResources.GetCachedString(1276825726))
      ' Setting the index raises SelectedIndexChanged, which fills ResultList for filter 0.
      Me.FilterCombo.SelectedIndex = 0

      ' All three code boxes accept digits only and are linked to their search button and link
      ' label.
      Me.CodeTo.Configura(NORRARA.Visual.TiposDados.SomenteNumeros, Me.CodeToSearch, Me.CodeToLink, 0, False)
      Me.CodeFrom.Configura(NORRARA.Visual.TiposDados.SomenteNumeros, Me.CodeFromSearch, Me.CodeFromLink, 0, False)

      Me.ItemFrom.Configura(NORRARA.Visual.TiposDados.SomenteNumeros, Me.ItemFromSearch, Me.ItemFromLink, 0, False)

      Me.m_GridPesq = New GridBinder
      Me.m_GridPesq.Initialize(Me.ResultGrid, False)

      ' Hooked only inside this block, so a call without the force flag does not hook it again.
      FormStateHelpers.HookFormClosingSave(Me)

      vInicializado = True

    End If

  End Sub

#Region " Consultas ao BD "

  ''' <summary>
  ''' Any runtime error jumps to L0, which shows the exception instead of filling a target.
  ''' </summary>
  Private Sub SearchGrid()
    On Error GoTo L0
    Dim vCriterios,
    vColunas, vSql As String

    ' Each code box adds a fragment only when its trimmed text is non-empty; the raw text goes in
    ' with single quotes doubled, so O'B becomes O''B, and if only CodeTo holds 12 the result is
    ' one fragment.
    vCriterios = (If(Trim(Me.CodeTo.Text) <> String.Empty, (StringResources.GetCachedString(1275627519) & Replace(Me.CodeTo.Text, "'", "''") & StringResources.GetCachedString(1276645316)), String.Empty) & If(Trim(Me.CodeFrom.Text) <> String.Empty, (StringResources.GetCachedString(1275627296) & Replace(Me.CodeFrom.Text, "'", "''") & StringResources.GetCachedString(1276645316)), String.Empty) & If(Trim(Me.ItemFrom.Text) <> String.Empty, (StringResources.GetCachedString(1275627274) & Replace(Me.ItemFrom.Text, "'", "''") & StringResources.GetCachedString(1276645316)), String.Empty))

    'Montando os criterios.
    vCriterios = AppSession.GetDatabase().MontaCriteriosSql(vCriterios, True)
    ' The checked entries of ResultList become the column part of the statement.
    vColunas = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, True, String.Empty)

    ' The statement is a fixed prefix, the criteria, a fixed middle part and the chosen columns,
    ' in that order.
    vSql = StringResources.GetCachedString(1275627372) & vCriterios & StringResources.GetCachedString(1276644595) & vColunas

    If Me.m_Visualizar Then
      ' The preview gets the same statement and column array as the grid; the fourth entry is 40
      ' "@" characters followed by a cached string.
      My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275626611), vSql, New String() {StringResources.GetCachedString(1277035333), StringResources.GetCachedString(1277035333), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276680068), StringResources.GetCachedString(1276845376)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
    Else
      Me.m_GridPesq.Fill(StringResources.GetCachedString(1275626611), vSql, New String() {StringResources.GetCachedString(1277035333), StringResources.GetCachedString(1277035333), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276680068), StringResources.GetCachedString(1276845376)}, True, True, Nothing)
    End If
    ' Ends the normal path so it does not fall into the error handler.
    Exit Sub
L0:
    NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

  End Sub

  Private Sub ResultGrid_DblClick(ByVal vLinha As Integer, ByVal vColuna As Integer) Handles ResultGrid.DblClick
    ' Errors while opening the form or copying cells are skipped rather than shown.
    On Error Resume Next
    Dim vRetLookUp As Boolean

    ' A negative row opens MovimentoForm with nothing copied into it.
    If vLinha < 0 Then
      With My.Forms
        FormStateHelpers.ShowOrActivateForm(.MovimentoForm, False, False, True, True, StringResources.GetCachedString(1276645940), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
      End With

    Else

      Select Case Val(Me.FilterCombo.Text)
        Case 0
          With My.Forms
            vRetLookUp = FormStateHelpers.ShowOrActivateForm(.MovimentoForm, False, False, True, True, StringResources.GetCachedString(1276645940), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
          End With

          If vRetLookUp Then
            ' Copies columns 0, 1 and 2 of the grid's current Row, not of vLinha, into three
            ' fields of MovimentoForm.
            My.Forms.MovimentoForm.GetMovimentoCodigo.Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 0)
            My.Forms.MovimentoForm.GetContaCodigo.Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 1)
            My.Forms.MovimentoForm.GetDocumentoCodigo.Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 2)
          End If

        ' Other filter values only open the form.
        Case Else
          With My.Forms
            vRetLookUp = FormStateHelpers.ShowOrActivateForm(.MovimentoForm, False, False, True, True, StringResources.GetCachedString(1276645940), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
          End With

      End Select

    End If
    On Error GoTo 0

  End Sub


  ''' <summary>
  ''' Opens RecordEditorForm10 and copies CodeFrom into its CodeBox only when ShowOrActivateForm
  ''' returns True.
  ''' </summary>
  Public Sub OpenCodeFromLookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeFromLink.LinkClicked
    Dim vRetLookup As Boolean

    vRetLookup = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm10, False, False, True, True, StringResources.GetCachedString(1276646352), DialogMode.Normal, System.Windows.Forms.DialogResult.None)

    If vRetLookup Then
      My.Forms.RecordEditorForm10.CodeBox.Text = Me.CodeFrom.Text
    End If
  End Sub


  ''' <summary>
  ''' Same target form and same cached title key as the CodeFrom link, but copies ItemFrom.
  ''' </summary>
  Public Sub OpenItemFromLookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ItemFromLink.LinkClicked
    Dim vRetLookup As Boolean

    vRetLookup = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm10, False, False, True, True, StringResources.GetCachedString(1276646352), DialogMode.Normal, System.Windows.Forms.DialogResult.None)

    If vRetLookup Then
      My.Forms.RecordEditorForm10.CodeBox.Text = Me.ItemFrom.Text
    End If
  End Sub
  Private Sub CodeFromSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeFromSearch.Click
    ' The chosen value from the lookup dialog is written into CodeFrom; ItemFromSearch uses the
    ' same title key.
    FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646352), Me.CodeFrom, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
  End Sub

  Private Sub ItemFromSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemFromSearch.Click
    FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646352), Me.ItemFrom, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
  End Sub
  ''' <summary>
  ''' CodeTo links to ProductForm instead, and its text goes into that form's PhoneBox.
  ''' </summary>
  Public Sub OpenCodeToLookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeToLink.LinkClicked
    Dim vRetLookup As Boolean

    vRetLookup = FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None)

    If vRetLookup Then
      My.Forms.ProductForm.PhoneBox.Text = Me.CodeTo.Text
    End If
  End Sub

  Private Sub CodeToSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeToSearch.Click
    FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), Me.CodeTo, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
  End Sub
  ''' <summary>
  ''' Runs a database read on every text change, quotes doubled as in SearchGrid; CodeFrom and
  ''' ItemFrom read the same field key, CodeTo a different one.
  ''' </summary>
  Private Sub CodeTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeTo.TextChanged
    Me.CodeToName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(Me.CodeTo.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)
  End Sub
  Private Sub CodeFrom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeFrom.TextChanged
    Me.CodeFromName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685091), StringResources.GetCachedString(1276648071) & Replace(Me.CodeFrom.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)
  End Sub
  Private Sub ItemFrom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemFrom.TextChanged
    Me.ItemFromName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685091), StringResources.GetCachedString(1276648071) & Replace(Me.ItemFrom.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)
  End Sub
#End Region


End Class
