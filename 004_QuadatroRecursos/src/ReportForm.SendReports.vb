' Builds SQL for five report layouts of this form from its filter controls, then passes the SQL, a
' title and a list of column formats either to the print preview form or to `_reportRunner`,
' depending on `_previewMode`. Each report method builds a criteria string from the filter
' controls and normalises it with `MontaCriteriosSql`. It then repeats that criteria inside
' several SQL statements, usually joined by one shared separator fragment, and ends with a
' fragment followed by the checked field names. The link-click handlers open maintenance forms,
' and the description updaters read one column of a table by the entered code. Four of the report
' methods trap runtime errors and show them through `ExibeErros`; `SendSummaryReport` has no
' handler, so its errors reach the caller.
Imports NORRARA.Dados
Imports NORRARA.Geral

Partial Public NotInheritable Class ReportForm
  Inherits Form

#Region " Declarações "
#End Region

#Region " Auxiliares "
  ''' <summary>
  ''' Monta o SQL com os critérios e exibe o relatório filtrado.
  ''' </summary>
  Private Sub SendFilteredReport(ByVal am As Boolean)
    ' Any runtime error below jumps to `Erro`, so a failure while building the SQL or while
    ' showing the report is displayed to the user and the method returns without rethrowing.
    On Error GoTo Erro
    ' Declarações
    Dim criteria As String
    ' Criteria parts from code boxes are added only when `Val` of the box is non-zero, and `Val`
    ' keeps only the leading number. For example, "007" adds the fragment followed by 7, while an
    ' empty box or "abc" gives 0 and adds nothing. The two value boxes are skipped only when their
    ' text equals one fixed cached string. The search text has each single quote doubled so it
    ' stays inside its quoted SQL literal.
    Dim fields As String
    Dim sql As String
    Dim title As String
    Dim columns As String()
    ' Critérios
    criteria = _
     If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text), String.Empty) & _
     If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text), String.Empty) & _
     If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text), String.Empty) & _
     If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) & _
     If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) & _
      BuildPeriodCriteria() & _
      BuildItemList(True, StringResources.GetCachedString(1276718919)) & BuildTextFilter(StringResources.GetCachedString(1276718919)) & _
     If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276189890) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276189780)) & _
      BuildNameFilter()
    ' When `am` is True, one fixed fragment is appended before normalisation, so it reaches all
    ' three statements below. The same flag also extends the report title.
    If am Then criteria &= StringResources.GetCachedString(1276194816)
    ' Efetua montagem do SQL
    criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
    ' Campos selecionados
    fields = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)
    ' The field fragment always starts with a fixed prefix. The separator between the prefix and
    ' the names is added only when at least one item in `_fieldsCheckList` is checked, so with
    ' nothing checked the result is just the prefix.
    fields = StringResources.GetCachedString(1276182296) & If(fields = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & fields
    ' Each statement is a leading fragment, then the key string that `EnderecoService` builds for
    ' the `Titulo`/`Principal` combination, then a connector fragment, then the criteria. The key
    ' string is rebuilt for every statement rather than stored.
    sql = StringResources.GetCachedString(1276195276) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Titulo, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & criteria
    ' The same separator fragment divides consecutive statements in every report method that uses
    ' one, so all statements travel to the viewer as a single string.
    sql &= StringResources.GetCachedString(1276776033)
    ' The second statement repeats the same criteria and closes with its own trailing fragment, so
    ' both statements filter the same rows.
    sql &= StringResources.GetCachedString(1276198620) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Titulo, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & criteria & StringResources.GetCachedString(1276198705)
    sql &= StringResources.GetCachedString(1276776033)
    ' Only the last statement gets the field fragment after it, so the checked field names end up
    ' at the very end of the combined SQL text.
    sql &= StringResources.GetCachedString(1276198766) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Titulo, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & criteria & StringResources.GetCachedString(1276644595) & fields
    ' Exibe o resultado
    If _previewMode Then
      ' The title uses the same expression as the one passed to `Fill`, so preview and direct
      ' output carry the same heading, including the suffix added when `am` is True.
      title = StringResources.GetCachedString(1276197996) & If(am, StringResources.GetCachedString(1276198312), String.Empty)
      ' There are eight column format entries, and the first two are the same string. The last
      ' entry is 40 '@' characters followed by a fragment. The `Else` branch builds an identical
      ' array, so a change to one must be made to both.
      columns = {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), _
      StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345), New String("@"c, 40) & StringResources.GetCachedString(1276641638)}
      ' `ConfigureSource` receives the title, the combined SQL and the formats. Its sixth argument
      ' is False here and in the summary and count reports, but True in the list and simple
      ' reports. The other arguments are the same in every report method.
      My.Forms.PrintPreviewForm.ConfigureSource(title, sql, columns, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
    Else
      ' Without preview, the same title, SQL and column formats go straight to
      ' `_reportRunner.Fill` with True, True and Nothing.
      _reportRunner.Fill( _
       StringResources.GetCachedString(1276197996) & If(am, StringResources.GetCachedString(1276198312), String.Empty), sql, _
       New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829225), _
       StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345), New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, _
       True, True, Nothing)
    End If
    ' Leaves before the label so the normal path never runs the error display.
    Exit Sub

' The error block turns the current `Err` state into an exception and shows it with an empty
' second argument; the method then ends.
Erro:
    Dim ex As Exception = Err.GetException
    ExibeErros(ex, String.Empty)
  End Sub

  ''' <summary>
  ''' Abre tabela do banco
  ''' </summary>
  Public Sub PickFirstForm(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    ' The locals open the target form non-modally, keep this form visible, allow new and edited
    ' records, and use mode 0 with no preset dialog result. Every handler of this kind uses the
    ' same flags and differs only in the target form and its cached caption.
    Dim showModal As Boolean = False
    Dim hideCurrent As Boolean = False
    Dim allowNew As Boolean = True
    Dim allowEdit As Boolean = True
    Dim caption As String = StringResources.GetCachedString(1276646599)
    Dim mode As Integer = 0
    Dim result As DialogResult = DialogResult.None
    ' `ShowOrActivateForm` either shows `RecordMaintenanceForm4` or brings it forward. No code is
    ' copied into it afterwards, unlike the other two link handlers.
    Dim shown As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm4, showModal, hideCurrent, allowNew, allowEdit, caption, mode, result)
  End Sub

  ''' <summary>
  ''' Abre tabela da agência
  ''' </summary>
  Public Sub EditFirstValue(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    ' Same flags as `PickFirstForm`; only the target form and its caption differ.
    Dim showModal As Boolean = False
    Dim hideCurrent As Boolean = False
    Dim allowNew As Boolean = True
    Dim allowEdit As Boolean = True
    Dim caption As String = StringResources.GetCachedString(1276645988)
    Dim mode As Integer = 0
    Dim result As DialogResult = DialogResult.None
    ' `RecordEditForm19` is opened with the same non-modal settings. Whether it was shown decides
    ' if the code box is seeded on the next line.
    Dim shown As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm19, showModal, hideCurrent, allowNew, allowEdit, caption, mode, result)
    ' Seeds the opened form's code box with the `txtLinkedCode` text, the same box
    ' `UpdateFirstDescription` reads, so the editor starts on the code currently entered here.
    If shown Then My.Forms.RecordEditForm19.CodeTextBox.Text = txtLinkedCode.Text
  End Sub

  ''' <summary>
  ''' Abre tabela da conta
  ''' </summary>
  Public Sub EditSecondValue(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    ' Same flags again; the seeded value on the copy line comes from `txtCompanyCode`, the box
    ' `UpdateSecondDescription` reads.
    Dim showModal As Boolean = False
    Dim hideCurrent As Boolean = False
    Dim allowNew As Boolean = True
    Dim allowEdit As Boolean = True
    Dim caption As String = StringResources.GetCachedString(1276646232)
    Dim mode As Integer = 0
    Dim result As DialogResult = DialogResult.None
    ' `RecordEditorForm5` is opened non-modally, and its code box is seeded only if
    ' `ShowOrActivateForm` reports success.
    Dim shown As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, showModal, hideCurrent, allowNew, allowEdit, caption, mode, result)
    ' The txtCompanyCode text is copied into the opened form only when the form was shown or
    ' activated.
    If shown Then My.Forms.RecordEditorForm5.CodeTextBox.Text = txtCompanyCode.Text
  End Sub

  ''' <summary>
  ''' Preenche nome do banco
  ''' </summary>
  Private Sub UpdateSecondDescription(ByVal sender As Object, ByVal e As System.EventArgs)
    ' The lookup key is built with Val, so empty or non-numeric text in txtCompanyCode looks up key
    ' 0.
    DFTxtBanco.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & Val(txtCompanyCode.Text), False)
  End Sub

  ''' <summary>
  ''' Preenche nome da agência
  ''' </summary>
  Private Sub UpdateFirstDescription(ByVal sender As Object, ByVal e As System.EventArgs)
    ' The lookup key is built with Val, so empty or non-numeric text in txtLinkedCode looks up key 0.
    DFTxtAgencia.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(txtLinkedCode.Text), False)
  End Sub
