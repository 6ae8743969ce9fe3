''' <summary>
''' Runs a product lookup against General..PRODUTO, filtered by a criteria combo, a search text, a
''' branch combo and the checked items of CheckList, and shows the rows in DetailGrid or sends them
''' to print preview. Initialize fills the combos and creates the grid binder once. Picking a branch
''' rebuilds the check list and resets the query status style. The Query and Preview buttons share
''' RunQuery, which sets isPrinting and clears queryFailed before ExecuteQuery reads them.
''' Double-clicking the grid opens RecordForm14, and for branch 0 it copies the selected code into
''' that form.
''' </summary>
Public NotInheritable Class ConsultaForm
    Private isPrinting As Boolean
    Private binder As GridBinder
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    Private isInitialized As Boolean
    ''' <summary>
    ''' Only ExecuteQuery's error handler sets this. RunQuery clears it before each run and checks
    ''' it so that a failed query is not styled as done.
    ''' </summary>
    Private queryFailed As Boolean
    Private Sub BranchComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles BranchComboBox.SelectedIndexChanged
        ' The list is cleared before the Val test, so any branch whose text has a nonzero Val
        ' leaves CheckList empty.
        CheckList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.NaoEfetuada)
        If Val(BranchComboBox.Text) = 0 Then
            CheckList.Items.Add("E", "E", String.Empty)
            CheckList.Items.Add("I", "I", String.Empty)
            CheckList.Items.Add("F", "F", String.Empty)
        End If
        CheckList.CheckAll(True)
    End Sub
    Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QueryButton.Click
        RunQuery(False)
    End Sub
    Private Sub PreviewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviewButton.Click
        RunQuery(True)
    End Sub
    Private printMode As NORRARA.Visual.ModosImpressao
    Private Sub RunQuery(ByVal preview As Boolean)
        'Verifica se é para imprimir a consulta
        isPrinting = preview
        ' The form stays disabled while the query runs. Every exit path enables it again,
        ' including the early return at 37.
        Me.Enabled = False
        queryFailed = False
        'Se vai imprimir, a barra de progreso será exibida antes de efetuar a consulta
        If Val(BranchComboBox.Text) = 0 Then
            If preview Then
                Dim printOptions As Array = Nothing
                printMode = ReportHelper.SelectPrintMode(True, True, printOptions, String.Empty, False, False)
                ' If SelectPrintMode returns -1, nothing is queried. printMode is a field, so the
                ' chosen mode is kept for FinishPrintOutput below.
                If printMode = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            ExecuteQuery()
        End If
        Me.Enabled = True
        ' The Efetuada style is applied only to on-screen queries that did not fail, and only
        ' while vConsultaOk is still NaoEfetuada.
        If Not preview And Not queryFailed And vConsultaOk = NORRARA.Visual.SituacaoConsultas.NaoEfetuada Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Efetuada)
        End If
        'Se estava imprimindo, será fechada a mensagem da barra de progresso
        If preview Then
            ' Receives the printMode that was stored when the print mode was selected.
            ReportHelper.FinishPrintOutput(printMode, True, False, False, String.Empty, False)
        End If
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub
    Private Sub ConsultaForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon("ConsultaProdutoFormula.ico", 0)
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        Me.Initialize(False)
    End Sub
    Private Sub ConsultaForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        Me.Dispose()
    End Sub
    Public Sub Initialize(Optional ByVal reload As Boolean = False)
        ' Passing reload forces a rebuild. Otherwise only the first call fills the controls, so
        ' Load cannot add the items twice.
        If reload OrElse Not isInitialized Then
            CriteriaComboBox.Items.Clear()
            CriteriaComboBox.Items.Add("ciPorProduto")
            CriteriaComboBox.Items.Add("Por Código")
            CriteriaComboBox.Items.Add("Por Descrição")
            CriteriaComboBox.SelectedIndex = 0
            BranchComboBox.Items.Clear()
            BranchComboBox.Items.Add("Todas as empresas")
            ' After Clear the index is -1, so setting it to 0 raises SelectedIndexChanged, which
            ' fills and checks CheckList.
            BranchComboBox.SelectedIndex = 0
            binder = New GridBinder()
            binder.Initialize(DetailGrid, False)
            Dim frm As Form = Me
            FormStateHelpers.HookFormClosingSave(frm)
            isInitialized = True
        End If
    End Sub
    Private Sub ExecuteQuery()
        ' Any error jumps to TratarErro, which flags queryFailed so RunQuery skips the Efetuada
        ' style.
        On Error GoTo TratarErro
        ' Quotes in the search text are doubled so the text stays inside the SQL literal. Empty
        ' text or "Por Código" adds no description filter. The CarLike marker goes on both sides.
        Dim criteria As String = IIf(SearchTextBox.Text <> String.Empty And CriteriaComboBox.Text <> "Por Código", "WHERE descricao LIKE '" & AppSession.GetDatabase().CarLike & SearchTextBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & "'", String.Empty)
        ' Only "Por Código" filters on the code, Val of the search text. AND is used only when a
        ' description filter already exists.
        criteria &= IIf(CriteriaComboBox.Text = "Por Código" And SearchTextBox.Text <> String.Empty, IIf(criteria = String.Empty, "WHERE ", " AND ") & "codigo = " & Val(SearchTextBox.Text), String.Empty)
        'Filtro para a Empresa
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
        'Montagem da consulta SQL baseada nde todas as informações anteriores
        Dim checkedValues As String
        ' The checked item names become the list inside the grid IN clause.
        checkedValues = FormStateHelpers.JoinCheckedItemNames(CheckList, True, String.Empty)
        ' Example: with "Por Código" and text "12", criteria is "WHERE codigo = 12" before
        ' MontaCriteriosSql. With "Por Descrição" and text "a'b", the filter is descricao LIKE
        ' with "a''b" between the CarLike markers.
        Dim sql As String = "General..PRODUTO" & criteria & " AND grid IN (" & checkedValues & ")"
        If isPrinting Then
            ' Preview and grid fill receive the same table, SQL and column list, so both show the
            ' same columns.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource("General..PRODUTO",
                    sql,
                    New String() {"grid", New String("@"c, 40) & ("RIGHT(Codigo_Completo_Produto, 40)" & " AS " & """" & "Código" & """"), "descricao" & " AS " & """" & "Descrição" & """", "codigo" & " AS " & """" & "Código" & """"},
                    String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            Call binder.Fill("General..PRODUTO", sql, New String() {"grid", New String("@"c, 40) & ("RIGHT(Codigo_Completo_Produto, 40)" & " AS " & """" & "Código" & """"), "descricao" & " AS " & """" & "Descrição" & """", "codigo" & " AS " & """" & "Código" & """"}, True, True, Nothing)
        End If
        ' Keeps the success path from falling into the error handler.
        Exit Sub
TratarErro:
        queryFailed = True
        Call NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub
    Private Sub DetailGrid_DblClick(ByVal row As Integer, ByVal col As Integer) Handles DetailGrid.DblClick
        ' Errors while opening the form or reading the grid are skipped, and the routine
        ' continues.
        On Error Resume Next
        Dim frm As Form
        ' A row below 0 opens RecordForm14 without copying any value.
        If row < 0 Then
            frm = AppHost.AppSession.RecordForm14()
            FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, "Posicione o cursor sobre o item a ser selecionado.", 0, System.Windows.Forms.DialogResult.None)
            AppHost.AppSession.klo(DirectCast(frm, RecordForm14))
            Exit Sub
        End If
        Select Case Val(BranchComboBox.Text)
            Case 0
                frm = AppHost.AppSession.RecordForm14()
                Dim selected As Boolean = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, "Posicione o cursor sobre o item a ser selecionado.", 0, System.Windows.Forms.DialogResult.None)
                AppHost.AppSession.klo(DirectCast(frm, RecordForm14))
                If selected Then
                    ' Reads column 0 of the grid's current Row, not the row argument. The value is
                    ' copied only when ShowOrActivateForm returned True.
                    AppHost.AppSession.RecordForm14().shortCodeInput.Text = DetailGrid.TextMatrix(DetailGrid.Row, 0)
                End If
            Case Else
                frm = AppHost.AppSession.RecordForm14()
                FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, "Posicione o cursor sobre o item a ser selecionado.", 0, System.Windows.Forms.DialogResult.None)
                AppHost.AppSession.klo(DirectCast(frm, RecordForm14))
        End Select
        On Error GoTo 0
    End Sub
End Class
