' Search form for records. The user sets filters: name, two state codes, a numeric code, a state
' combo, a date range and checked type names. The Query button fills RecordGrid through a
' GridBinder, and the View button sends the same SQL to PrintPreviewForm. ExibirResultadoConsulta
' sets vVisualizar and, when viewing, vModo. PreparaBusca reads vVisualizar to pick the output,
' and vModo is passed to FinishPrintOutput afterwards. Initialize must run before any search
' because it creates AFControle; Load calls it. Double-clicking a grid row opens DocumentEntryForm
' and copies that row's first four columns into it.
Imports NORRARA.Visual
Imports NORRARA

Public NotInheritable Class RecordSearchForm

#Region " Local Variables "
    ''' <summary>
    ''' Print mode returned by SelectPrintMode, where -1 is treated as a cancel; it is kept until
    ''' FinishPrintOutput runs after the search.
    ''' </summary>
    Private vModo As ModosImpressao
    ''' <summary>
    ''' Set at the start of every ExibirResultadoConsulta call and read by PreparaBusca to choose
    ''' between the preview and the grid.
    ''' </summary>
    Private vVisualizar As Boolean
    ''' <summary>
    ''' Created only in Initialize, so PreparaBusca needs Initialize to have run first.
    ''' </summary>
    Private AFControle As GridBinder
#End Region

#Region " Public Variables "
    ''' <summary>
    ''' Compared with ListaNaoAtualizada after a plain query to decide whether the form is restyled
    ''' as updated.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas
#End Region

#Region " Private Functions "
    Private Sub QuickSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        ' Passes the same "90" key that OnLookupLinkClicked uses when opening CategoryLookupForm.
        FormStateHelpers.ShowLookupDialog("90", CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub CompanyCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompanyCombo.SelectedIndexChanged
        ' A company change makes the current results stale, so the list is emptied and the form is
        ' styled as not updated.
        ResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.ListaNaoAtualizada)

        Select Case Val(CompanyCombo.Text)
            Case 0, 1
                ResultList.Items.Add("Tabelionato", "Tabel", "")
                ResultList.Items.Add("Ag Porto", "Port", "")
                ResultList.Items.Add("Ag Aéreo", "Aer", "")
                ResultList.Items.Add("Detran", "Det", "")
                ResultList.Items.Add("Administrativo", "Adm", "")
        End Select

        ' Checking every type means the first search filters on all of them in PreparaBusca's IN
        ' clause.
        ResultList.CheckAll(True)
    End Sub

    Private Sub QueryButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        ExibirResultadoConsulta(False)
    End Sub

    Private Sub ViewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        ExibirResultadoConsulta(True)
    End Sub

    Private Sub ExibirResultadoConsulta(ByVal Visualizar As Boolean)
        vVisualizar = Visualizar
        ' The form is disabled while the search runs; it is re-enabled on a cancel below or after
        ' PreparaBusca returns.
        Me.Enabled = False
        ' Only a combo value of 0 runs a search; any other value skips straight to the re-enable
        ' and focus steps.
        If Val(CompanyCombo.Text) = 0 Then
            If Visualizar Then
                vModo = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If vModo = -1 Then Me.Enabled = True : Exit Sub
            End If
            PreparaBusca()
        End If
        Me.Enabled = True
        ' Only a plain query, never a preview, flips the status from not updated to updated.
        If Not Visualizar And vConsultaOk = SituacaoConsultas.ListaNaoAtualizada Then FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.ListaAtualizada)
        If Visualizar Then ReportHelper.FinishPrintOutput(vModo, True, False, False, String.Empty, False)
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    Private Sub RecordSearchForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon("Icon_pesquisa.ico", 0)
        ' FormClosed makes the same call with the same arguments.
        My.Forms.MainForm.UpdateWindowList(Text, Me.Name, False)

        Initialize()
    End Sub

    Private Sub RecordSearchForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.UpdateWindowList(Text, Me.Name, False)
        Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal ForcarInicializacao As Boolean = False)
        ' Static locals in an instance method live per form instance, so repeated calls skip setup
        ' unless ForcarInicializacao is True.
        Static PrimeiroLoadDone As Boolean
        If ForcarInicializacao OrElse Not PrimeiroLoadDone Then
            ' 1/1/1753 is the earliest value a DateTimePicker accepts, so the default range covers
            ' everything up to today.
            StartDatePicker.Value = #1/1/1753#
            EndDatePicker.Value = Today

            StateCombo.Items.Clear()
            StateCombo.Items.Add("Todos")
            StateCombo.Items.Add("Usuário Interno")
            StateCombo.Items.Add("Controle de Qualidade")
            StateCombo.Items.Add("Control Log Indexação")
            StateCombo.SelectedIndex = 0

            CompanyCombo.Items.Clear()
            CompanyCombo.Items.Add("Todos os Atos")
            ' Moving from no selection to index 0 raises SelectedIndexChanged, which fills
            ' ResultList and checks all types.
            CompanyCombo.SelectedIndex = 0

            UpperTextBox.Configura(TiposDados.Texto, Nothing, Nothing, 0, False)
            LowerTextBox.Configura(TiposDados.Texto, Nothing, Nothing, 0, False)
            CodeTextBox.Configura(TiposDados.Numerico, QuickSearchButton, LookupLink, 0, False)

            AFControle = New GridBinder
            AFControle.Initialize(RecordGrid, False)

            FormStateHelpers.HookFormClosingSave(Me)
            PrimeiroLoadDone = True
        End If
    End Sub