#End Region

  ''' <summary>
  ''' Monta e exibe o relatório resumido
  ''' </summary>
  Private Sub SendSummaryReport()
    ' Here `am` holds the criteria text, not a flag. Compared with `SendFilteredReport`, the
    ' criteria add the `DFOptVinculo` part, a fixed fragment before the item list, and different
    ' delimiters around the search text. The `DFOptVinculo` part is added unless its text equals
    ' the fixed cached string, and it is written as 1 only when `Val` gives exactly 1: "1" writes
    ' 1, while "2" or "x" write 0.
    Dim am As String

    ' CRITÉRIOS
    am = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text), String.Empty) & _
         If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text), String.Empty) & _
         If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text), String.Empty) & _
         If(DFOptVinculo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276198303) & If(Val(DFOptVinculo.Text) = 1, 1, 0), String.Empty) & _
         If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) & _
         If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) & _
           BuildPeriodCriteria() & _
           StringResources.GetCachedString(1276198358) & BuildItemList(True, StringResources.GetCachedString(1276718919)) & BuildTextFilter(StringResources.GetCachedString(1276718919)) & _
         If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1277163131) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276885380)) & _
           BuildNameFilter()

    ' Formata e efetua a montagem dos critérios
    am = AppSession.GetDatabase().MontaCriteriosSql(am, True)

    ' EXECUÇÃO
    Dim fields, sql As String
    ' The checked field names are joined as in the other reports, but a different prefix fragment
    ' is used for this layout.
    fields = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)
    fields = StringResources.GetCachedString(1276198155) & If(fields <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & fields
    ' The three statements share the same normalised criteria and `EnderecoService` key string.
    ' They are appended directly, without the shared separator fragment used between statements in
    ' the other report methods.
    sql = _
     StringResources.GetCachedString(1276198260) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Titulo, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & am
    ' The middle statement is the only one of the three with a trailing fragment after the
    ' criteria.
    sql &= _
     StringResources.GetCachedString(1276197831) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Titulo, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & am & StringResources.GetCachedString(1276196966)
    sql &= _
     StringResources.GetCachedString(1276197359) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Titulo, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & am
    ' The field fragment follows the last statement only.
    sql &= StringResources.GetCachedString(1276644595) & fields
    ' There is no `On Error` in this method, so an exception from the database or the viewer
    ' propagates to the caller instead of being shown here.
    If _previewMode Then
      Dim title As String
      title = StringResources.GetCachedString(1276200494)
      Dim columns As String()
      ' There are twelve column format entries. The ninth and tenth join one fragment to padded
      ' unit text and padded quantity text from `ReportHelper`, and the last two entries are the
      ' same string. The `Else` branch repeats the same list.
      columns = {StringResources.GetCachedString(1276644140), _
            StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1277050649), _
            StringResources.GetCachedString(1276834912), New String("@"c, 20) & StringResources.GetCachedString(1276641638), _
            StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(True, True), _
            StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721)}
      ' The sixth `ConfigureSource` argument is False, as in the filtered and count reports.
      My.Forms.PrintPreviewForm.ConfigureSource(title, sql, columns, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
    Else
      ' Direct output uses the same title, SQL and twelve formats as the preview branch.
      _reportRunner.Fill( _
       StringResources.GetCachedString(1276200494), sql, New String() {StringResources.GetCachedString(1276644140), _
                                                             StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1277050649), _
                                                             StringResources.GetCachedString(1276834912), New String("@"c, 20) & StringResources.GetCachedString(1276641638), _
                                                             StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(True, True), _
                                                             StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721)}, _
       True, True, Nothing)
    End If
  End Sub

  ''' <summary>
  ''' Monta e exibe o relatório com totais
  ''' </summary>
  Private Sub SendCountReport()
    ' Errors go to `Erro`, which shows them and also releases the recordset.
    On Error GoTo Erro
    ' Declarações
    Dim am As String
    ' `an` holds the criteria and `am` the final SQL, the reverse of the variable roles in
    ' `SendSummaryReport`. These criteria are the only ones that also include
    ' `GetCheckedItemsText()`.
    Dim an As String
    Dim fields As String
    ' The `DFChkTotal` state is read once and then drives three things: the title suffix, which
    ' fragment the second statement uses, and whether an extra statement is added.
    Dim ba As Boolean
    ' The recordset is passed to the count query and read only when that call returns a positive
    ' value; it is set to Nothing on both exit paths.
    Dim bb As Recordset = Nothing
    ' Parâmetros
    ba = DFChkTotal.Checked
    ' Critérios
    an = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text), String.Empty) & _
         If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text), String.Empty) & _
         If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text), String.Empty) & _
         If(DFOptVinculo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276198303) & If(Val(DFOptVinculo.Text) = 1, 1, 0), String.Empty) & _
         If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) & _
         If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) & _
           BuildPeriodCriteria() & _
           StringResources.GetCachedString(1276198358) & BuildItemList(True, StringResources.GetCachedString(1276718919)) & BuildTextFilter(StringResources.GetCachedString(1276718919)) & GetCheckedItemsText() & _
         If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1277163131) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276885380)) & _
           BuildNameFilter()
    ' Normalisation happens once, and the same criteria text is then used for the count query and
    ' every report statement.
    an = AppSession.GetDatabase().MontaCriteriosSql(an, True)
    ' Stays 0 when the count query returns 0 or less, so the report statement then embeds 0.
    Dim recordCount As Integer
    fields = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)
    ' Uses yet another prefix fragment for the field list in this layout.
    fields = StringResources.GetCachedString(1276200475) & If(fields <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & fields
    ' Verifica o total de registros
    recordCount = 0
    ' A separate query with the same criteria runs first, and its `RecordCount` is later written
    ' into the report SQL as literal text. For example, 37 rows become "37" in the last statement.
    ' The number reflects the data at this moment, not when the report is rendered.
    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276200569) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Titulo, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & an, bb, String.Empty, False, String.Empty, False) > 0 Then _
     recordCount = bb.RecordCount
    ' Monta o SQL
    am = _
     StringResources.GetCachedString(1276200830) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Titulo, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & an & StringResources.GetCachedString(1276200238)
    ' Separator between the first and second statements.
    am &= StringResources.GetCachedString(1276776033)
    ' The second statement picks one of two fragments based on `ba` before the connector, then
    ' repeats the key string and criteria with its own trailing fragment.
    am &= _
     StringResources.GetCachedString(1276775841) & If(ba, StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276648305)) & StringResources.GetCachedString(1276199587) & _
     EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Titulo, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & an & StringResources.GetCachedString(1276199712)
    ' With `ba` set there are four statements, otherwise three, and each pair is joined by the
    ' separator.
    If ba Then
      am &= StringResources.GetCachedString(1276776033)
      ' The extra statement has no trailing fragment after the criteria.
      am &= StringResources.GetCachedString(1276199081) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Titulo, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & an
    End If
    am &= StringResources.GetCachedString(1276776033)
    ' The final statement carries the record count from the earlier query between two fragments,
    ' then the key string and criteria.
    am &= _
     StringResources.GetCachedString(1276199266) & CStr(recordCount) & StringResources.GetCachedString(1276202667) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276189615), EnderecoService.TipoEntidade.Titulo, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & an
    ' The field fragment goes after the final statement.
    am &= StringResources.GetCachedString(1276644595) & fields
    If _previewMode Then
      Dim title As String
      ' The title gets a suffix only when `DFChkTotal` is checked, matching the title passed to
      ' `Fill`.
      title = _
       StringResources.GetCachedString(1276202997) & If(ba, StringResources.GetCachedString(1276202814), String.Empty)
      Dim columns As String()
      ' There are nine column format entries: three identical ones, a 40 '@' entry, and three
      ' entries built with `ReportHelper` padded unit text, padded quantity text and delimiter
      ' text. The `Else` branch repeats the same nine.
      columns = {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
            StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
            StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), _
            StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}
      ' The SQL passed is `am`, the assembled statements, not the criteria in `an`.
      My.Forms.PrintPreviewForm.ConfigureSource(title, am, columns, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
    Else
      ' Direct output uses the same title expression, SQL and nine formats as the preview branch.
      _reportRunner.Fill( _
       StringResources.GetCachedString(1276202997) & If(ba, StringResources.GetCachedString(1276202814), String.Empty), am, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                                                             StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                                                             StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), _
                                                             StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}, _
       True, True, Nothing)
    End If
    ' Drops the recordset reference before the normal exit; the error path does the same below.
    bb = Nothing
    Exit Sub

