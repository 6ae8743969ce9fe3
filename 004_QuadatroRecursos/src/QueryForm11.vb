''' <summary>
''' A query form that turns the user's filter choices into a SQL statement and either fills the
''' on-screen result grid or sends the statement to the print preview form. Load calls Initialize,
''' which fills the lists once and creates the grid binder. Both the Query and View buttons go
''' through lnkReduzTela_LinkClicked, which saves its flag in _currentSender for ExecutaConsulta to
''' choose the output. ExecutaConsulta reports failure through _consultaFalhou, which the caller
''' checks before updating the status style or finishing print output. Changing the type combo
''' rebuilds the column list and marks the results as outdated.
''' </summary>
Public NotInheritable Class QueryForm11

#Region "Atributos"
    '==== GERAIS ==========================================================================

    'Modos de Impressão
    Private _modoImpressao As NORRARA.Visual.ModosImpressao

    'Indica que a consulta foi chamada a partir de Visualizar
    Private _currentSender As Boolean

    ''' <summary>
    ''' Created and bound to ResultGrid in Initialize, so the grid path of ExecutaConsulta depends
    ''' on Initialize having run first.
    ''' </summary>
    Private _gridBinder As GridBinder

    'Indica que a última execução da consulta terminou em erro
    Private _consultaFalhou As Boolean

    'Indica que a consulta não teve nenhuma alteração interna pós consulta
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

    'CONTROLE DA INICIALIZAÇÃO DOS OBJETOS VISUAIS ATRELADOS A UMA FKEY
    Private initialized As Boolean
#End Region

#Region "PublicSubs"
    ''' <summary>
    ''' The body runs only on the first call unless forceInitialize is True. A forced call clears
    ''' and refills every list, creates a new GridBinder and calls HookFormClosingSave again.
    ''' </summary>
    Public Sub Initialize(Optional forceInitialize As Boolean = False)
        'propriedades
        If forceInitialize OrElse Me.initialized = False Then
            ' The default range ends 30 days after today, and the start is fixed far in the past,
            ' so by default the end date does most of the limiting.
            EndDatePicker.Value = DateAdd(DateInterval.Day, 30, Today)
            StartDatePicker.Value = #1/1/1753#

            ' ExecutaConsulta reads these three entries by position (indices 0, 1 and 2), so their
            ' order must match its three status fragments.
            StatusList.Items.Clear()
            StatusList.Items.Add(StringResources.GetCachedString(1276824889))
            StatusList.Items.Add(StringResources.GetCachedString(1276824844))
            StatusList.Items.Add(StringResources.GetCachedString(1276940517))
            ' Selecting an item does not check it. Only checked items affect the filter, so on a
            ' fresh form the status filter is off.
            StatusList.SelectedIndex = 0

            ' ExecutaConsulta filters on Val of each checked item's text, so the leading numeric
            ' part of each entry is what reaches the SQL.
            CategoryList.Items.Clear()
            CategoryList.Items.Add(StringResources.GetCachedString(1276888878))
            CategoryList.Items.Add(StringResources.GetCachedString(1276888712))
            CategoryList.Items.Add(StringResources.GetCachedString(1276888734))
            CategoryList.Items.Add(StringResources.GetCachedString(1276888824))
            CategoryList.Items.Add(StringResources.GetCachedString(1276888794))
            CategoryList.Items.Add(StringResources.GetCachedString(1276888624))
            CategoryList.Items.Add(StringResources.GetCachedString(1276888596))
            CategoryList.Items.Add(StringResources.GetCachedString(1276888683))
            CategoryList.Items.Add(StringResources.GetCachedString(1276888701))
            CategoryList.Items.Add(StringResources.GetCachedString(1276888653))
            CategoryList.Items.Add(StringResources.GetCachedString(1276888998))
            CategoryList.Items.Add(StringResources.GetCachedString(1276888967))
            CategoryList.Items.Add(StringResources.GetCachedString(1276888981))
            CategoryList.Items.Add(StringResources.GetCachedString(1276889072))
            CategoryList.Items.Add(StringResources.GetCachedString(1276889028))
            CategoryList.Items.Add(StringResources.GetCachedString(1276889048))

            'primeiro campo
            TypeComboBox.Items.Clear()
            ' With only one entry here, setting SelectedIndex to 0 changes the index from -1 and
            ' raises SelectedIndexChanged, so VarreCheckedListBox fills ItemListView.
            TypeComboBox.Items.Add(StringResources.GetCachedString(1276825726))
            TypeComboBox.SelectedIndex = 0

            With SecondCodeBox
                ' Links the code box, which holds integers, to its lookup button and link label.
                .Configura(NORRARA.Visual.TiposDados.Inteiro, SecondLookupButton, SecondCodeLinkLabel, 0, False)
            End With

            With CodeBox
                .Configura(NORRARA.Visual.TiposDados.Inteiro, CodeLookupButton, CodeLinkLabel, 0, False)
            End With

            ' A new binder is made on every initializing pass, which replaces any earlier one.
            _gridBinder = New GridBinder()
            _gridBinder.Initialize(ResultGrid, False)

            FormStateHelpers.HookFormClosingSave(Me)

            Me.initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Opens CustomerForm2 and passes the code from SecondCodeBox, normalized with Val, so "12abc"
    ''' becomes "12" and a blank box becomes "0".
    ''' </summary>
    Public Sub OnCodeLookupLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SecondCodeLinkLabel.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), 0, System.Windows.Forms.DialogResult.None) Then
            My.Forms.CustomerForm2.CodeBox.Text = CStr(Val(SecondCodeBox.Text))
        End If
    End Sub

    ''' <summary>
    ''' Does the same for RecordEditorForm5, passing the normalized code from CodeBox.
    ''' </summary>
    Public Sub OnSecondCodeLookupLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeLinkLabel.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), 0, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditorForm5.CodeBox.Text = CStr(Val(CodeBox.Text))
        End If
    End Sub
