' A maintenance form for database housekeeping: it recreates tables and views, converts nulls and
' resaves stored records, compacts the database, runs accounting recomputations, and offers more
' one-off SQL and check actions from a pop-up menu. The long operations switch off the action
' buttons and navPanel through SetControlsEnabled, report progress through
' AppSession.ProgressPopup, repeat their work on AppSession.ActiveHandle when one is set, and
' switch the controls back on at the end. RunAllSteps chains RecreateDatabaseObjects,
' ExecuteDatabaseUpdate and CloseSession in that order. OnFormClosing refuses to close while
' Me.Enabled is False, which ShowActionMenu sets during two of its SQL runs.
Imports NORRARA.Dados
Imports NORRARA.Formatacao
Imports NORRARA.Visual
Imports NORRARA.Geral

Partial Public NotInheritable Class MainForm2
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Set to True by Initialize after its first setup; while True, Initialize does nothing unless it
  ''' is called with reload.
  ''' </summary>
  Private _isInitialized As Boolean

#Region "Procedimentos Privados"
  ''' <summary>
  ''' Builds the menu from the active handle's flags, the logger's read-only test and the feature
  ''' flags, shows it anchored to btnDatabase, then acts on the choice. Each Case compares against
  ''' the same resource string passed as the second argument of the matching AddMenu, so an empty or
  ''' unmatched result, such as a dismissed menu, does nothing.
  ''' </summary>
  Private Sub ShowActionMenu(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim menu As NORRARA.Visual.PopUpMenu, selected As String, affected As Integer
    menu = New NORRARA.Visual.PopUpMenu
    menu.Title = StringResources.GetCachedString(1276960231)
    If Not (AppSession.ActiveHandle Is Nothing) Then
      If AppSession.ActiveHandle.HasFirstFlag() Then
        menu.AddMenu(StringResources.GetCachedString(1276960193), StringResources.GetCachedString(1276960063),
                     False, False, True, True, Nothing)
      End If
      If AppSession.ActiveHandle.HasSecondFlag() Then
        menu.AddMenu(StringResources.GetCachedString(1276960027), StringResources.GetCachedString(1276960095),
                     False, False, True, True, Nothing)
      End If
    End If
    ' Every entry below needs IsReadOnly(); without it the menu offers only the handle checks added
    ' above. Initialize uses the same test to show the advanced buttons.
    If AppSession.Session.Logger.IsReadOnly() Then
      menu.AddSep()
      menu.AddMenu(StringResources.GetCachedString(1276959418), StringResources.GetCachedString(1276959483),
                   False, False, True, True, Nothing)
      ' Both conditions must hold; AndAlso skips the record lookup entirely when the feature check
      ' is off.
      If CBool(AccountingRules.IsFeatureEnabled2()) AndAlso AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646202),
                                                 StringResources.GetCachedString(1276959436),
                                                 True,
                                                 StringResources.GetCachedString(1276682617)) Then
        menu.AddSep()
        menu.AddMenu(StringResources.GetCachedString(1276959454),
                     StringResources.GetCachedString(1276959248),
                     False, False, True, True, Nothing)
      End If

      menu.AddSep()
      menu.AddMenu(StringResources.GetCachedString(1276959344),
                   StringResources.GetCachedString(1276959672),
                   False, False, True, True, Nothing)
      ' myq adds two entries, each after its own separator, and both lead to PriceRecalculator.
      If AppSession.Session.FeatureFlags.myq() Then
        menu.AddSep()
        menu.AddMenu(StringResources.GetCachedString(1276959631),
                     StringResources.GetCachedString(1276959705),
                     False, False, True, True, Nothing)
        menu.AddSep()
        menu.AddMenu(StringResources.GetCachedString(1276959547),
                     StringResources.GetCachedString(1276959562),
                     False, False, True, True, Nothing)
      End If
      If AppSession.Session.FeatureFlags.myf() Then
        menu.AddSep()
        menu.AddMenu(StringResources.GetCachedString(1276958884),
                     StringResources.GetCachedString(1276958865),
                     False, False, True, True, Nothing)
      End If

      ' Either flag is enough to offer the entry that calls ReprocessRecords.
      If AppSession.Session.FeatureFlags.vvw() OrElse AppSession.Session.FeatureFlags.vvy() Then
        menu.AddSep()
        menu.AddMenu(StringResources.GetCachedString(1276958949),
                     StringResources.GetCachedString(1276958942),
                     False, False, True, True, Nothing)
      End If
      If AppSession.Session.FeatureFlags.myo() Then
        menu.AddSep()
        menu.AddMenu(StringResources.GetCachedString(1276958765),
                     StringResources.GetCachedString(1276958826),
                     False, False, True, True, Nothing)
      End If

      menu.AddSep()
      menu.AddMenu(StringResources.GetCachedString(1276958802),
                   StringResources.GetCachedString(1276959200),
                   False, False, True, True, Nothing)
    End If
    ' The returned text is trimmed and lower-cased before the Select Case compares it.
    selected = LCase(Trim(menu.ShowPopupMenu(btnDatabase)))
    Select Case selected
      Case StringResources.GetCachedString(1276959200)
        ' affected is reset to 0 and passed to TBExecutaSql to collect the row count. The count is
        ' then shown between two resource strings, so 12 rows gives the prefix, then 12, then the
        ' suffix.
        If MsgBox_Pergunta(StringResources.GetCachedString(1276959224), MsgBoxStyle.OkOnly, String.Empty) Then
          affected = 0
          AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276962472), True, affected, False, String.Empty, "")
          MsgBox(StringResources.GetCachedString(1276962437) & affected & StringResources.GetCachedString(1276962549),
                       MsgBoxStyle.Exclamation, String.Empty)
        End If
      Case StringResources.GetCachedString(1276958826)
        Me.RunFileUpdates()
      Case StringResources.GetCachedString(1276958865)
        Me.StripXmlNodes()
      Case StringResources.GetCachedString(1276958942)
        Me.ReprocessRecords()
      Case StringResources.GetCachedString(1276959483)
        ' While this SQL runs, the wait cursor is shown and the whole form is disabled, which also
        ' makes OnFormClosing cancel any close. A non-positive count gives an Information message,
        ' and a positive one gives an Exclamation message.
        If MsgBox_Pergunta(StringResources.GetCachedString(1276962361), MsgBoxStyle.OkOnly, String.Empty) Then
          NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)
          Me.Enabled = False
          AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276962808), True, affected, False, String.Empty, "")
          NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
          Me.Enabled = True
          If affected <= 0 Then
            MsgBox(StringResources.GetCachedString(1276962773),
                         MsgBoxStyle.Information, String.Empty)
          Else
            MsgBox(StringResources.GetCachedString(1276962564),
                         MsgBoxStyle.Exclamation, String.Empty)
          End If
        End If
      Case StringResources.GetCachedString(1276959248)
        ' The default code is written into the SQL between two resource strings. A code of zero or
        ' less stops here with an error and nothing runs.
        Dim policyCode As Integer, updatedCount As Integer
        policyCode = AccountingRules.GetDefaultCode()
        If policyCode <= 0 Then
          ExibeErros(StringResources.GetCachedString(1276962680))
        Else
          updatedCount = 0
          AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276961961) & policyCode & StringResources.GetCachedString(1276961932),
                              True, updatedCount, False, String.Empty, "")
          If updatedCount <= 0 Then
            MsgBox(StringResources.GetCachedString(1276962017),
                         MsgBoxStyle.Exclamation, String.Empty)
          Else
            ' With code 7 and 3 updated rows, the message reads prefix, 7, middle text, 3, suffix.
            MsgBox(StringResources.GetCachedString(1276962002) & policyCode & StringResources.GetCachedString(1276955847) & updatedCount & StringResources.GetCachedString(1276641638),
                         MsgBoxStyle.Information, String.Empty)
          End If
        End If
      Case StringResources.GetCachedString(1276960063)
        ' The handle is checked again here, even though these entries are added only when a handle
        ' existed while the menu was built.
        If Not (AppSession.ActiveHandle Is Nothing) Then AppSession.ActiveHandle.RunFullCheck()
      Case StringResources.GetCachedString(1276960095)
        If Not (AppSession.ActiveHandle Is Nothing) Then AppSession.ActiveHandle.RunSecondCheck()
      Case StringResources.GetCachedString(1276959672)
        If MsgBox_Pergunta(StringResources.GetCachedString(1276961806),
                              MsgBoxStyle.OkOnly, String.Empty) Then
          NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)
          Me.Enabled = False
          ' This follows the same disable, run, restore pattern as the earlier confirmed SQL case,
          ' and the count picks the message style in the same way.
          AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276961458), True, affected, False, String.Empty, "")
          NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
          Me.Enabled = True
          If affected <= 0 Then
            MsgBox(StringResources.GetCachedString(1276961423),
                         MsgBoxStyle.Information, String.Empty)
          Else
            MsgBox(StringResources.GetCachedString(1276961528),
                         MsgBoxStyle.Exclamation, String.Empty)
          End If
        End If
      Case StringResources.GetCachedString(1276959705)
        PriceRecalculator.RecalculateAllGroups()
      Case StringResources.GetCachedString(1276959562)
        PriceRecalculator.RecalculateAll()
    End Select
    menu = Nothing
  End Sub

  ''' <summary>
  ''' Compacts and repairs through the main connection, then asks the active handle, if one is set,
  ''' to do the same whatever the result was. The controls and cursor are restored before any
  ''' message is shown.
  ''' </summary>
  Private Sub CompactDatabase(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim message As String, success As Boolean

    NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)

    SetControlsEnabled(False)
    ' message starts out empty, so nothing is shown unless the compact call leaves non-blank text
    ' in it; success then chooses between an information box and ExibeErros.
    message = String.Empty
    success = AppSession.GetDatabase().Conexao.DBCompactarRepararBancoDados(message)
    If Not (AppSession.ActiveHandle Is Nothing) Then AppSession.ActiveHandle.CompactRepairAll()

    SetControlsEnabled(True)
    NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    If Not (String.IsNullOrWhiteSpace(message)) Then
      If success Then
        MsgBox(message, MsgBoxStyle.Information, String.Empty)
      Else
        ExibeErros(message)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Runs in two phases: a null conversion over every registered table, then, when vvv() is 2 or
  ''' more, a resave of each row returned by a stored query. Both phases show their own progress
  ''' popup.
  ''' </summary>
  Private Sub ExecuteDatabaseUpdate()
    Dim records As Recordset, index As Integer, table As NORRARA.Dados.ITabelas.InfoTabela, errorText As String, code As Long
    SetControlsEnabled(False)
    ' Pumping messages here lets the disabled controls repaint before the long work starts.
    Application.DoEvents()
    NORRARA.Visual.Forms.DoEvents()

    ' This refresh happens before TotalTabelas is read, so the progress maximum and the loop bound
    ' both use the refreshed list.
    AppSession.DataTables.Atualizar()

    ' The progress text is filled in only when the form named by the resource string is open;
    ' otherwise it is empty.
    AppSession.ProgressPopup.Show(AppSession.DataTables.TotalTabelas,
             String.Empty,
             If(FormStateHelpers.IsFormOpen(StringResources.GetCachedString(1276961387)), StringResources.GetCachedString(1276961402), String.Empty),
             True,
             True)
    'Recupera dados das tabelas padrão
    For index = 0 To (AppSession.DataTables.TotalTabelas - 1)
      table = AppSession.DataTables.Tabela(index)
      AppSession.ProgressPopup.Update(-1, StringResources.GetCachedString(1276961702) & table.Descricao & StringResources.GetCachedString(1276645316), False)
      errorText = String.Empty

      ' Each table is converted on the main connection first and then on the active handle, when
      ' one is set.
      AppSession.GetDatabase().Conexao.DBConverteNulos(table.Nome, errorText)
      If Not (AppSession.ActiveHandle Is Nothing) Then
        AppSession.ActiveHandle.ConvertNullsAll(table.Nome)
      End If
      table = Nothing
    Next
    AppSession.ProgressPopup.Hide(True)

    'Recupera dados de formulários salvos
    If AppSession.Session.FeatureFlags.vvv() >= 2 Then
      records = Nothing
      errorText = String.Empty
      ' TBExecutaSql returns the row count, and records is used only when that count is above
      ' zero.
      If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276961673), records, errorText, True, String.Empty, False) > 0 Then
        AppSession.ProgressPopup.Show(records.RecordCount, String.Empty, If(FormStateHelpers.IsFormOpen(StringResources.GetCachedString(1276961387)), StringResources.GetCachedString(1276961735), String.Empty), True, True)
        ' Event logging is turned off for the bulk resave and turned back on after the loop ends.
        AppSession.GetDatabase().GravarLogEventos = False
        Do While Not records.EOF
          ' The key field is passed through So_Numeros and then Val, so text that yields 0, or a
          ' negative value, is skipped by the check below; text that yields 42 resaves the record
          ' keyed by 42.
          code = CLng(Val(So_Numeros(CStr(records.Value(StringResources.GetCachedString(1276644844))), False)))
          If code > 0 Then
            errorText = String.Empty
            ' The record is written with a single key field whose value is code.
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276646325),
                                {StringResources.GetCachedString(1276688193)}, {code},
                                CStr(StringResources.GetCachedString(1276688218) & records.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645316)),
                                False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, errorText)
          End If

          AppSession.ProgressPopup.Update(-1, CStr(StringResources.GetCachedString(1276961547) & records.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645316)), False)

          records.MoveNext()
        Loop
        AppSession.GetDatabase().GravarLogEventos = True
        AppSession.ProgressPopup.Hide(True)
      End If
      records = Nothing
    End If

    ' MsgBox de Sucesso
    If Not (AppSession.ActiveHandle Is Nothing) Then AppSession.ActiveHandle.UpdateRecordsAll()
    ' The success box appears only when the form is visible, so a hidden run finishes silently.
    If Me.Visible Then
      MsgBox(StringResources.GetCachedString(1276961650),
             MsgBoxStyle.Information, String.Empty)
    End If
    SetControlsEnabled(True)
  End Sub

  Private Sub DisposeForm(ByVal sender As Object, ByVal e As System.EventArgs)
    Me.Dispose()
  End Sub

  ''' <summary>
  ''' level becomes 4 only when myd(False, False) is true, and any positive level runs the updates.
  ''' myd(True, False) then decides whether the unit-status and entry-log steps run, and myq also
  ''' adds the item-status and pending-change steps.
  ''' </summary>
  Private Sub ExecuteUpdates(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim level As Integer = 0
    If AppSession.Session.FeatureFlags.myd(False, False) Then
      level = 4
    End If

    If level > 0 Then
      SetControlsEnabled(False)
      Application.DoEvents()

      If AppSession.Session.FeatureFlags.myd(True, False) Then
        AccountingRules.ApplyUnitStatusChanges(-1, 0)
        AccountingRules.RebuildEntryLog(-1, String.Empty, 0)

        If AppSession.Session.FeatureFlags.myq() Then
          AccountingRules.ApplyItemStatusChanges(-1, 0)
          AccountingRules.ApplyPendingChanges(-1, String.Empty, 0, 0)
        End If
      End If

      If Me.Visible Then
        MsgBox(StringResources.GetCachedString(1276961631),
               MsgBoxStyle.Information, String.Empty)
      End If
      SetControlsEnabled(True)
    End If

  End Sub

  ''' <summary>
  ''' Sets the form icon and the 32-argument picture from the same icon resource, refreshes this
  ''' window's entry in the main window, then calls Initialize without reload so the setup runs only
  ''' once.
  ''' </summary>
  Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs)
    Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276960952),
                                0)

    picDatabase.Image = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276960952),
                                  32).ToBitmap

    AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text,
                           Me.Name,
                           False)
    Me.Initialize(False)

  End Sub

  ''' <summary>
  ''' Refreshes this window's entry in the main window after closing, then disposes the form.
  ''' </summary>
  Private Sub OnFormClosed(ByVal sender As Object,
                   ByVal e As System.Windows.Forms.FormClosedEventArgs)
    AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
    Me.Dispose()
  End Sub

  ''' <summary>
  ''' Shows the database name on btnDatabase, sets the button images, and shows the advanced buttons
  ''' only when the logger's read-only test passes. The guard keeps repeated calls from reloading
  ''' unless reload is True.
  ''' </summary>
  Public Overloads Sub Initialize(Optional ByVal reload As Boolean = False)
    If reload OrElse Not (Me._isInitialized) Then ' Para evitar que carregue mais de uma vez
      btnDatabase.Text = AppSession.GetDatabase().Info.BaseDados

      btnAction1.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276960915), 0)
      btnAction2.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276960915), 0)
      btnAction3.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276960915), 0)
      btnAction4.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276960915), 0)

      ' This is the same test that ShowActionMenu uses to decide whether to add its advanced
      ' entries.
      Dim showAdvanced As Boolean = AppSession.Session.Logger.IsReadOnly()
      btnAdvanced1.Visible = showAdvanced
      btnAdvanced1.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276961002), 0)
      btnAdvanced2.Visible = showAdvanced
      btnAdvanced2.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276961019), 0)

      _isInitialized = True
    End If
  End Sub
  ''' <summary>
  ''' The order matters: objects are recreated before the tables they hold are converted and
  ''' resaved, and the data sync runs last. When the form is disabled, RecreateDatabaseObjects
  ''' returns at once, but the other two steps still run.
  ''' </summary>
  Public Sub RunAllSteps(ByVal sender As Object, ByVal e As System.EventArgs)
    Me.RecreateDatabaseObjects()
    Me.ExecuteDatabaseUpdate()
    Me.CloseSession()
  End Sub
  Private Sub CloseSession()
    AccountingRules.RunDataSync()
  End Sub

  ''' <summary>
  ''' Creates every registered table and then every view, on the main connection and on the active
  ''' handle. The progress maximum is the number of tables plus the number of views, so 20 tables
  ''' and 5 views give 25 steps, with one update for each. A failed item shows its error and the
  ''' loops carry on.
  ''' </summary>
  Private Sub RecreateDatabaseObjects()
    If Not Me.Enabled Then Exit Sub

    Dim tableIndex As Integer, viewIndex As Integer, total As Integer, tableError As String, viewError As String, table As NORRARA.Dados.ITabelas.InfoTabela, connection As BaseDados

    SetControlsEnabled(False)

    connection = AppSession.GetDatabase().Conexao
    ' When no update is needed, an error is shown and creation is skipped. The completion message
    ' and the re-enable below still run.
    If Not (DatabaseSchema.NeedsTableUpdate(connection)) Then
      ExibeErros(StringResources.GetCachedString(1276960974))
    Else
      total = AppSession.DataTables.TotalTabelas + AppSession.DataTables.TotalViews
      'Cria as tabelas padrão
      AppSession.ProgressPopup.Show(total, String.Empty, StringResources.GetCachedString(1276961192), True, True)
      For tableIndex = 0 To (AppSession.DataTables.TotalTabelas - 1)
        table = AppSession.DataTables.Tabela(tableIndex)
        AppSession.ProgressPopup.Update(-1, StringResources.GetCachedString(1276961179) & table.Descricao, False)
        tableError = String.Empty

        If Not (AppSession.GetDatabase().Conexao.DBCriaTabela(AppSession.DataTables.Tabela(tableIndex), tableError)) Then
          ' A failure with no error text gets a fallback message built from a resource string and
          ' the table name.
          If String.IsNullOrWhiteSpace(tableError) Then
            tableError = StringResources.GetCachedString(1276961265) & AppSession.DataTables.Tabela(tableIndex).Nome
          End If
          ExibeErros(tableError)
        End If
        If Not (AppSession.ActiveHandle Is Nothing) Then AppSession.ActiveHandle.CreateTableAll(AppSession.DataTables.Tabela(tableIndex))
        table = Nothing
      Next
      'Cria as views padrão
      For viewIndex = 0 To (AppSession.DataTables.TotalViews - 1)
        With AppSession.DataTables.View(viewIndex)
          AppSession.ProgressPopup.Update(-1, StringResources.GetCachedString(1276961238) & .Descricao, False)
          viewError = String.Empty
          If Not (AppSession.GetDatabase().Conexao.DBCriaView(.Nome, .Sql, viewError)) Then
            If String.IsNullOrWhiteSpace(viewError) Then
              viewError = StringResources.GetCachedString(1276961265) & .Nome
            End If
            ExibeErros(viewError)
          End If
          If Not (AppSession.ActiveHandle Is Nothing) Then AppSession.ActiveHandle.CreateViewAll(.Nome, .Sql)
        End With
      Next

      ' The schema update runs only after every table and view has been attempted, using the
      ' connection read again at that point.
      connection = AppSession.GetDatabase().Conexao
      DatabaseSchema.ApplySchemaUpdate(connection)

      AppSession.ProgressPopup.Hide(True)
    End If
    If Me.Visible Then
      MsgBox(StringResources.GetCachedString(1276961070),
             MsgBoxStyle.Information, String.Empty)
    End If

    SetControlsEnabled(True)
  End Sub

  ''' <summary>
  ''' Switches only the four action buttons and navPanel. Me.Enabled, btnDatabase and the advanced
  ''' buttons are left as they are, so OnFormClosing is not affected by this call.
  ''' </summary>
  Private Sub SetControlsEnabled(ByRef enabled As Boolean)
    btnAction1.Enabled = enabled
    btnAction2.Enabled = enabled
    navPanel.Enabled = enabled
    btnAction3.Enabled = enabled
    btnAction4.Enabled = enabled
  End Sub

  Private Sub OnFormClosing(ByVal sender As Object,
                  ByVal e As System.Windows.Forms.FormClosingEventArgs)
    ' Closing is blocked only while the whole form is disabled, as it is during the menu's SQL
    ' runs.
    If Not (Me.Enabled) Then
      e.Cancel = True
    Else
      e.Cancel = False
    End If

  End Sub

#End Region

End Class
