' Lists records of one of two query kinds, selected in TypeBox, either in ResultGrid or through
' the print preview form. Load calls Initialize once to fill the month and kind combos, configure
' CodeBox and bind the grid. Choosing a kind rebuilds the checked ResultList that later supplies
' the ordering. Both buttons go through Consultar, which disables the form, may ask for a print
' mode, and runs Livros or Indexadores. These build SQL from CodeBox, MonthBox and the checked
' items, and the shared flags vCarregouFiltro and vErroConsulta carry the mode in and the failure
' out.
Imports NORRARA
Imports NORRARA.Visual

Partial Public NotInheritable Class QueryForm16

#Region "Variáveis"

    ''' <summary>
    ''' Consultar sets this from its Visualizar argument before calling Livros or Indexadores, which
    ''' read it to choose preview over grid.
    ''' </summary>
    Private vCarregouFiltro As Boolean
    ''' <summary>
    ''' Cleared at the start of each Consultar and set by the error handlers in Livros and
    ''' Indexadores, so Consultar can skip the status change and print output after a failed query.
    ''' </summary>
    Private vErroConsulta As Boolean
    ''' <summary>
    ''' Created in Initialize, so Initialize must run before any grid query fills it.
    ''' </summary>
    Private objTabExcel As GridBinder
    ''' <summary>
    ''' Chosen in Consultar before a preview query and passed to FinishPrintOutput once that query
    ''' succeeded.
    ''' </summary>
    Private vTipoImpressao As ModosImpressao
    ''' <summary>
    ''' Consultar marks the form as queried only while this equals Pendente.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

#End Region

#Region "Visual"

    ''' <summary>
    ''' Changing the kind invalidates earlier results: the status goes back to Pendente and the
    ''' ordering list is rebuilt for the new kind.
    ''' </summary>
    Private Sub cmbTipoConsulta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypeBox.SelectedIndexChanged

        Me.ResultList.Items.Clear()

        Me.MonthCaption.Visible = False
        Me.MonthBox.Visible = False
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Pendente)

        ' Val reads the leading number of the selected text; text with no leading number gives 0,
        ' which selects the first branch.
        Select Case Val(Me.TypeBox.Text)

            Case 0
                ' These checked items are later joined by JoinCheckedItemNames into the query's
                ' ordering.
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275624014), StringResources.GetCachedString(1275623992), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276915519), StringResources.GetCachedString(1276778758), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276915487), StringResources.GetCachedString(1276645214), String.Empty)

            Case 1
                Me.ResultList.Items.Add(StringResources.GetCachedString(1275624373), StringResources.GetCachedString(1275624391), String.Empty)
                ' Kind 1 reuses two of kind 0's items in swapped order and also shows the month
                ' selector that Indexadores reads.
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276915487), StringResources.GetCachedString(1276645214), String.Empty)
                Me.ResultList.Items.Add(StringResources.GetCachedString(1276915519), StringResources.GetCachedString(1276778758), String.Empty)
                Me.MonthCaption.Visible = True
                Me.MonthBox.Visible = True

        End Select

        ' Every item starts checked, so by default all listed entries go into the ordering.
        Me.ResultList.CheckAll(True)

    End Sub

    ''' <summary>
    ''' Grid run: the query fills ResultGrid.
    ''' </summary>
    Private Sub Consultar(ByVal Sender As System.Object, ByVal e As EventArgs) Handles QueryButton.Click

        Me.Consultar(False)

    End Sub

    ''' <summary>
    ''' Preview run: a print mode is asked for and the query goes to the preview form.
    ''' </summary>
    Private Sub HistoricosPadroes(ByVal Sender As System.Object, ByVal e As EventArgs) Handles ViewButton.Click

        Me.Consultar(True)

    End Sub

    Private Sub Consultar(ByVal Visualizar As Boolean)

        ' Livros and Indexadores read this flag instead of taking a parameter, so it must be set
        ' before they run.
        vCarregouFiltro = Visualizar
        vErroConsulta = False

        ' The form stays disabled while the query runs and is re-enabled on every exit path,
        ' including a cancelled print dialog.
        Me.Enabled = False

        Select Case Val(Me.TypeBox.Text)
            Case 0
                If Visualizar Then
                    vTipoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    ' Cancelling the print-mode dialog leaves without running a query or touching
                    ' the status.
                    If vTipoImpressao = ModosImpressao.ImprimirCancelar Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Me.Livros()
            Case 1
                If Visualizar Then
                    vTipoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If vTipoImpressao = ModosImpressao.ImprimirCancelar Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Me.Indexadores()
        End Select

        ' Livros and Indexadores catch their own errors, so control comes back here after a query.
        Me.Enabled = True

        ' Only a successful grid run marks the form Consultada; a preview or a failed run leaves
        ' the status unchanged.
        If Not Visualizar And Not vErroConsulta And Me.vConsultaOk = SituacaoConsultas.Pendente Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Consultada)
        End If

        ' Output is finished only after a successful preview query, using the mode picked before
        ' it.
        If Visualizar And Not vErroConsulta Then
            ReportHelper.FinishPrintOutput(vTipoImpressao, True, False, False, String.Empty, False)
        End If

        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    Private Sub btnPesqRapida_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LookupButton.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Me.CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    Private Sub Listagem_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        AppHost.AppSession.MainWindow.SaveLoadPreference(Me.Text, Me.Name, False)
        ' All setup is deferred to Initialize, which guards against running twice.
        Me.Initialize()

    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        AppHost.AppSession.MainWindow.SaveLoadPreference(Me.Text, Me.Name, False)
        ' The form is disposed once closed, after its preference is saved.
        MyBase.Dispose()
    End Sub

#End Region

#Region "Carregar"

    'Carrega todos os itens nas listas e opções de filtragem 
    Private vInitialized As Boolean
    ''' <summary>
    ''' Repeat calls do nothing unless aForce is True.
    ''' </summary>
    Public Overloads Sub Initialize(Optional ByVal aForce As Boolean = False)

        'Faz apenas 1 vez
        If aForce = False AndAlso vInitialized = True Then Exit Sub

        'Combo de Mês
        Me.MonthBox.Items.Clear()
        Me.MonthBox.Items.Add(StringResources.GetCachedString(1276644933))

        For iContMes As Short = 1 To 12
            ' Entry n is the month number, a separator string and the month name, so Val of the
            ' selected text later yields n.
            Me.MonthBox.Items.Add(CStr(iContMes) + StringResources.GetCachedString(1276641789) + MonthName(iContMes, False))
        Next
        ' Index 0 is the leading cached item, so Month(Today()) lands on the current month: in
        ' March it selects index 3.
        Me.MonthBox.SelectedIndex = Month(Today())

        'Combo de Tipo de Consulta
        Me.TypeBox.Items.Clear()
        Me.TypeBox.Items.Add(StringResources.GetCachedString(1276825726))
        Me.TypeBox.Items.Add(StringResources.GetCachedString(1275624413))
        ' Selecting the first kind raises TypeBox's SelectedIndexChanged handler, which is what
        ' fills ResultList.
        Me.TypeBox.SelectedIndex = 0

        'Kit
        Me.CodeBox.Configura(TiposDados.dNumero01050, Me.LookupButton, Me.ClearLink, Nothing, False)

        'Prepara Grid
        Me.objTabExcel = New GridBinder

        'Prepara tabela de view
        Me.objTabExcel.Initialize(Me.ResultGrid, False)

        FormStateHelpers.HookFormClosingSave(Me)

        ' Set last, so a call that throws part way through runs again next time.
        vInitialized = True

    End Sub

