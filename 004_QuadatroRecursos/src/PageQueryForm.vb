''' <summary>
''' Builds a SQL WHERE clause from the page number, the month and the checked result-list items,
''' then either fills the data grid or hands the clause to the print preview form. Load calls
''' Initialize, which fills the month and year combos, sets up the page box and creates the grid
''' binder. Changing the year refills the result list and checks every item. The query and print
''' buttons both go through ExecuteQuery, which stores the print flag for LoadResults and only
''' queries when the year combo's value is 0. Double-clicking a grid row opens the entry form and,
''' in that same year case, copies the row's year and month into it.
''' </summary>
Public NotInheritable Class PageQueryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by ExecuteQuery just before LoadResults runs; LoadResults reads it to choose between the
    ''' print preview and the grid.
    ''' </summary>
    Private _toPrint As Boolean
    Private _gridBinder As GridBinder
    ''' <summary>
    ''' ExecuteQuery compares this after a non-print query: while it equals ExecutaEVisualiza, the
    ''' form's style is switched to SoExecuta.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

    ''' <summary>
    ''' Guards Initialize, so calls without Reiniciar leave the controls and the grid binder as they
    ''' are.
    ''' </summary>
    Dim _initialized As Boolean
    Private _printMode As NORRARA.Visual.ModosImpressao

    ''' <summary>
    ''' A negative first argument only opens the entry form. Otherwise the row is copied only when
    ''' the year value is 0 and the form was shown. On Error Resume Next skips any failing step and
    ''' runs the next one.
    ''' </summary>
    Private Sub DataGrid_DblClick(ByVal bobFalha As Integer, ByVal Linha As Integer) Handles DataGrid.DblClick
        On Error Resume Next

        If bobFalha < 0 Then
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.EntryForm2, False, False, True, True, StringResources.GetCachedString(1276647397), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(YearCombo.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.EntryForm2, False, False, True, True, StringResources.GetCachedString(1276647397), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        ' Val gives 0 for a blank or non-numeric cell.
                        AppHost.AppSession.EntryForm2.YearBox.Text = Val(DataGrid.TextMatrix(DataGrid.Row, 0))
                        AppHost.AppSession.EntryForm2.MonthBox.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(AppHost.AppSession.EntryForm2.MonthBox, Val(DataGrid.TextMatrix(DataGrid.Row, 1)), True, True)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.EntryForm2, False, False, True, True, StringResources.GetCachedString(1276647397), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If

        On Error GoTo 0
    End Sub


    Private Sub LoadResults()     'montar a consulta
        On Error GoTo verr

        Dim _where As String
        Dim txOrg As String
        _where = If(Val(PageNumberBox.Text) > 0, " and bisappresponto = " & Val(PageNumberBox.Text), String.Empty) & _
                   If(MonthCombo.Text <> "Todos", " and nnummes = " & Val(MonthCombo.Text), String.Empty)

        _where = AppSession.GetDatabase().MontaCriteriosSql(_where, True)


        txOrg = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)

        ' The clause opens a parenthesis after nindice_ponto and appends the joined checked names
        ' directly, so that text must continue the expression.
        Dim _sql As String = " WHERE " & _where & " AND (nindice_ponto" & txOrg

        If _toPrint Then

            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276184307), _sql, _
                                {StringResources.GetCachedString(1276676932), StringResources.GetCachedString(1276944192), StringResources.GetCachedString(1276881001)}, "", -1, _
                                False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _gridBinder.Fill(StringResources.GetCachedString(1276184307), _sql, {StringResources.GetCachedString(1276676932), StringResources.GetCachedString(1276944192), StringResources.GetCachedString(1276881001)}, True, True, Nothing)
        End If
        Exit Sub

' Any runtime error in building or sending the query is shown through ExibeErros, and the sub then
' ends.
verr:   Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)          'FIM DO PROCESSO
    End Sub


    Private Sub PageQueryForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Me.Text, Me.Name, False)
        Initialize()

    End Sub

    ''' <summary>
    ''' Reiniciar forces a rebuild. Each rebuild creates a new GridBinder and hooks the closing save
    ''' again.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Reiniciar As Boolean = False)
        Dim Iterador As Short
        If Reiniciar OrElse Not _initialized Then
            MonthCombo.Enabled = False
            MonthCombo.Items.Clear()
            MonthCombo.Items.Add("Todos")
            For Iterador = 1 To 12
                MonthCombo.Items.Add(CStr(Iterador) & " - " & MonthName(Iterador))
            Next
            MonthCombo.SelectedIndex = 0
            MonthCombo.Enabled = True

            YearCombo.Items.Clear()
            YearCombo.Items.Add(StringResources.GetCachedString(1276825726))

            ' Moving from no selection to index 0 raises YearCombo_SelectedIndexChanged, which
            ' fills the result list.
            YearCombo.SelectedIndex = 0
            PageNumberBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Nothing, Nothing, 0, False)
            _gridBinder = New GridBinder
            _gridBinder.Initialize(DataGrid, False)
            FormStateHelpers.HookFormClosingSave(Me)
            _initialized = True
        End If
    End Sub

    Private Sub YearCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles YearCombo.SelectedIndexChanged
        ResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.ExecutaEVisualiza)
        If Val(YearCombo.Text) = 0 Then
            ' The two items are added only when the year value is 0; for any other year the list
            ' stays empty.
            ResultList.Items.Add(StringResources.GetCachedString(1276846205), StringResources.GetCachedString(1276846205), String.Empty)
            ResultList.Items.Add(StringResources.GetCachedString(1276943974), StringResources.GetCachedString(1276933981), String.Empty)
        End If
        ResultList.CheckAll(True)
    End Sub

    Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        ExecuteQuery(False)
    End Sub

    Private Sub PrintButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        ExecuteQuery(True)
    End Sub

    ''' <summary>
    ''' The form is disabled while the query runs and re-enabled on every path, including a
    ''' cancelled print-mode choice.
    ''' </summary>
    Private Sub ExecuteQuery(ByVal toPrint As Boolean)


        Me._toPrint = toPrint

        Me.Enabled = False

        If Val(YearCombo.Text) = 0 Then
            If toPrint Then
                _printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If _printMode = NORRARA.Visual.ModosImpressao.Cancelar Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            LoadResults()
        End If
        Me.Enabled = True
        If Not toPrint And vConsultaOk = NORRARA.Visual.SituacaoConsultas.ExecutaEVisualiza Then FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.SoExecuta)

        ' Uses the mode chosen above, which is refreshed only when the year value is 0.
        If toPrint Then ReportHelper.FinishPrintOutput(_printMode, True, False, False, String.Empty, False)
        Me.BringToFront()
        Call NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    ''' <summary>
    ''' Refreshes this form's entry in the main window, then disposes the form.
    ''' </summary>
    Private Sub PageQueryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub
End Class