#End Region

#Region "PrivateSubs"

    ''' <summary>
    ''' Registers the window with the main form's window list before the one-time initialization.
    ''' </summary>
    Private Sub QueryTelaLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        My.Forms.MainForm.UpdateWindowList(Text, Me.Name, False)
        Initialize(False)
    End Sub

    ''' <summary>
    ''' After the form closes, it is removed from the window list and the form is disposed.
    ''' </summary>
    Private Sub QueryTelaUnload(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.UpdateWindowList(Text, Me.Name, False)

        'DESTRÓI TELA
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' ehGrande is True when the call comes from View (print output) and False when it comes from
    ''' Query (grid). The form is disabled while the query runs.
    ''' </summary>
    Private Sub lnkReduzTela_LinkClicked(ByVal ehGrande As Boolean)
        '1. DESABILITA TELA
        _currentSender = ehGrande
        _consultaFalhou = False
        Me.Enabled = False

        '2. GERA CONSULTA COMPLETA
        If Val(TypeComboBox.Text) = 0 Then
            If ehGrande Then
                _modoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' A print mode of -1 cancels the request: the form is re-enabled and nothing is
                ' queried.
                If _modoImpressao = -1 Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            ExecutaConsulta()
        End If

        '3. ABILITA TELA
        Me.Enabled = True
        ' The results are marked up to date only after a grid query that succeeded and was
        ' previously marked outdated.
        If Not ehGrande And Not _consultaFalhou And Me.vConsultaOk = NORRARA.Visual.SituacaoConsultas.Desatualizada Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Atualizada)
        End If
        ' Print output is finished only when the query did not fail.
        If ehGrande And Not _consultaFalhou Then
            ReportHelper.FinishPrintOutput(_modoImpressao, True, False, False, String.Empty, False)
        End If
        Me.BringToFront()

        '4. FOCA CONTROLE DE PESQUISA
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