#Region "Preparação da busca"
    ''' <summary>
    ''' Rotina para selecionar o resultado
    ''' </summary>
    ''' <param name="Linha">Linha do resultado</param>
    Private Sub SelectResultado(ByVal Linha As Integer, ByVal Index As Integer) Handles RecordGrid.DblClick
        ' Any error in the body, such as a failed grid read, is ignored.
        On Error Resume Next
        ' A negative row opens an empty DocumentEntryForm without copying any values.
        If Linha < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.DocumentEntryForm, False, False, True, True, "", DialogMode.Normal, DialogResult.None)
        Else
            Select Case Val(CompanyCombo.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.DocumentEntryForm, False, False, True, True, "", DialogMode.Normal, DialogResult.None) Then
                        ' The values come from RecordGrid.Row, the grid's current row, not from
                        ' the Linha argument, and are copied only when ShowOrActivateForm returns
                        ' True.
                        My.Forms.DocumentEntryForm.CodigoDocBox.Text = RecordGrid.TextMatrix(RecordGrid.Row, 0)
                        My.Forms.DocumentEntryForm.CodigoEmitidoBox.Text = RecordGrid.TextMatrix(RecordGrid.Row, 1)
                        My.Forms.DocumentEntryForm.NumeroBox.Text = RecordGrid.TextMatrix(RecordGrid.Row, 2)
                        My.Forms.DocumentEntryForm.CodigoAlvoBox.Text = RecordGrid.TextMatrix(RecordGrid.Row, 3)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.DocumentEntryForm, False, False, True, True, "", DialogMode.Normal, DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub
#End Region

    Private Sub PreparaBusca()
        On Error GoTo ErrorHandler

        Dim strWhere As String

        ' Each filter is appended only when its field is filled, and single quotes are doubled, so
        ' D'Ávila becomes D''Ávila; CarLike wraps the name on both sides.
        strWhere = If(NameTextBox.Text = String.Empty, _
                       String.Empty, _
                       "UPPER(infocont_ato.cod_ato) " & AppSession.GetDatabase().CarLike & Replace(NameTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & "")
        strWhere &= If(UpperTextBox.Text = String.Empty, _
                       String.Empty, _
                       "infocont_ato.cod_estado = '" & Replace(UpperTextBox.Text, "'", "''") & "")
        strWhere &= If(LowerTextBox.Text = String.Empty, _
                       String.Empty, _
                       "infocont_ato.cod_estado = '" & Replace(LowerTextBox.Text, "'", "''") & "")
        ' Val stops at the first non-digit, so "12abc" filters on 12, and blank or non-numeric
        ' text gives 0 and no code filter.
        strWhere &= If(Val(CodeTextBox.Text) = 0, _
               String.Empty, _
               "infocont_ato.cod_ato = " & Val(CodeTextBox.Text))

        strWhere &= If(StateCombo.Text = "Todos", _
                       String.Empty, _
                       "infocont_ato.fk_email_deitado = " & StateCombo.SelectedIndex)

        ' The date range is always added, so a form with no other input still filters from the
        ' start date to the end date.
        strWhere &= "infocont_ato.dh_inclusao_ato >= " & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) & _
                    "infocont_ato.dh_inclusao_ato <= " & AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True)
        strWhere = AppSession.GetDatabase().MontaCriteriosSql(strWhere, True)

        Dim strWhereTipos As String

        strWhereTipos = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        ' The IN prefix is added only when JoinCheckedItemNames returns non-blank text, i.e. when
        ' at least one type is checked.
        strWhereTipos = "" & If(Trim(strWhereTipos) = String.Empty, String.Empty, "email_deitado.tipo IN ") & strWhereTipos

        Dim strSQL As String

        strSQL = "SELECT * FROM " & AppSession.GetDatabase().CDataDB() & _
                 "" & strWhere

        strSQL = strSQL & "" & strWhereTipos

        ' Both branches pass the same 11-element format array, so any column layout change must be
        ' made in both.
        If vVisualizar Then
            My.Forms.PrintPreviewForm.ConfigureSource("Procurando...", strSQL, New String() {CStr(-1), "", New String("@"c, 20) & "", New String("@"c, 20) & "", "", "", New String("@"c, 25) & "", "" & ReportHelper.BuildDelimiterText(True), "", "", ""}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            AFControle.Fill("Procurando...", strSQL, New String() {CStr(-1), "", New String("@"c, 20) & "", New String("@"c, 20) & "", "", "", New String("@"c, 25) & "", "" & ReportHelper.BuildDelimiterText(True), "", "", ""}, True, True, Nothing)
        End If
        Exit Sub
ErrorHandler:
        ' Any error while building or running the query is reported through Geral.ExibeErros
        ' instead of propagating.
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub
#End Region

    Public Sub OnCodeLabelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLabel.Click
        If FormStateHelpers.ShowOrActivateForm(My.Forms.ControlHandle, False, False, True, True, "", DialogMode.Normal, DialogResult.None) Then
            ' UpperTextBox, not CodeTextBox, supplies the value copied into ControlHandle.
            My.Forms.ControlHandle.CodeTextBox.Text = UpperTextBox.Text
        End If
    End Sub

    Public Sub OnLookupLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LookupLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CategoryLookupForm, False, False, True, True, "90", DialogMode.Normal, DialogResult.None) Then
            My.Forms.CategoryLookupForm.CodeTextBox.Text = CodeTextBox.Text
        End If
    End Sub

    Private Sub CodeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeTextBox.TextChanged
        ' Runs on every keystroke; blank text makes Val return 0, giving the lookup condition
        ' cod_adm=0.
        DescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela("usadm_nome", "nome_adm_antigo", "cod_adm=" & Val(CodeTextBox.Text), False)
    End Sub

End Class