Erro:
    Dim ex As Exception = Err.GetException
    ExibeErros(ex, String.Empty)
    ' Clears the recordset on the error path too, so neither exit keeps it referenced.
    bb = Nothing
  End Sub


  ''' <summary>
  ''' Monta e exibe o relatório em lista
  ''' </summary>
  Private Sub SendListReport()
    On Error GoTo Erro
    ' Declarações
    Dim fields As String
    ' The criteria match `SendSummaryReport` except that `BuildNameFilter` is not added, so the
    ' name filter does not affect this layout.
    Dim am As String
    Dim sql As String
    ' Critérios
    am = _
     If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text), String.Empty) & _
     If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text), String.Empty) & _
     If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text), String.Empty) & _
     If(DFOptVinculo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276198303) & If(Val(DFOptVinculo.Text) = 1, 1, 0), String.Empty) & _
     If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) & _
     If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) & _
       BuildPeriodCriteria() & _
       StringResources.GetCachedString(1276198358) & BuildItemList(True, StringResources.GetCachedString(1276718919)) & BuildTextFilter(StringResources.GetCachedString(1276718919)) & _
     If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1277163131) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276885380))
    ' The normalised criteria are placed directly between fixed fragments in each statement,
    ' without the `EnderecoService` key string the other layouts use.
    am = AppSession.GetDatabase().MontaCriteriosSql(am, True)
    ' Campos selecionados
    fields = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)
    ' The field prefix fragment is the same one `SendSimpleReport` uses.
    fields = StringResources.GetCachedString(1276202762) & If(fields <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & fields
    ' Monta o SQL
    sql = _
     StringResources.GetCachedString(1276202837) & am & StringResources.GetCachedString(1276202331)
    ' Five statements are joined by the separator. The second and fourth share the same trailing
    ' fragment, and the last one has none before the field list.
    sql &= StringResources.GetCachedString(1276776033)
    sql &= _
     StringResources.GetCachedString(1276201493) & am & StringResources.GetCachedString(1276201821)
    sql &= StringResources.GetCachedString(1276776033)
    sql &= _
     StringResources.GetCachedString(1276201109) & am & StringResources.GetCachedString(1276201293)
    sql &= StringResources.GetCachedString(1276776033)
    sql &= _
     StringResources.GetCachedString(1276204737) & am & StringResources.GetCachedString(1276201821)
    sql &= StringResources.GetCachedString(1276776033)
    sql &= _
     StringResources.GetCachedString(1276204073) & am
    ' The field fragment follows the fifth statement.
    sql &= StringResources.GetCachedString(1276644595) & fields
    If _previewMode Then
      Dim title As String
      title = StringResources.GetCachedString(1276203660)
      Dim columns As String()
      ' There are fourteen column format entries: five identical ones, then mixed formats
      ' including a 40 '@' entry, padded unit text and two identical delimiter entries. The `Else`
      ' branch repeats the same list.
      columns = {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
             StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
             StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276192797), _
        StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
        StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), _
        StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), _
        StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993)}
      ' The sixth argument is True here and in `SendSimpleReport`, unlike the other three layouts.
      My.Forms.PrintPreviewForm.ConfigureSource(title, sql, columns, String.Empty, -1, True, False, True, 0, -1, Nothing, String.Empty, String.Empty)
    Else
      ' Direct output uses the same title, SQL and fourteen formats as the preview.
      _reportRunner.Fill( _
       StringResources.GetCachedString(1276203660), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                                                              StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                                                              StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276192797), _
                                         StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                                         StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), _
                                         StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), _
                                         StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993)}, _
       True, True, Nothing)
    End If
    ' Leaves before the error block on success.
    Exit Sub

' Shows the error and ends the method; no output is produced.
Erro:
    Dim ex As Exception = Err.GetException
    ExibeErros(ex, String.Empty)
  End Sub

  ''' <summary>
  ''' Monta e exibe o relatório simplificado
  ''' </summary>
  Private Sub SendSimpleReport()
    ' Errors are shown through `ExibeErros` instead of propagating.
    On Error GoTo Erro
    ' Declarações
    Dim fields As String
    ' The criteria are built exactly as in `SendListReport`, including the doubled quotes in the
    ' search text and no name filter.
    Dim am As String
    Dim sql As String
    ' Critérios
    am = _
     If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text), String.Empty) & _
     If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text), String.Empty) & _
     If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text), String.Empty) & _
     If(DFOptVinculo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276198303) & If(Val(DFOptVinculo.Text) = 1, 1, 0), String.Empty) & _
     If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) & _
     If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) & _
       BuildPeriodCriteria() & _
       StringResources.GetCachedString(1276198358) & BuildItemList(True, StringResources.GetCachedString(1276718919)) & BuildTextFilter(StringResources.GetCachedString(1276718919)) & _
     If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1277163131) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276885380))
    ' Normalised once and then reused in all three statements.
    am = AppSession.GetDatabase().MontaCriteriosSql(am, True)
    ' Campos selecionados
    fields = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)
    ' Same field prefix as the list report.
    fields = StringResources.GetCachedString(1276202762) & If(fields <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & fields
    ' Monta o SQL
    sql = StringResources.GetCachedString(1276203734) & am & StringResources.GetCachedString(1276203880)
    sql &= StringResources.GetCachedString(1276776033)
    sql &= StringResources.GetCachedString(1276203208) & am & StringResources.GetCachedString(1276201821)
    sql &= StringResources.GetCachedString(1276776033)
    sql &= StringResources.GetCachedString(1276206752) & am & StringResources.GetCachedString(1276201293)
    ' The field fragment follows the third statement.
    sql &= StringResources.GetCachedString(1276644595) & fields
    If _previewMode Then
      Dim title As String
      ' Uses the same cached title as `SendListReport`.
      title = StringResources.GetCachedString(1276203660)
      Dim columns As String()
      ' These nine column format entries are the first nine of the list report's fourteen.
      columns = {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
            StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
            StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276192797), _
        StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
        StringResources.GetCachedString(1276844944)}
      ' The sixth argument is True, as in the list report.
      My.Forms.PrintPreviewForm.ConfigureSource(title, sql, columns, String.Empty, -1, True, False, True, 0, -1, Nothing, String.Empty, String.Empty)
    Else
      ' Direct output uses the same title, SQL and nine formats as the preview.
      _reportRunner.Fill( _
       StringResources.GetCachedString(1276203660), sql, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                                                              StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                                                              StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276192797), _
                                         StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                                         StringResources.GetCachedString(1276844944)}, _
       True, True, Nothing)
    End If
    ' Leaves before the error block on success.
    Exit Sub

' Shows the error and ends the method; nothing is displayed.
Erro:
    Dim ex As Exception = Err.GetException
    ExibeErros(ex, String.Empty)
  End Sub

End Class