#End Region

#Region "PesquisaLivros"

    ''' <summary>
    ''' A negative row opens RecordForm11 without loading a record.
    ''' </summary>
    Private Sub Visualizar_CellDoubleClick(ByVal aLin As Integer, ByVal aCol As Integer) Handles ResultGrid.DblClick

        On Error Resume Next

        If aLin < 0 Then
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm11, False, False, True, True, StringResources.GetCachedString(1276645544), DialogMode.Normal, DialogResult.None)
        Else
            Select Case Val(Me.TypeBox.Text)
                Case 0
                    ' Only kind 0 loads a record: when the form is shown, column 0 of the grid's
                    ' current row (ResultGrid.Row, not aLin) goes into its code field.
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm11, False, False, True, True, StringResources.GetCachedString(1276645544), DialogMode.Normal, DialogResult.None) Then
                        ' Carrega cadastro da Histórico 
                        AppHost.AppSession.RecordForm11.txtCodEmpresa.Text = Me.ResultGrid.TextMatrix(Me.ResultGrid.Row, 0)
                    End If

                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm11, False, False, True, True, StringResources.GetCachedString(1276645544), DialogMode.Normal, DialogResult.None)
            End Select
        End If

        On Error GoTo 0

    End Sub

#End Region

#Region "ListaLivros"

    Private Sub Livros()

        On Error GoTo TrataErro

        Dim strSql As String
        Dim strLocalizado As String
        Dim strSqlCriterio As String

        ' Val's result is used as a Boolean, so an empty or zero code adds no criterion; code "42"
        ' gives the cached fragment followed by 42.
        strLocalizado = If(Val(Me.CodeBox.Text), StringResources.GetCachedString(1275624193) & Val(Me.CodeBox.Text), String.Empty)

        strSqlCriterio = AppSession.GetDatabase().MontaCriteriosSql(strLocalizado, True)

        ' The ordering follows the checked ResultList items built in the TypeBox handler.
        Dim selectedOrderItems As String = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, True, String.Empty)

        strSql = StringResources.GetCachedString(1275624310) & strSqlCriterio & StringResources.GetCachedString(1276644595) & selectedOrderItems

        ' Preview runs hand the title, SQL and column array to the preview form and leave; grid
        ' runs fall through to Fill with the same values.
        If vCarregouFiltro Then
            ' The column array must match the one passed to Fill so preview and grid show the same
            ' columns.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275623504), strSql, _
                New String() {StringResources.GetCachedString(1276858993), _
                    New String("@"c, 20) & StringResources.GetCachedString(1276641638), _
                    New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                    New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                    New String("@"c, 30) & StringResources.GetCachedString(1276641638), _
                    New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                    New String("@"c, 18) & StringResources.GetCachedString(1276641638)}, _
                String.Empty, -1, False, False, True, 0S, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        Me.objTabExcel.Fill(StringResources.GetCachedString(1275623504), strSql, _
            New String() {StringResources.GetCachedString(1276858993), _
                New String("@"c, 20) & StringResources.GetCachedString(1276641638), _
                New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                New String("@"c, 30) & StringResources.GetCachedString(1276641638), _
                New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                New String("@"c, 18) & StringResources.GetCachedString(1276641638)}, _
            True, True, Nothing)
        ' Leaves before the handler on success.
        Exit Sub

' The error is shown and flagged, so Consultar re-enables the form but skips the status and output.
TrataErro:
        vErroConsulta = True
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

#End Region

#Region "CadastrarHist"


    ''' <summary>
    ''' The name is re-read on every change, so NameBox follows CodeBox whether typed or filled by
    ''' the lookup.
    ''' </summary>
    Private Sub txtLocalizar_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged

        ' Val turns non-numeric input into 0 before it is appended to the condition.
        NameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(Me.CodeBox.Text), False)

    End Sub

    Public Sub OnClearLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ClearLink.LinkClicked
        ' Passes the current code into the editor's code field only when the editor was shown.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None) = True Then AppHost.AppSession.RecordEditorForm5.txtCodEmpresa.Text = Me.CodeBox.Text
    End Sub

#End Region

#Region "PesquisaIndexador"

    Private Sub Indexadores()

        On Error GoTo TrataErro

        Dim strSql As String
        Dim strLocalizado As String
        Dim strSqlCriterio As String

        ' Two optional parts: the code criterion as in Livros, and a month criterion unless the
        ' leading MonthBox item is chosen, where Val takes the month number, e.g. 3 for the third
        ' month's entry.
        strLocalizado = If(Val(Me.CodeBox.Text), StringResources.GetCachedString(1275624193) & Val(Me.CodeBox.Text), String.Empty) & _
        If(Me.MonthBox.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275623861) & Val(Me.MonthBox.Text), String.Empty)

        ' This further fragment with CDataDB's value is appended even when neither code nor month
        ' is set.
        strSqlCriterio = AppSession.GetDatabase().MontaCriteriosSql(strLocalizado & StringResources.GetCachedString(1275623914) & AppSession.GetDatabase().CDataDB(), True)

        Dim selectedOrderItems As String = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, True, String.Empty)

        strSql = StringResources.GetCachedString(1275623888) & strSqlCriterio & StringResources.GetCachedString(1276644595) & selectedOrderItems

        If vCarregouFiltro Then
            ' The title embeds the selected month text, including the leading item when no month
            ' is picked.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275627223) & Me.MonthBox.Text & StringResources.GetCachedString(1276644207), strSql, _
                New String() {StringResources.GetCachedString(1276858993), _
                    New String("@"c, 37) & StringResources.GetCachedString(1276641638), _
                    StringResources.GetCachedString(1275627023), _
                    New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                    New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                    New String("@"c, 25) & StringResources.GetCachedString(1276641638), _
                    New String("@"c, 15) & StringResources.GetCachedString(1276641638)}, _
                String.Empty, -1, False, False, True, 0S, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        ' Same title, SQL and column array as the preview branch.
        Me.objTabExcel.Fill(StringResources.GetCachedString(1275627223) & Me.MonthBox.Text & StringResources.GetCachedString(1276644207), strSql, _
            New String() {StringResources.GetCachedString(1276858993), _
                New String("@"c, 37) & StringResources.GetCachedString(1276641638), _
                StringResources.GetCachedString(1275627023), _
                New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                New String("@"c, 25) & StringResources.GetCachedString(1276641638), _
                New String("@"c, 15) & StringResources.GetCachedString(1276641638)}, _
            True, True, Nothing)
        Exit Sub

' As in Livros, the flag keeps Consultar from setting the status or finishing print output.
TrataErro:
        vErroConsulta = True
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

#End Region


End Class
