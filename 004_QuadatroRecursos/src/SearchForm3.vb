' Drives an employee query screen. The filter combo rebuilds the sort-field checklist. Both the
' query and print buttons go through ExibeDados, which stores the print flag in mbImpressao and
' calls ExecutaConsulta. ExecutaConsulta builds SQL from the search box and the checked fields,
' then either fills the grid or hands the SQL to the print preview form. Initialize must run
' first, because it creates the grid binder that ExecutaConsulta uses. Double-clicking a grid row
' opens the record edit form with that row's first column.
Imports NORRARA.Visual

Public NotInheritable Class SearchForm3
    Private iModo As ModosImpressao
    Private mbImpressao As Boolean
    Public vConsultaOk As SituacaoConsultas

    Private Sub FilterCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterCombo.SelectedIndexChanged
        ResultList.Items.Clear()

        ' Marks the query as blocked; ExibeDados lifts this only after an on-screen query while
        ' vConsultaOk is still Bloqueado.
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Bloqueado)

        ' Val("Geral") is 0, so the only filter item gets both sort fields.
        If Val(FilterCombo.Text) = 0 Then
            Me.ResultList.Items.Add("Matricula", "Matrícula", String.Empty)
            ResultList.Items.Add("Nome", "Nome", String.Empty)
        End If

        ' Every field starts checked, so the default ORDER BY is "Matricula, Nome" in list order.
        ResultList.CheckAll(True)
    End Sub

    Private Sub QueryButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        ExibeDados(False)
    End Sub

    Private Sub PrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        ExibeDados(True)
    End Sub

    Private Sub ExibeDados(ByVal pbImpressao As Boolean)

        ' Kept in a field because ExecutaConsulta takes no parameter and reads this to choose
        ' preview or grid.
        mbImpressao = pbImpressao

        Enabled = False

        If Val(FilterCombo.Text) = 0 Then
            If pbImpressao Then
                iModo = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' Cancelling re-enables the form and returns before querying, so FinishPrintOutput
                ' is never reached.
                If iModo = ModosImpressao.Cancelar Then Enabled = True : Exit Sub
            End If

            ExecutaConsulta()

        End If

        Enabled = True

        If Not pbImpressao And vConsultaOk = SituacaoConsultas.Bloqueado Then FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Desbloqueado)

        'Saida
        If pbImpressao Then ReportHelper.FinishPrintOutput(iModo, True, False, False, String.Empty, False)

        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon("Quebras_Aba_RH", 0)

        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

        Initialize(False)
    End Sub

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

        MyBase.Dispose()
    End Sub

    Private mbJaAbriu As Boolean
    Private cnUpdate As GridBinder

    Public Sub Initialize(Optional ByVal pbForcar As Boolean = False)
        ' Runs once per form unless forced. Setting SelectedIndex from -1 to 0 raises
        ' SelectedIndexChanged, which fills ResultList.
        If pbForcar OrElse Not mbJaAbriu Then
            FilterCombo.Items.Clear()

            FilterCombo.Items.Add("Geral")

            FilterCombo.SelectedIndex = 0

            cnUpdate = New GridBinder()
            cnUpdate.Initialize(DataGrid, False)

            FormStateHelpers.HookFormClosingSave(Me)
            mbJaAbriu = True
        End If
    End Sub

    Private Sub ExecutaConsulta()
        On Error GoTo TrataErro

        ' Quotes are doubled inside the LIKE literal, so O'Neil becomes O''Neil between the
        ' database's CarLike markers. An empty box leaves no criterion.
        Dim sCriterio As String = If(SearchBox.Text <> String.Empty, "Nome LIKE '" & AppSession.GetDatabase().CarLike & SearchBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & "'", String.Empty)
        sCriterio = AppSession.GetDatabase().MontaCriteriosSql(sCriterio, True)

        Dim sCampos As String = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)
        ' With no field checked, the ORDER BY clause is omitted entirely.
        Dim sSql As String = "SELECT Matricula, Nome, Cargo FROM Funcionarios" & sCriterio & If(sCampos <> String.Empty, " ORDER BY " & sCampos, String.Empty)

        If mbImpressao Then
            My.Forms.PrintPreviewForm.ConfigureSource("Consulta", sSql, New String() {"Matrícula", New String("@"c, 60) & "Nome", "Cargo"}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        ' Uses the same column headers as the print path.
        cnUpdate.Fill("Consulta", sSql, New String() {"Matrícula", New String("@"c, 60) & "Nome", "Cargo"}, True, True, Nothing)
        Exit Sub

TrataErro:
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    Private Sub Imprimir(ByVal Op As Integer, ByVal Linha As Integer) Handles DataGrid.DblClick

        ' Defina um tratamento de erro no procedimento.
        On Error Resume Next

        ' A negative Op opens an empty edit form without loading any row.
        If Op < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm11, False, False, True, True, "Cadastro", DialogMode.Normal, DialogResult.None)
        Else
            Select Case Val(FilterCombo.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm11, False, False, True, True, "Cadastro", DialogMode.Normal, DialogResult.None) Then

                        ' Val keeps only the leading number, so "123 " gives "123" and an empty
                        ' cell gives "0".
                        My.Forms.RecordEditForm11.GetCodeTextBox.Text = CStr(Val(DataGrid.TextMatrix(DataGrid.Row, 0)))

                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm11, False, False, True, True, "Cadastro", DialogMode.Normal, DialogResult.None)
            End Select
        End If

        On Error GoTo 0
    End Sub

End Class
