' Lets the user filter records by client, document, date range and checked phases, then either
' loads the matching rows into ResultGrid or sends them to a report preview and print job.
' Initialize fills the filter controls once, taking the phases from a database query, and must run
' before a search because it creates the grid loader. Both buttons go through Selecao, which sets
' mVarImpressaoResumida and calls ConsultarRI. ConsultarRI builds the WHERE text from
' iObterPeriodo, ListarFasesMarcadas and the text boxes, then uses that flag to choose preview or
' grid. Code boxes resolve names through single-field lookups as their text changes.
Imports QUAVOTRA.Visual.ModosImpressao
Imports NORRARA
Imports NORRARA.Visual.WinForms.Base
Imports QUAVOTRA
Imports QUAVOTRA.Visual
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Visual.WinForms
Imports NORRARA.Visual.WinForms.Grid


Public NotInheritable Class ConsultaForm

    'Variáveis globais
    Private mVarImpressaoResumida As Boolean
    ''' <summary>
    ''' Chosen in Selecao only for the print path and passed to RunPrintJob afterwards.
    ''' </summary>
    Private mVarModoImpressao As QUAVOTRA.Visual.ModosImpressao
    ''' <summary>
    ''' Created by Initialize, so ConsultarRI's grid branch needs Initialize to have run first.
    ''' </summary>
    Private SetCtrlDataGrid As GridLoader
    ''' <summary>
    ''' Selecao switches the style to Consultada only while this still reads NaoConsultada.
    ''' </summary>
    Public vConsultaOk As QUAVOTRA.Visual.SituacaoConsultas
    ''' <summary>
    ''' Lets Initialize skip repeat calls unless forced.
    ''' </summary>
    Private vInicializado As Boolean

    Private Sub ViewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        ' True selects the preview and print path.
        Selecao(True)
    End Sub

    Private Sub SearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        ' False loads the results into ResultGrid instead of printing.
        Selecao(False)
    End Sub

    Private Sub DocumentLookupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocumentLookupButton.Click
        FormHelpers.ShowModalForm(ResourceStrings.Lookup(735083195), DocumentBox, String.Empty, String.Empty, CriteriaForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub ClientLookupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientLookupButton.Click
        FormHelpers.ShowModalForm(ResourceStrings.Lookup(735082782), ClientCodeBox, String.Empty, String.Empty, CriteriaForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub StatusCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusCombo.SelectedIndexChanged
        ' Clearing the field list and resetting the style to NaoConsultada marks earlier results
        ' as stale once the status changes.
        ResultList.Items.Clear()
        FormHelpers.ApplyConsultaStatusStyle(Me, QUAVOTRA.Visual.SituacaoConsultas.NaoConsultada)
        ClientCodeBox.Enabled = True
        ' StatusCombo only holds "Todas", and Val of that text is 0, so this branch runs for the
        ' only entry Initialize adds.
        If Val(StatusCombo.Text) = 0 Then
            ResultList.Items.Add(ResourceStrings.Lookup(735107142), ResourceStrings.Lookup(735102742), String.Empty)
            ResultList.Items.Add(ResourceStrings.Lookup(735107129), ResourceStrings.Lookup(735102482), String.Empty)
            ResultList.Items.Add(ResourceStrings.Lookup(735107106), ResourceStrings.Lookup(735107087), String.Empty)
            ResultList.Items.Add(ResourceStrings.Lookup(735107577), ResourceStrings.Lookup(735111973), String.Empty)
            ResultList.Items.Add(ResourceStrings.Lookup(735107558), "Cliente:", String.Empty)
            ResultList.Items.Add(ResourceStrings.Lookup(735107542), ResourceStrings.Lookup(735107512), String.Empty)
            ResultList.Items.Add(ResourceStrings.Lookup(735107490), ResourceStrings.Lookup(735102834), String.Empty)
        End If
        ' Runs after the rows are added, so each new field row is passed to MarcarTodos with True.
        MarcarTodos(ResultList, True)
    End Sub

    Private Sub ConsultaForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = QUAVOTRA.ResLib.AppResLib.RecIcone("Repres")
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        ' False means a form already initialized keeps its current filter values.
        Initialize(False)
    End Sub

    Private Sub ConsultaForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        ' Disposes on close, so the next use of the default form instance gets a fresh form.
        MyBase.Dispose()
    End Sub

    Public Overloads Sub Initialize(Optional ByVal mvarForca As Boolean = False)
        Dim mvarrs As NORRARA.Dados.Recordset

        ' A second call without mvarForca returns at once and leaves user choices untouched.
        If mvarForca = False And vInicializado = True Then
            Exit Sub
        End If

        ' Variaveis locais==============================================================
        mvarrs = Nothing

        ' Tipos de data
        PeriodCombo.Items.Clear()
        ' Index 0 and index 1 here pick the two date clauses in iObterPeriodo, so order matters.
        PeriodCombo.Items.Add("Data de Previsão de entrega da proposta:")
        PeriodCombo.Items.Add(ResourceStrings.Lookup(735061598))
        PeriodCombo.SelectedIndex = 0

        ' situação
        FieldChecklist.Items.Clear()
        FieldChecklist.Items.Add("Todos")
        FieldChecklist.SetItemChecked(FieldChecklist.Items.Count - 1, False)

        With AppRuntime.GetDatabase()
            If .TBExecutaSql(ResourceStrings.Lookup(735107450), mvarrs, String.Empty, True, String.Empty, False) > 0 Then

                While Not mvarrs.EOF
                    ' Item text starts with the numeric degrau, so Val on the item later gets it
                    ' back, for example "3 - Name" gives 3.
                    FieldChecklist.Items.Add(Val(mvarrs.Value("degrau")) & " - " & mvarrs.Value("nome_fase"))
                    FieldChecklist.SetItemChecked(FieldChecklist.Items.Count - 1, False)
                    mvarrs.MoveNext()
                End While
            End If
        End With
        mvarrs = Nothing

        FieldChecklist.SelectedIndex = 0

        ' Datas
        EndDatePicker.Value = DateAdd(DateInterval.Day, -365, Today)
        StartDatePicker.Value = DateAdd(DateInterval.Month, 2, Today)

        StatusCombo.Items.Clear()
        StatusCombo.Items.Add("Todas")
        ' Selecting index 0 raises SelectedIndexChanged, which fills ResultList with the field
        ' rows.
        StatusCombo.SelectedIndex = 0

        '' Configura controles
        ClientCodeBox.Configura(NORRARA.Visual.WinForms.TiposDadosForms.InteiroPositivo, ClientLookupButton, ClientLinkLabel, 0, False)
        DocumentBox.Configura(NORRARA.Visual.WinForms.TiposDadosForms.Texto, DocumentLookupButton, DocumentLinkLabel, 0, False)

        ' A new loader is built on every full run, including forced re-initialization.
        SetCtrlDataGrid = New GridLoader
        SetCtrlDataGrid.Initialize(ResultGrid)

        FormHelpers.AttachFormClosingSave(Me)
        vInicializado = True
    End Sub

    Public Sub OnDocumentLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles DocumentLinkLabel.LinkClicked
        ' The code is copied only when ShowFormWindow returns True.
        If FormHelpers.ShowFormWindow(My.Forms.DocumentView, False, False, True, True, ResourceStrings.Lookup(735083195), System.Windows.Forms.DialogResult.None) Then
            My.Forms.DocumentView.CodeBox.Text = DocumentBox.Text
        End If
    End Sub

    Public Sub OnClientLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ClientLinkLabel.LinkClicked
        If FormHelpers.ShowFormWindow(My.Forms.ChildForm, False, False, True, True, ResourceStrings.Lookup(735082782), System.Windows.Forms.DialogResult.None) Then
            My.Forms.ChildForm.CodeBox.Text = ClientCodeBox.Text
        End If
    End Sub

    Private Sub Selecao(ByVal vSim As Boolean)

        mVarImpressaoResumida = vSim

        ' The form stays disabled during the query; every exit path below sets Enabled back to
        ' True.
        Enabled = False

        If Val(StatusCombo.Text) = 0 Then
            If vSim = True Then
                ' Modo de impressão
                mVarModoImpressao = ReportFormatting.SelectPrintMode(False, True, Nothing, String.Empty)

                ' A cancelled print-mode choice stops before any query runs.
                If mVarModoImpressao = QUAVOTRA.Visual.ModosImpressao.Cancelado Then
                    Enabled = True
                    Exit Sub
                End If
            End If

            ConsultarRI()
        End If

        Enabled = True

        If Not vSim And vConsultaOk = QUAVOTRA.Visual.SituacaoConsultas.NaoConsultada Then
            FormHelpers.ApplyConsultaStatusStyle(Me, QUAVOTRA.Visual.SituacaoConsultas.Consultada)
        End If

        If vSim Then
            ' Prints only after ConsultarRI has loaded the preview content with the same mode
            ' chosen above.
            ReportFormatting.RunPrintJob(mVarModoImpressao, True, False, False, String.Empty, False)
        End If

        BringToFront()
        SelecionaObjeto(Me, True, True)

    End Sub

    Private Sub ConsultarRI()

        Try

            Dim vSql2 As String
            Dim varsql As String
            Dim WhereBusca As String

            ' Each filter adds a fragment or nothing: a client code of 12 gives " and
            ' pv.cli_ent_cod = 12", and the document filter applies only when DocumentNameBox
            ' holds a resolved name, with single quotes doubled.
            WhereBusca = If(Val(ClientCodeBox.Text) <> 0, " and pv.cli_ent_cod = " & Val(ClientCodeBox.Text), String.Empty) & _
                iObterPeriodo() & _
                ListarFasesMarcadas() & _
                If(DocumentNameBox.Text = String.Empty, String.Empty, _
                   ResourceStrings.Lookup(735107373) & DocumentBox.Text.Replace("'", "''") & ResourceStrings.Lookup(735107747))

            WhereBusca = AppRuntime.GetDatabase().MontaCriteriosSql(WhereBusca, True)

            '' Lista de campos selecionados
            vSql2 = FormHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
            ' The separator is added only when at least one field row is checked.
            vSql2 = ResourceStrings.Lookup(735109703) & If(vSql2 <> String.Empty, ResourceStrings.Lookup(735078907), String.Empty) & vSql2

            ' WhereBusca is inserted twice, so both parts of the statement use the same filters.
            varsql = ResourceStrings.Lookup(735107737) & WhereBusca
            varsql &= ResourceStrings.Lookup(735107960)
            varsql = varsql & ResourceStrings.Lookup(735107946) & WhereBusca
            varsql = varsql & ResourceStrings.Lookup(735079340) & vSql2

            ' Preview and grid receive the same SQL and the same eight-entry format array; only
            ' the target differs.
            If mVarImpressaoResumida Then
                My.Forms.ReportPreviewForm.LoadContent(ResourceStrings.Lookup(735106223), varsql, _
                    New String() {ResourceStrings.Lookup(735082116), ResourceStrings.Lookup(735110984), ResourceStrings.Lookup(735074595), ResourceStrings.Lookup(735074595), ResourceStrings.Lookup(735112756) & ReportFormatting.BuildSignPrefix(True), ResourceStrings.Lookup(735110984), New String("@"c, 40) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735106187)}, _
                    String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty)
            Else
                SetCtrlDataGrid.LoadData(ResourceStrings.Lookup(735106223), varsql, _
                    New String() {ResourceStrings.Lookup(735082116), ResourceStrings.Lookup(735110984), ResourceStrings.Lookup(735074595), ResourceStrings.Lookup(735074595), ResourceStrings.Lookup(735112756) & ReportFormatting.BuildSignPrefix(True), ResourceStrings.Lookup(735110984), New String("@"c, 40) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735106187)}, _
                    True, True, Nothing)
            End If

        Catch ex As Exception
            ' Any failure while building or loading is passed to ExibeErros, so Selecao still
            ' re-enables the form.
            ExibeErros(ex, String.Empty)
        End Try
    End Sub

    Private Sub DocumentBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DocumentBox.TextChanged
        ' Runs on every keystroke; quotes are doubled before the code is put into the lookup
        ' condition.
        DocumentNameBox.Text = AppRuntime.GetDatabase().TBLerCampoTabela(ResourceStrings.Lookup(735062213), ResourceStrings.Lookup(735083059), ResourceStrings.Lookup(735052050) & DocumentBox.Text.Replace("'", "''") & ResourceStrings.Lookup(735076448), False)
    End Sub

    Private Sub ClientCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClientCodeBox.TextChanged
        ' Val turns empty or non-numeric text into 0, so the lookup still gets a numeric
        ' condition.
        ClientNameBox.Text = AppRuntime.GetDatabase().TBLerCampoTabela("entidades", "nome_ent", "id_entidade = " & Val(ClientCodeBox.Text), False)
    End Sub

    Private Sub ResultGrid_DblClick(ByVal Row As Integer, ByVal Col As Short) Handles ResultGrid.DblClick
        ' Any error in this handler is skipped silently until error handling is reset at the end.
        On Error Resume Next
        ' A negative row opens SettingsForm without loading a record.
        If Row < 0 Then
            FormHelpers.ShowFormWindow(My.Forms.SettingsForm, False, False, True, True, ResourceStrings.Lookup(735082618), System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(StatusCombo.Text)
                Case 0
                    If FormHelpers.ShowFormWindow(My.Forms.SettingsForm, False, False, True, True, ResourceStrings.Lookup(735082618), System.Windows.Forms.DialogResult.None) Then
                        ' Reads column 0 of the grid's current row, not the Row argument, and
                        ' loads a record only when the code is nonzero.
                        If Val(ResultGrid.TextMatrix(ResultGrid.Row, 0)) <> 0 Then
                            My.Forms.SettingsForm.CodeBox.Text = CStr(Val(ResultGrid.TextMatrix(ResultGrid.Row, 0)))
                            My.Forms.SettingsForm.CarregaRegistro()
                        End If
                    End If
                Case Else
                    FormHelpers.ShowFormWindow(My.Forms.SettingsForm, False, False, True, True, ResourceStrings.Lookup(735082618), System.Windows.Forms.DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

    Private Function ListarFasesMarcadas() As String
        ' An empty string means no phase filter, as when nothing or "Todos" is checked.
        If FieldChecklist.CheckedIndices.Count <= 0 OrElse FieldChecklist.GetItemChecked(0) Then
            Return String.Empty
        Else
            Dim vLista As String = String.Empty
            For i As Integer = 0 To FieldChecklist.Items.Count - 1
                If FieldChecklist.GetItemChecked(i) Then
                    ' With "2 - A" and "5 - B" checked, the result is the prefix, 2 and the
                    ' suffix, then the separator, then the prefix, 5 and the suffix.
                    vLista = vLista & If(vLista = String.Empty, String.Empty, ResourceStrings.Lookup(735111707)) & ResourceStrings.Lookup(735111694) & Val(FieldChecklist.Items(i)) & ResourceStrings.Lookup(735079340)
                End If
            Next
            ' The whole list is wrapped in an opening and closing fragment.
            vLista = ResourceStrings.Lookup(735063986) & vLista & ResourceStrings.Lookup(735068895)
            Return vLista
        End If
    End Function

    Private Function iObterPeriodo() As String
        Dim vPeriodo As String = String.Empty
        ' Any index other than 0 or 1, such as -1 with nothing selected, returns an empty string
        ' and adds no date filter.
        Select Case PeriodCombo.SelectedIndex
            Case 0
                vPeriodo = ResourceStrings.Lookup(735106163) & AppRuntime.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & ResourceStrings.Lookup(735106122) & AppRuntime.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True)
            Case 1
                vPeriodo = ResourceStrings.Lookup(735106085) & AppRuntime.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & ResourceStrings.Lookup(735106553) & AppRuntime.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True)
        End Select
        Return vPeriodo
    End Function

End Class
