Public NotInheritable Class ConsultaForm4
  Private vImprimir As Boolean
  Private vGrade As GridBinder
  Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
  Private ValorImp As NORRARA.Visual.ModosImpressao

  Private Sub ResultGrid_DblClick(ByVal Row As Integer, ByVal Col As Integer) Handles ResultGrid.DblClick
    On Error Resume Next
    If Row < 0 Then
      FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.EntryForm, False, False, True, True, StringResources.GetCachedString(1276647086), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
    Else
      ' Val returns 0 for text that does not start with a number, so such group text takes the
      ' Case 0 branch.
      Select Case Val(GroupCombo.Text)
        Case 0
          If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.EntryForm, False, False, True, True, StringResources.GetCachedString(1276647086), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            ' This copies columns 0 and 1 of the grid's current row. Under On Error Resume Next, a
            ' failed copy is skipped silently.
            AppHost.AppSession.EntryForm.seriesBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
            AppHost.AppSession.EntryForm.accountCodeBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 1)
          End If
        Case Else
          FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.EntryForm, False, False, True, True, StringResources.GetCachedString(1276647086), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
      End Select
    End If
    On Error GoTo 0
  End Sub

  Private Sub Code2Search_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Code2Search.Click
    FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643678), Code2Box, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
  End Sub

  Private Sub Code1Search_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Code1Search.Click
    FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Code1Box, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
  End Sub

  Private Sub GroupCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupCombo.SelectedIndexChanged
    ' Only group 0 has column choices, and any other group leaves the list empty. All added items
    ' start checked.
    ItemsList.Items.Clear()
    FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Reconsultar)
    If Val(GroupCombo.Text) = 0 Then
      ItemsList.Items.Add(StringResources.GetCachedString(1276537550), StringResources.GetCachedString(1276537561), String.Empty)
      ItemsList.Items.Add(StringResources.GetCachedString(1276537384), StringResources.GetCachedString(1276870083), String.Empty)
      ItemsList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1276823117), String.Empty)
      ItemsList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276504582), String.Empty)
      ItemsList.Items.Add(StringResources.GetCachedString(1276271132), StringResources.GetCachedString(1276819533), String.Empty)
      ItemsList.Items.Add(StringResources.GetCachedString(1276537402), StringResources.GetCachedString(1276537348), String.Empty)
    End If
    ItemsList.CheckAll(True)
  End Sub

  Private Sub SearchButton_Click( _
   ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchButton.Click
    ExecutarConsulta(False)
  End Sub

  Private Sub ViewButton_Click( _
   ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewButton.Click
    ExecutarConsulta(True)
  End Sub

  Private Sub ExecutarConsulta(ByVal Imprimir As Boolean)
    ' This is kept in a field because VisualizarRelacao reads the field, not a parameter.
    vImprimir = Imprimir
    ' The form stays disabled while the print mode is chosen and the query runs, so every exit
    ' path must re-enable it.
    Me.Enabled = False
    If Val(GroupCombo.Text) = 0 Then
      If Imprimir Then
        Me.ValorImp = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
        ' A cancelled print mode returns before FinishPrintOutput, so no output step runs.
        If ValorImp = NORRARA.Visual.ModosImpressao.Cancelada Then
          Me.Enabled = True
          Exit Sub
        End If
      End If
      VisualizarRelacao()
    End If
    Me.Enabled = True

    ' Only a grid query clears the Reconsultar state that a group change sets. Printing leaves it
    ' as it is.
    If Not Imprimir And vConsultaOk = NORRARA.Visual.SituacaoConsultas.Reconsultar Then
      FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Ok)
    End If
    If Imprimir Then
      ReportHelper.FinishPrintOutput(ValorImp, True, False, False, String.Empty, False)
    End If
    Me.BringToFront()
    NORRARA.Visual.Forms.Foco(Me, True, True)
  End Sub

  Private Sub Code3Search_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Code3Search.Click
    FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643783), Code3Box, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
  End Sub

  Private Sub ConsultaForm4_Load( _
   ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
    AppHost.AppSession.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

    Initialize(False)
  End Sub

  Private Sub ConsultaForm4_FormClosed( _
  ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    AppHost.AppSession.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
    MyBase.Dispose()
  End Sub

  Public Sub Initialize(Optional ByVal ForcarInicializacao As Boolean = False)
    ' A Static local in an instance method is kept per form instance, so this setup runs once per
    ' form unless forced.
    Static vPrimeiraCarga As Boolean
    If ForcarInicializacao OrElse Not vPrimeiraCarga Then
      ' The default range runs from 1 January 1753 to today, so the date filter does not narrow
      ' results until the user changes it.
      StartDatePicker.Value = #1/1/1753#
      EndDatePicker.Value = Today
      StatusCombo.Items.Clear()
      ' VisualizarRelacao skips the status filter by comparing StatusCombo.Text with this first
      ' entry's string, so both must stay the same. Other entries filter on their leading number
      ' through Val.
      StatusCombo.Items.Add(StringResources.GetCachedString(1276644933))
      StatusCombo.Items.Add(StringResources.GetCachedString(1276916828))
      StatusCombo.Items.Add(StringResources.GetCachedString(1276537374))
      StatusCombo.Items.Add(StringResources.GetCachedString(1276537456))
      StatusCombo.SelectedIndex = 0
      GroupCombo.Items.Clear()
      GroupCombo.Items.Add(StringResources.GetCachedString(1276825726))
      ' Setting the index after Clear raises SelectedIndexChanged, and that handler is what fills
      ' ItemsList.
      GroupCombo.SelectedIndex = 0
      Code3Box.Configura(NORRARA.Visual.TiposDados.mInt, Code3Search, Code3Link, 0, False)
      Code2Box.Configura(NORRARA.Visual.TiposDados.mInt, Code2Search, Code2Link, 0, False)
      Code1Box.Configura(NORRARA.Visual.TiposDados.mInt, Code1Search, Code1Link, 0, False)

      vGrade = New GridBinder()
      vGrade.Initialize(ResultGrid, False)
      FormStateHelpers.HookFormClosingSave(Me)
      ' This is set last, so an exception above leaves it False and the next call repeats the
      ' whole setup.
      vPrimeiraCarga = True
    End If
  End Sub

  Private Sub VisualizarRelacao()
    On Error GoTo Erro
    Dim vSql As String
    ' Each filter is added only when set. Quotes in the description are doubled and the text is
    ' wrapped in the database's wildcard on both sides, so it matches anywhere in the field. Codes
    ' pass through Val, so only their numeric part reaches the SQL: "0012" becomes 12, and blank,
    ' zero or non-numeric text drops that filter. The date range is always applied.
    Dim vDescr As String = If(DescriptionBox.Text <> String.Empty, StringResources.GetCachedString(1276537426) & AppSession.GetDatabase().CarLike & DescriptionBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
      If(Val(Code3Box.Text) <> 0, StringResources.GetCachedString(1276537790) & CStr(Val(Code3Box.Text)), String.Empty) & _
      If(Val(Code1Box.Text) <> 0, StringResources.GetCachedString(1276537756) & CStr(Val(Code1Box.Text)), String.Empty) & _
      If(Val(Code2Box.Text) <> 0, StringResources.GetCachedString(1276537793) & CStr(Val(Code2Box.Text)), String.Empty) & _
      If(StatusCombo.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276537642) & CStr(Val(StatusCombo.Text))) & _
      StringResources.GetCachedString(1276537615) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
      StringResources.GetCachedString(1276537000) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)

    vDescr = AppSession.GetDatabase().MontaCriteriosSql(vDescr, True)

    Dim vCampos As String
    vCampos = FormStateHelpers.JoinCheckedItemNames(ItemsList, False, String.Empty)

    ' The separator is added only when at least one column is checked. With none checked, the
    ' column list is just the fixed prefix.
    vCampos = StringResources.GetCachedString(1277045744) & If(Trim(vCampos) = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & vCampos

    ' The same criteria text is spliced into three parts of the statement, so any change to vDescr
    ' affects all three.
    vSql = StringResources.GetCachedString(1276537029) & vDescr
    vSql = vSql & StringResources.GetCachedString(1276540596) & vDescr & StringResources.GetCachedString(1276540926)
    vSql = vSql & StringResources.GetCachedString(1276540711) & vDescr
    vSql = vSql & StringResources.GetCachedString(1276644595) & vCampos
    If vImprimir Then
      ' The preview and the grid get the same source name, SQL and column format list. Keep the
      ' two arrays identical, or the printed and listed columns will differ.
      AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276539937), vSql, _
        New String() {CStr(-1), StringResources.GetCachedString(1277035345), StringResources.GetCachedString(1277035345), StringResources.GetCachedString(1276829242), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), New String("@"c, 10) & StringResources.GetCachedString(1276641638)}, _
        String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
    Else
      vGrade.Fill(StringResources.GetCachedString(1276539937), vSql, _
        New String() {CStr(-1), StringResources.GetCachedString(1277035345), StringResources.GetCachedString(1277035345), StringResources.GetCachedString(1276829242), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), New String("@"c, 10) & StringResources.GetCachedString(1276641638)}, _
        True, True, Nothing)
    End If
    Exit Sub
