' A search form that builds one SQL query from an optional filter text and the criteria checked in
' ResultList, then either fills ReportGrid with the results or hands the query to the print
' preview form. Load sets focus, registers the window with the main form, and calls Initialize,
' which fills the search combo and creates the grid binder. Both buttons go through ExecutarBusca,
' which disables the form, asks for a print mode when printing, and runs MontaSelect. The flags
' flImprimirRelatorio and flErroConsulta carry the chosen mode into MontaSelect and carry any
' failure back out. Double-clicking a grid row opens the maintenance form for that row's code.
Imports NORRARA

Public NotInheritable Class QueryForm12
    Private modoImpressao As Visual.ModosImpressao
    ''' <summary>
    ''' Set by ExecutarBusca before MontaSelect runs, so MontaSelect knows whether to fill the grid
    ''' or configure the preview.
    ''' </summary>
    Dim flImprimirRelatorio As Boolean
    ''' <summary>
    ''' Reset to False at the start of each search and set only by the error handler in MontaSelect.
    ''' </summary>
    Dim flErroConsulta As Boolean
    Private gridResultados As GridBinder
    ''' <summary>
    ''' Compared with Ok after a grid search to decide whether the form switches to the Nova status
    ''' style.
    ''' </summary>
    Public vConsultaOk As Visual.SituacaoConsultas

#Region "Form Events"
    ''' <summary>
    ''' Val returns 0 for any text that does not start with a number, so such entries also rebuild
    ''' the two default criteria rows. Every row is checked afterwards, which means a search uses
    ''' all criteria until the user unchecks some.
    ''' </summary>
    Private Sub cmbBuscas_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmbBuscas.SelectedIndexChanged
        ResultList.Items.Clear()
        Call FormStateHelpers.ApplyQueryStatusStyle(Me, Visual.SituacaoConsultas.Ok)

        If Val(cmbBuscas.Text) = 0 Then
            ResultList.Items.Add(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276778758), String.Empty)
            ResultList.Items.Add(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276819533), String.Empty)
        End If

        ResultList.CheckAll(True)
    End Sub

    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SearchButton.Click
        Call ExecutarBusca(False)
    End Sub

    Private Sub Command4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PreviewButton.Click
        Call ExecutarBusca(True)
    End Sub

    Private Sub QueryForm12_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        Call Visual.Forms.Foco(txtBuscas, True, True)
        Call My.Forms.MainForm.RefreshAndSelectWindow(Me.Text, Me.Name, False)

        Call Me.Initialize(False)
    End Sub

    Private Sub QueryForm12_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call My.Forms.MainForm.RefreshAndSelectWindow(Me.Text, Me.Name, False)
        Call MyBase.Dispose()
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' The query runs only when the combo text evaluates to 0 under Val. The form is re-enabled on
    ''' every path that does not raise an error, including when the print dialog is cancelled.
    ''' </summary>
    Private Sub ExecutarBusca(ByVal flImprimir As Boolean)
        flImprimirRelatorio = flImprimir
        flErroConsulta = False

        Me.Enabled = False
        If Val(cmbBuscas.Text) = 0 Then
            If flImprimir Then
                modoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' A mode of -1 means the print-mode dialog was cancelled, so nothing is queried or
                ' printed.
                If modoImpressao = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Call MontaSelect()
        End If
        Me.Enabled = True

        ' The Nova style is applied only after a grid search that did not fail.
        If (Not flImprimir) And (Not flErroConsulta) And (vConsultaOk = Visual.SituacaoConsultas.Ok) Then Call FormStateHelpers.ApplyQueryStatusStyle(Me, Visual.SituacaoConsultas.Nova)
        If flImprimir And Not flErroConsulta Then Call ReportHelper.FinishPrintOutput(modoImpressao, True, False, False, String.Empty, False)
        Me.BringToFront()

        Call Visual.Forms.Foco(Me, True, True)
    End Sub

    Public Sub Initialize(Optional ByVal resetar As Boolean = False)
        ' A Static local keeps its value for the life of this form instance, so later calls do
        ' nothing unless resetar is True. A reset clears the combo and replaces the grid binder
        ' with a new one.
        Static jaCarregou As Boolean

        If resetar OrElse Not jaCarregou Then
            cmbBuscas.Items.Clear()
            cmbBuscas.Items.Add(StringResources.GetCachedString(1276825726))
            cmbBuscas.SelectedIndex = 0

            gridResultados = New GridBinder()
            Call gridResultados.Initialize(ReportGrid, False)
            Call FormStateHelpers.HookFormClosingSave(Me)

            jaCarregou = True
        End If
    End Sub

    Private Sub MontaSelect()
        ' Errors are shown here and flagged, so ExecutarBusca re-enables the form but skips the
        ' status style and the print output.
        On Error GoTo ErrorHandler

        Dim strCriterios As String
        Dim strSql As String
        Dim strBuscas As String

        ' Single quotes are doubled so the text stays inside the SQL literal, so O'Neil becomes
        ' O''Neil. The database's CarLike wildcard is placed on both sides of the text. Empty text
        ' adds no filter clause.
        strBuscas = If(txtBuscas.Text <> "", StringResources.GetCachedString(1276832622) & AppSession.GetDatabase().CarLike & txtBuscas.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty)

        strCriterios = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)
        strSql = StringResources.GetCachedString(1275624489) & strBuscas & StringResources.GetCachedString(1276644595) & strCriterios

        If flImprimirRelatorio Then
            ' The preview receives the same SQL and column definitions as the grid, then the
            ' method returns before the grid is filled.
            Call My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275624573), strSql, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        Call gridResultados.Fill(StringResources.GetCachedString(1275624573), strSql, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)

        Exit Sub
ErrorHandler:
        flErroConsulta = True
        Call Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Errors are silently skipped. A negative item opens the maintenance form without a code.
    ''' Otherwise, if the form is shown, its code box gets the numeric value of column 0 in the
    ''' current row, and non-numeric text becomes "0".
    ''' </summary>
    Private Sub ExibeSubFormEmpresa(ByVal item As Integer, ByVal inCodEmp As Integer) Handles ReportGrid.DblClick
        On Error Resume Next

        Dim done As Boolean

        If item < 0 Then
            Call FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm6, False, False, True, True, StringResources.GetCachedString(1276646269), CType(0, DialogMode), System.Windows.Forms.DialogResult.None)
        Else
            done = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm6, False, False, True, True, StringResources.GetCachedString(1276646269), CType(0, DialogMode), System.Windows.Forms.DialogResult.None)
            If done Then
                My.Forms.RecordMaintenanceForm6.CodeTextBox.Text = CStr(Val(ReportGrid.TextMatrix(ReportGrid.Row, 0)))
            End If
        End If
        On Error GoTo 0
    End Sub

#End Region
End Class