#Region "ExecutaConsulta"

    ''' <summary>
    ''' Any runtime error jumps to Erro, which sets _consultaFalhou and shows the error instead of
    ''' letting it propagate.
    ''' </summary>
    Private Sub ExecutaConsulta()
        On Error GoTo Erro

        Dim strCriterios As String = String.Empty
        Dim linha As Int16
        Dim strColunasConsulta As String
        Dim strSQL As String

        ' A category criterion is added only when some, but not all, items are checked. With none
        ' or all checked, no category fragment is added. For example, with 3 of 16 checked, three
        ' fragments are appended.
        If CategoryList.CheckedIndices.Count < CategoryList.Items.Count And CategoryList.CheckedIndices.Count > 0 Then
            For linha = 0 To CategoryList.Items.Count - 1
                If CategoryList.GetItemChecked(linha) Then
                    strCriterios = strCriterios & StringResources.GetCachedString(1276943790) & Val(CategoryList.Items(linha))
                End If
            Next
        End If

        ' Single quotes in the text filters are doubled, so O'Neil becomes O''Neil, and each value
        ' is wrapped in the database's CarLike marker on both sides. A code filter is added only
        ' when Val of its box is not zero, so a blank box or 0 means no filter. Each checked box
        ' appends its Boolean value. Status follows the same some-but-not-all rule as categories.
        ' The two date bounds are always appended through CDataDB.
        strCriterios = strCriterios & _
            If(DescriptionTextBox.Text <> String.Empty, StringResources.GetCachedString(1276943756) & AppSession.GetDatabase().CarLike & DescriptionTextBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
            If(ReferenceTextBox.Text <> String.Empty, StringResources.GetCachedString(1276943862) & AppSession.GetDatabase().CarLike & ReferenceTextBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
            If(Val(SecondCodeBox.Text) <> 0, StringResources.GetCachedString(1276943833) & Val(SecondCodeBox.Text), String.Empty) & _
            If(Val(CodeBox.Text) <> 0, StringResources.GetCachedString(1276943618) & Val(CodeBox.Text), String.Empty) & _
            If(CheckBoxFilter1.Checked = True, StringResources.GetCachedString(1276943712) & CheckBoxFilter1.Checked, String.Empty) & _
            If(CheckBoxFilter2.Checked = True, StringResources.GetCachedString(1276943691) & CheckBoxFilter2.Checked, String.Empty) & _
            If(CheckBoxFilter3.Checked = True, StringResources.GetCachedString(1276943025) & CheckBoxFilter3.Checked, String.Empty) & _
            If(CheckBoxFilter4.Checked = True, StringResources.GetCachedString(1276943007) & CheckBoxFilter4.Checked, String.Empty) & _
            If(CheckBoxFilter5.Checked = True, StringResources.GetCachedString(1276943044) & CheckBoxFilter5.Checked, String.Empty) & _
            If(StatusList.CheckedIndices.Count >= StatusList.Items.Count Or StatusList.CheckedIndices.Count <= 0, String.Empty, _
             If(StatusList.GetItemChecked(0) = True, StringResources.GetCachedString(1276942892), String.Empty) & _
             If(StatusList.GetItemChecked(1) = True, StringResources.GetCachedString(1276942867), String.Empty) & _
             If(StatusList.GetItemChecked(2) = True, StringResources.GetCachedString(1276942966), String.Empty)) & _
            StringResources.GetCachedString(1276942933) & AppSession.GetDatabase().CDataDB(StartDatePicker.Value, True) & _
            StringResources.GetCachedString(1276943295) & AppSession.GetDatabase().CDataDB(EndDatePicker.Value, True)

        ' The combined fragments pass through MontaCriteriosSql before they are placed into the
        ' statement.
        strCriterios = AppSession.GetDatabase().MontaCriteriosSql(strCriterios, True)

        ' The selected columns come from the checked items in ItemListView.
        strColunasConsulta = FormStateHelpers.JoinCheckedItemNames(ItemListView, True, String.Empty)

        strSQL = StringResources.GetCachedString(1276943329) & strCriterios & StringResources.GetCachedString(1276644595) & strColunasConsulta

        ' Both destinations get the same ten column format strings, some prefixed with 26 or 15
        ' '@' characters. A change to one array must be copied to the other to keep print and grid
        ' output aligned.
        If _currentSender Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276942381), strSQL, New String() { _
                StringResources.GetCachedString(1276858993), _
                New String("@"c, 26) & StringResources.GetCachedString(1276641638), _
                StringResources.GetCachedString(1276829242), _
                StringResources.GetCachedString(1276822428), _
                StringResources.GetCachedString(1276822428), _
                StringResources.GetCachedString(1276858993), _
                New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                StringResources.GetCachedString(1276858993), _
                New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                New String("@"c, 15) & StringResources.GetCachedString(1276641638)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _gridBinder.Fill(StringResources.GetCachedString(1276942381), strSQL, New String() { _
                StringResources.GetCachedString(1276858993), _
                New String("@"c, 26) & StringResources.GetCachedString(1276641638), _
                StringResources.GetCachedString(1276829242), _
                StringResources.GetCachedString(1276822428), _
                StringResources.GetCachedString(1276822428), _
                StringResources.GetCachedString(1276858993), _
                New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                StringResources.GetCachedString(1276858993), _
                New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                New String("@"c, 15) & StringResources.GetCachedString(1276641638)}, _
                True, True, Nothing)
        End If
        ' Stops normal execution here so a successful run never reaches the error block.
        Exit Sub
Erro:
        _consultaFalhou = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub
#End Region

#End Region

#Region "Combo Boxes"

    ''' <summary>
    ''' Changing the type clears the column list and marks the results as outdated. Only type 0 has
    ''' columns. Every column is checked afterwards, so by default the query selects all of them.
    ''' </summary>
    Private Sub VarreCheckedListBox(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypeComboBox.SelectedIndexChanged
        Me.ItemListView.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Desatualizada)
        If Val(TypeComboBox.Text) = 0 Then
            Me.ItemListView.Items.Add(StringResources.GetCachedString(1276921668), StringResources.GetCachedString(1276943392), String.Empty)
            Me.ItemListView.Items.Add(StringResources.GetCachedString(1276920979), StringResources.GetCachedString(1276943419), String.Empty)
            Me.ItemListView.Items.Add(StringResources.GetCachedString(1276943378), StringResources.GetCachedString(1276821798), String.Empty)
            Me.ItemListView.Items.Add(StringResources.GetCachedString(1276921008), StringResources.GetCachedString(1276941385), String.Empty)
            Me.ItemListView.Items.Add(StringResources.GetCachedString(1276921065), StringResources.GetCachedString(1276825645), String.Empty)
            Me.ItemListView.Items.Add(StringResources.GetCachedString(1276943475), StringResources.GetCachedString(1276943442), String.Empty)
        End If
        Me.ItemListView.CheckAll(True)
    End Sub

#End Region

#Region "Text Boxes"

    ''' <summary>
    ''' The name is looked up again on every keystroke. Non-numeric text gives Val 0, and that value
    ''' is used in the lookup.
    ''' </summary>
    Private Sub CodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged
        CodeNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), False)
    End Sub

    ''' <summary>
    ''' Same lookup as CodeBox, but it reads a different field into SecondNameBox.
    ''' </summary>
    Private Sub SecondCodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondCodeBox.TextChanged
        SecondNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(SecondCodeBox.Text), False)
    End Sub

#End Region

#Region "Grid"

    ''' <summary>
    ''' Runtime errors in this handler are ignored. A negative row opens TaskForm without a code.
    ''' For type 0, column 0 of the grid's current Row, not the row argument, is copied into
    ''' TaskForm's CodeBox.
    ''' </summary>
    Private Sub ResultGrid_DblClick(ByVal row As Integer, ByVal col As Integer) Handles ResultGrid.DblClick
        On Error Resume Next
        If row < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.TaskForm, False, False, True, True, StringResources.GetCachedString(1276643470), 0, System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(TypeComboBox.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.TaskForm, False, False, True, True, StringResources.GetCachedString(1276643470), 0, System.Windows.Forms.DialogResult.None) Then
                        My.Forms.TaskForm.CodeBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.TaskForm, False, False, True, True, StringResources.GetCachedString(1276643470), 0, System.Windows.Forms.DialogResult.None)
            End Select
        End If
        ' Turns the error trap off again before the handler returns.
        On Error GoTo 0
    End Sub

#End Region

#Region "Buttons"

    ''' <summary>
    ''' The Query button runs the shared routine with False, so results go to the grid.
    ''' </summary>
    Private Sub lnkReduzTelaOk_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        lnkReduzTela_LinkClicked(False)
    End Sub

    ''' <summary>
    ''' The View button runs it with True, which asks for a print mode and sends results to the
    ''' preview form.
    ''' </summary>
    Private Sub ViewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        lnkReduzTela_LinkClicked(True)
    End Sub

    ''' <summary>
    ''' Opens the lookup dialog, and its chosen value goes into SecondCodeBox, which triggers that
    ''' box's name lookup.
    ''' </summary>
    Private Sub btnEncontrouValorDE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), SecondCodeBox, String.Empty, String.Empty, 0, String.Empty)
    End Sub

    ''' <summary>
    ''' Does the same for CodeBox, using its own lookup source.
    ''' </summary>
    Private Sub btnEncontrouValorAte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), CodeBox, String.Empty, String.Empty, 0, String.Empty)
    End Sub

#End Region

End Class
