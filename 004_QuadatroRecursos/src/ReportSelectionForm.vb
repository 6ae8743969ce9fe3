''' <summary>
''' A form that lets the user pick a filter type, tick entries in a check list and optionally type
''' search text, then shows the matching rows in a grid or sends the same query to a print preview.
''' Both buttons go through RefreshList, which sets the shared printRequested flag that LoadList
''' reads to choose between the grid binder and the preview form. The printMode chosen in
''' RefreshList is later handed to FinishPrintOutput. Initialize must run before any query so that
''' gridBinder exists, and the Load handler calls it. Double-clicking a row opens a record editor
''' and, for filter value 0, passes that row's first-column text.
''' </summary>
Public NotInheritable Class ReportSelectionForm
    ''' <summary>
    ''' Chosen only when printing is requested and kept in a field so RefreshList can pass it to
    ''' FinishPrintOutput after LoadList has run.
    ''' </summary>
    Private printMode As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' Kept in a field because LoadList takes no parameters and reads this flag to choose between
    ''' the preview and the grid.
    ''' </summary>
    Private printRequested As Boolean
    Private gridBinder As GridBinder
    ''' <summary>
    ''' RefreshList marks the query as updated only while this is still Pendente.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

    '-----------------------------------------------------------------------------------------------------
    ' Recarrega a lista ao trocar o tipo selecionado
    '-----------------------------------------------------------------------------------------------------
    Private Sub FilterCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterCombo.SelectedIndexChanged
        ' The check list is rebuilt on every change, and the status returns to pending because the
        ' grid no longer matches the selection.
        ResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Pendente)
        ' Val returns 0 for text that does not start with a number. Only type 0 gets the two fixed
        ' entries, and any other type leaves the list empty.
        If Val(FilterCombo.Text) = 0 Then
            ResultList.Items.Add(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276778758), String.Empty)
            ResultList.Items.Add(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276819533), String.Empty)
        End If
        ' All entries start ticked, so the next query includes every item unless the user unticks
        ' some.
        ResultList.CheckAll(True)
    End Sub


    '-----------------------------------------------------------------------------------------------------
    '  Atualizar lista após clicar em Consultar
    '-----------------------------------------------------------------------------------------------------
    Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        RefreshList(False)
    End Sub


    '-----------------------------------------------------------------------------------------------------
    'Imprimir lista após clicar em Visualizar
    '-----------------------------------------------------------------------------------------------------
    Private Sub ViewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        RefreshList(True)
    End Sub


    '-----------------------------------------------------------------------------------------------------
    'Atualizar lista
    '-----------------------------------------------------------------------------------------------------
    Private Sub RefreshList(ByVal print As Boolean)
        printRequested = print
        ' The form stays disabled while the query runs to block repeated clicks, and each exit
        ' path turns it back on.
        Enabled = False
        ' For a nonzero type nothing is loaded, but the status, focus and output steps below still
        ' run.
        If Val(FilterCombo.Text) = 0 Then
            If print Then
                printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' Cancelling the print dialog leaves before any loading or output.
                If printMode = NORRARA.Visual.ModosImpressao.Cancelado Then
                    Enabled = True : Exit Sub
                End If
            End If
            LoadList()
        End If
        Enabled = True
        ' Only a grid refresh marks the status updated, and only when it was pending.
        If Not print And vConsultaOk = NORRARA.Visual.SituacaoConsultas.Pendente Then
            Call FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Atualizada)
        End If
        If print Then ReportHelper.FinishPrintOutput(printMode, True, False, False, String.Empty, False)
        BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub


    '-----------------------------------------------------------------------------------------------------
    '  Carrega Formulário
    '-----------------------------------------------------------------------------------------------------
    Private Sub ReportSelectionForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        AppHost.AppSession.MainWindow().RegisterView(Text, Name, False)
        Call Initialize()
    End Sub


    '-----------------------------------------------------------------------------------------------------
    Private Sub ReportSelectionForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().RegisterView(Text, Name, False)
        MyBase.Dispose()
    End Sub


    '-----------------------------------------------------------------------------------------------------
    ' Inicia o ComboBox e a grade
    '-----------------------------------------------------------------------------------------------------
    Private initialized As Boolean

    ''' <summary>
    ''' Forcar rebuilds the combo and grid binder even after the first run. Without it, repeated
    ''' calls do nothing.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Forcar As Boolean = False)
        ' Adicionar as listas indexadas apenas se estiver carregando pela primeira vez
        If Forcar OrElse Not initialized Then
            ' Retirar todos os tipos
            FilterCombo.Items.Clear()

            ' Carregar os tipos existentes
            FilterCombo.Items.Add(StringResources.GetCachedString(1276825726))
            ' Moving the selection from none to 0 raises SelectedIndexChanged, which fills and
            ' ticks the check list.
            FilterCombo.SelectedIndex = 0
            ' A forced re-initialization replaces any earlier binder with a new one.
            gridBinder = New GridBinder
            gridBinder.Initialize(DetailGrid, False)
            Call FormStateHelpers.HookFormClosingSave(Me)

            initialized = True
        End If
    End Sub


    '-----------------------------------------------------------------------------------------------------
    Private Sub LoadList()
        ' Any error while building or running the query jumps to Err_Rotina and is shown through
        ' ExibeErros.
        On Error GoTo Err_Rotina
        Dim checkedNames, sql As String
        ' The search filter is added only when text is typed. Single quotes are doubled so the
        ' text stays inside the SQL literal, and the database's CarLike marker goes on both sides
        ' of it.
        Dim searchFilter As String = If(SearchText.Text <> String.Empty, StringResources.GetCachedString(1276832622) & AppSession.GetDatabase().CarLike & SearchText.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty)

        checkedNames = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)
        ' The query is built in a fixed order: the base text, the optional search filter, a
        ' connector, then the ticked item names.
        sql = StringResources.GetCachedString(1275761199) & searchFilter & StringResources.GetCachedString(1276644595) & checkedNames

        If printRequested Then ' chama execução do relatório e impressão ou preview
            ' Uses the same source name, SQL and column specs as the grid fill, so the preview
            ' matches the grid. The second spec is prefixed with 40 '@' characters.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275761274), sql, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        Else ' atualiza a grade
            gridBinder.Fill(StringResources.GetCachedString(1275761274), sql, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If
        ' Without this exit, a successful run would fall through into the error handler.
        Exit Sub
Err_Rotina:
        Call NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub


    '-----------------------------------------------------------------------------------------------------
    ' Evento dispara ao clicar duas vezes sobre o FlexGrid
    '-----------------------------------------------------------------------------------------------------
    Private Sub DetailGrid_DblClick(ByVal rec As Integer, ByVal col As Integer) Handles DetailGrid.DblClick

        ' Errors here are ignored, so a failure to open the editor does not interrupt the grid.
        On Error Resume Next

        ' A negative rec opens the editor without passing a code.
        If rec < 0 Then ' verifica se o Rec do registro selecionado é menor que 0 (zero)
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm9, False, False, True, True, StringResources.GetCachedString(1276646742), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(FilterCombo.Text)
                Case 0
                    ' The code box is filled only when the call returns True. It takes column 0 of
                    ' the grid's current Row, not the rec argument.
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm9, False, False, True, True, StringResources.GetCachedString(1276646742), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then _
                       AppHost.AppSession.RecordEditorForm9.CodeTextBox.Text = DetailGrid.TextMatrix(DetailGrid.Row, 0)

                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm9, False, False, True, True, StringResources.GetCachedString(1276646742), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If
        ' Restores default error handling before the handler returns.
        On Error GoTo 0

    End Sub


End Class