' Errors are shown and the sub then returns normally, so ExecutarConsulta still re-enables the
' form.
Erro:
    NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
  End Sub

  ''' <summary>
  ''' Handles Code3Link and fills the opened form from Code3Box.
  ''' </summary>
  Public Sub OpenCode1Lookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Code3Link.LinkClicked
    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ControlHandle, False, False, True, True, StringResources.GetCachedString(1276643783), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
      AppHost.AppSession.ControlHandle.CodeTextBox.Text = Code3Box.Text
    End If
  End Sub

  Public Sub OpenCode2Lookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Code2Link.LinkClicked
    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CategoryLookupForm, False, False, True, True, StringResources.GetCachedString(1276643678), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
      AppHost.AppSession.CategoryLookupForm.CodeTextBox.Text = Code2Box.Text
    End If
  End Sub

  ''' <summary>
  ''' Handles Code1Link and fills the opened form from Code1Box.
  ''' </summary>
  Public Sub OpenCode3Lookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Code1Link.LinkClicked
    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
      AppHost.AppSession.RecordEditorForm5.CodeTextBox.Text = Code1Box.Text
    End If
  End Sub

  ''' <summary>
  ''' Runs on every text change. Val turns blank or non-numeric text into code 0.
  ''' </summary>
  Private Sub Code3Box_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Code3Box.TextChanged
    Name3Box.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & CStr(Val(Code3Box.Text)), False)
  End Sub

  Private Sub Code2Box_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Code2Box.TextChanged
    Name2Box.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & CStr(Val(Code2Box.Text)), False)
  End Sub

  Private Sub Code1Box_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Code1Box.TextChanged
    Name1Box.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(Code1Box.Text)), False)
  End Sub
End Class
