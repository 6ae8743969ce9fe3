' Collects filters on a query form and turns them into SQL text that is either shown in
' PreviewGrid or sent to the print preview. Load runs Initialize once, which fills the type and
' status combos; selecting a type refills and checks ResultList, whose checked names later become
' part of the query. SearchButton and ViewButton both go through fValida, which records the output
' mode in lPrevSel, clears lFalhaConsulta and dispatches on the leading number of the selected
' type to fConsultPC or fConsultCD. Those two read lPrevSel to choose their output and set
' lFalhaConsulta on error, which fValida checks before finishing print output. Code boxes look up
' their descriptions as they change, and links and grid double-clicks open related forms.
Partial Public NotInheritable Class ReportQueryForm3

    ''' <summary>
    ''' Print mode chosen in fValida before a print query runs; fValida later passes the same value
    ''' to FinishPrintOutput.
    ''' </summary>
    Private vniImpr As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' True for a print query (ViewButton) and False for a screen query (SearchButton); set by
    ''' fValida and read by fConsultCD and fConsultPC to choose between PrintPreviewForm and
    ''' objTela.
    ''' </summary>
    Private lPrevSel As Boolean
    ''' <summary>
    ''' Set by fConsultCD or fConsultPC when its query could not be built or run.
    ''' </summary>
    Private lFalhaConsulta As Boolean
    ''' <summary>
    ''' Binds query results to PreviewGrid; it is created in Initialize, which has to run before any
    ''' screen query.
    ''' </summary>
    Private objTela As GridBinder

    ''' <summary>
    ''' After a screen query, fValida compares this with SituacaoConsultas.Fechada to decide whether
    ''' to switch the form's status style to LiberadaI.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

    ''' <summary>
    ''' Guards Initialize so that controls and the grid binder are set up once; Initialize(True)
    ''' forces a repeat.
    ''' </summary>
    Private lPesqGerDone As Boolean

#Region " Form "

    Private Sub ReportQueryForm3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)

        ' The same call with the same arguments is made again on FormClosed.
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

        ' Passing False means a later Load after setup finds lPesqGerDone set and skips
        ' Initialize.
        Me.Initialize(False)

    End Sub

    Private Sub ReportQueryForm3_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

        ' Disposes the instance as soon as it has closed and been removed from the window list.
        Me.Dispose()

    End Sub

    Public Sub Initialize(Optional ByVal lCarregarForm As Boolean = False)

        ' Runs on the first call, or on every call when the caller forces it with lCarregarForm.
        If lCarregarForm OrElse (Not Me.lPesqGerDone) Then

            ' Each list is cleared before items are added, so a forced re-run does not duplicate
            ' entries.
            Me.ReportTypeCombo.Items.Clear()
            Me.ReportTypeCombo.Items.Add(StringResources.GetCachedString(1276825726))
            Me.ReportTypeCombo.Items.Add(StringResources.GetCachedString(1275801081))
            ' Clear leaves the selection at -1, so setting index 0 always raises
            ' ReportTypeCombo_SelectedIndexChanged, which fills ResultList for this first type.
            Me.ReportTypeCombo.SelectedIndex = 0

            Me.StatusCombo.Items.Clear()
            ' The first status item acts as "no filter": both queries leave out the status
            ' criterion when StatusCombo.Text equals this same string.
            Me.StatusCombo.Items.Add(StringResources.GetCachedString(1276644933))
            Me.StatusCombo.Items.Add(StringResources.GetCachedString(1276824889))
            Me.StatusCombo.Items.Add(StringResources.GetCachedString(1276921538))
            Me.StatusCombo.Items.Add(StringResources.GetCachedString(1275794608))
            Me.StatusCombo.Items.Add(StringResources.GetCachedString(1276561312))
            Me.StatusCombo.SelectedIndex = 0

            ' By default the period runs from 1 Jan 1753 to today, and both bounds always go into
            ' the query criteria.
            Me.StartDatePicker.Value = #1/1/1753#
            Me.EndDatePicker.Value = Today

            Me.SecondCodeBox.Configura(NORRARA.Visual.TiposDados.Vr_Int, Me.SecondQuickSearch, Me.SecondLookupLink, 0, False)
            Me.FirstCodeBox.Configura(NORRARA.Visual.TiposDados.Vr_Int, Me.PrimaryQuickSearch, Me.FirstLookupLink, 0, False)

            Me.objTela = New GridBinder()
            Me.objTela.Initialize(Me.PreviewGrid, False)
            ' Because this sits inside the guard, a normal reload does not hook the form again,
            ' but a forced Initialize(True) does.
            FormStateHelpers.HookFormClosingSave(Me)

            ' The flag is set last, so if any earlier step throws, the next call runs the whole
            ' setup again.
            Me.lPesqGerDone = True

        End If

    End Sub

#End Region

#Region " ListView "

    Private Sub ReportTypeCombo_SelectedIndexChanged( _
                                ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                       Handles ReportTypeCombo.SelectedIndexChanged

        ' A change of type discards earlier results. The list is cleared and the status style goes
        ' back to Fechada until fValida changes it.
        Me.ResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Fechada)

        ' Val reads the leading number of the item text; text with no leading number gives 0 and
        ' is treated as type 0.
        Dim rValFltrTpDoc As Double = Val(Me.ReportTypeCombo.Text)
        ' Only type 0 gets entries; for any other type the list stays empty and contributes no
        ' names to the query.
        If rValFltrTpDoc = 0 Then

            Me.ResultList.Items.Add(StringResources.GetCachedString(1275801068), StringResources.GetCachedString(1276921529), String.Empty)
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276822317), StringResources.GetCachedString(1276943442), String.Empty)
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276537402), StringResources.GetCachedString(1276651479), String.Empty)
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276186255), StringResources.GetCachedString(1276821868), String.Empty)
            Me.ResultList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)

        End If

        ' All entries start checked, so by default every name is joined into the final clause
        ' built by fConsultPC.
        Me.ResultList.CheckAll(True)

    End Sub

#End Region

#Region " Botões "

    Private Sub SearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButton.Click

        Me.fValida(False)

    End Sub

    Private Sub ViewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewButton.Click

        Me.fValida(True)

    End Sub

    ''' <summary>
    ''' lImpr True sends the result to the print preview, and False fills PreviewGrid.
    ''' </summary>
    Private Sub fValida(ByVal lImpr As Boolean)

        Me.lPrevSel = lImpr
        Me.lFalhaConsulta = False
        ' The form stays disabled while the query runs. Every path re-enables it, including a
        ' cancelled print-mode choice.
        Me.Enabled = False

        Dim rValFltrTpDoc As Double

        rValFltrTpDoc = Val(Me.ReportTypeCombo.Text)
        ' Type 0 runs fConsultPC and type 1 runs fConsultCD; any other value runs no query but
        ' still goes through the steps after the branch.
        If rValFltrTpDoc = 0 Then

            If lImpr Then

                ' For printing, the mode is asked for before any query, and cancelling leaves
                ' without querying.
                Me.vniImpr = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If Me.vniImpr = NORRARA.Visual.ModosImpressao.Cancelado Then
                    Me.Enabled = True : Exit Sub
                End If

            End If

            Me.fConsultPC()

        ElseIf rValFltrTpDoc = 1 Then

            If lImpr Then

                Me.vniImpr = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                If Me.vniImpr = NORRARA.Visual.ModosImpressao.Cancelado Then
                    Me.Enabled = True : Exit Sub
                End If

            End If

            Me.fConsultCD()

        End If

        Me.Enabled = True

        ' Applies only to screen queries and only while vConsultaOk reads Fechada; print queries
        ' leave the style unchanged.
        If (Not lImpr) And Me.vConsultaOk = NORRARA.Visual.SituacaoConsultas.Fechada Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.LiberadaI)
        End If

        ' Print output is finished only when neither query handler set lFalhaConsulta, using the
        ' mode picked above.
        If lImpr AndAlso Not Me.lFalhaConsulta Then
            ReportHelper.FinishPrintOutput(Me.vniImpr, True, False, False, String.Empty, False)
        End If

        ' Brings the form back to the front and returns focus to it after the dialogs and the
        ' query.
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

#End Region

#Region " Filtro "

#Region " Cód Rápido "

    ''' <summary>
    ''' Opens the lookup dialog with FirstCodeBox passed as its target control.
    ''' </summary>
    Private Sub PrimaryQuickSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrimaryQuickSearch.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645505), _
                                          Me.FirstCodeBox, _
                                          String.Empty, _
                                          String.Empty, _
                                          AddressSearchForm.FieldSlot.None, _
                                          String.Empty)

    End Sub

    Private Sub FirstCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstCodeBox.TextChanged

        ' The description is read again on every text change; the code goes through Val, so "12a"
        ' is looked up as 12 and blank or non-numeric text as 0.
        Me.DescricaoBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276789296), StringResources.GetCachedString(1276644309) & Val(Me.FirstCodeBox.Text), False)

    End Sub

#End Region

#Region " Fornecedor "

    Private Sub SecondQuickSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondQuickSearch.Click

        ' Same lookup dialog as for the first code, targeting SecondCodeBox.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), _
                                          Me.SecondCodeBox, _
                                          String.Empty, _
                                          String.Empty, _
                                          AddressSearchForm.FieldSlot.None, _
                                          String.Empty)

    End Sub

    Private Sub SecondCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondCodeBox.TextChanged
        ' Same lookup for the second code against its own table and field; the result is shown in
        ' FirstDescriptionBox.
        Me.FirstDescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(Me.SecondCodeBox.Text), False)
    End Sub

#End Region

    Public Sub OnFirstLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles FirstLookupLink.LinkClicked

        ' If the form is shown, its CodeBox receives the current first code.
        Dim lOk As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm12, False, False, True, True, StringResources.GetCachedString(1276645505), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        If lOk Then
            My.Forms.RecordEditForm12.CodeBox.Text = Me.FirstCodeBox.Text
        End If

    End Sub

    Public Sub OnSecondLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SecondLookupLink.LinkClicked

        ' If the form is shown, its CodeBox receives the current second code.
        Dim lOk As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        If lOk Then
            My.Forms.CustomerForm2.CodeBox.Text = Me.SecondCodeBox.Text
        End If

    End Sub

#End Region

#Region " Consultas "

#Region " Performance "

    ''' <summary>
    ''' Handles grid double-clicks. Because of On Error Resume Next, a failure to open or fill the
    ''' form is silently ignored.
    ''' </summary>
    Private Sub fPerfMeOng(ByVal liRow As Integer, ByVal liCol As Integer) Handles PreviewGrid.DblClick

        On Error Resume Next

        Dim lOk As Boolean

        ' A negative row is a click on a column, so the form opens without a code.
        If liRow < 0 Then

            ' - Localizador ligado a uma coluna.
            FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEntryForm2, False, False, True, True, StringResources.GetCachedString(1276645601), DialogMode.Normal, System.Windows.Forms.DialogResult.None)

        Else

            ' - Localizador ligado a uma célula.
            Select Case Val(Me.ReportTypeCombo.Text)
                Case 0
                    lOk = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEntryForm2, False, False, True, True, StringResources.GetCachedString(1276645601), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
                    If lOk Then
                        ' The code comes from column 0 of the grid's current Row, not from liRow.
                        My.Forms.RecordEntryForm2.CodeBox.Text = Me.PreviewGrid.TextMatrix(Me.PreviewGrid.Row, 0)
                    End If

                Case Else
                    ' Any type other than 0 opens the same form without passing a code.
                    lOk = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEntryForm2, False, False, True, True, StringResources.GetCachedString(1276645601), DialogMode.Normal, System.Windows.Forms.DialogResult.None)

            End Select

        End If

        On Error GoTo 0

    End Sub

#End Region

    ''' <summary>
    ''' Builds and runs the query for type 1; the result goes to the preview or the grid depending
    ''' on lPrevSel.
    ''' </summary>
    Private Sub fConsultCD()

        ' Any error from here on jumps to L0.
        On Error GoTo L0

        ' Each code filter is added only when Val of its box is nonzero. The status filter is left
        ' out for the first status item, uses a fixed fragment when the status number is 3 and
        ' otherwise appends the number. Both date bounds are always added. Example: second code
        ' 15, first code blank and the first status item give the second-code fragment with 15,
        ' then the two date fragments.
        Dim cSQL As String, cCriterios As String, cNat As String

        ' - Monta os filtros.
        cCriterios = If(Val(Me.SecondCodeBox.Text) = 0, _
                        String.Empty, _
                        StringResources.GetCachedString(1275800864) & Val(Me.SecondCodeBox.Text)) & _
                     If(Val(Me.FirstCodeBox.Text) = 0, _
                        String.Empty, _
                        StringResources.GetCachedString(1275800838) & Val(Me.FirstCodeBox.Text)) & _
                     If(Me.StatusCombo.Text = StringResources.GetCachedString(1276644933), _
                        String.Empty, _
                        If(Val(Me.StatusCombo.Text) = 3, _
                           StringResources.GetCachedString(1275800957), _
                           StringResources.GetCachedString(1275800930) & Val(Me.StatusCombo.Text))) & _
                     StringResources.GetCachedString(1275800248) & AppSession.GetDatabase().CDataDB(Me.StartDatePicker.Value, True) & _
                     StringResources.GetCachedString(1275800222) & AppSession.GetDatabase().CDataDB(Me.EndDatePicker.Value, True)

        ' The joined fragments go through MontaCriteriosSql, and the result is reused unchanged in
        ' every part of the SELECT, so all parts filter the same way.
        cCriterios = AppSession.GetDatabase().MontaCriteriosSql(cCriterios, True)

        ' Joins the names of the checked ResultList items.
        cNat = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, False, String.Empty)
        ' The prefix is always used, and the separator only when at least one name is checked.
        ' With type 1 selected, ResultList is left empty, so only the prefix remains.
        cNat = StringResources.GetCachedString(1275799757) & If(cNat <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & cNat

        ' - Monta o SELECT.
        cSQL = StringResources.GetCachedString(1275799571) & cCriterios
        ' The same joiner string separates the four parts; the third part adds a fixed piece after
        ' its criteria.
        cSQL &= StringResources.GetCachedString(1276776033)
        cSQL = cSQL & StringResources.GetCachedString(1275803311) & cCriterios
        cSQL &= StringResources.GetCachedString(1276776033)
        cSQL = cSQL & StringResources.GetCachedString(1275803541) & cCriterios & StringResources.GetCachedString(1275802872)
        cSQL &= StringResources.GetCachedString(1276776033)
        cSQL = cSQL & StringResources.GetCachedString(1275802673) & cCriterios
        ' The final clause built from cNat closes the statement.
        cSQL = cSQL & StringResources.GetCachedString(1276644595) & cNat

        ' Both branches pass the same title, SQL and 13 column format strings, so these arrays
        ' have to stay identical for preview and grid to match.
        If Me.lPrevSel Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275802989), _
                                                      cSQL, _
                                                      New String() {StringResources.GetCachedString(1276644140), _
                                                                    StringResources.GetCachedString(1276644140), _
                                                                    StringResources.GetCachedString(1276644140), _
                                                                    StringResources.GetCachedString(1276644140), _
                                                                    StringResources.GetCachedString(1276829225), _
                                                                    StringResources.GetCachedString(1276833962), _
                                                                    StringResources.GetCachedString(1276562931), _
                                                                    New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                                                                    StringResources.GetCachedString(1276848256), _
                                                                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                                                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                                                    StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                                                    StringResources.GetCachedString(1276833962)}, _
                                                      String.Empty, _
                                                      -1, _
                                                      False, _
                                                      False, _
                                                      True, _
                                                      0, _
                                                      -1, _
                                                      Nothing, _
                                                      String.Empty, _
                                                      String.Empty)
        Else
            Me.objTela.Fill(StringResources.GetCachedString(1275802989), _
                            cSQL, _
                            New String() {StringResources.GetCachedString(1276644140), _
                                          StringResources.GetCachedString(1276644140), _
                                          StringResources.GetCachedString(1276644140), _
                                          StringResources.GetCachedString(1276644140), _
                                          StringResources.GetCachedString(1276829225), _
                                          StringResources.GetCachedString(1276833962), _
                                          StringResources.GetCachedString(1276562931), _
                                          New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                                          StringResources.GetCachedString(1276848256), _
                                          StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                          StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                          StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                          StringResources.GetCachedString(1276833962)}, _
                            True, _
                            True, _
                            Nothing)
        End If
        ' Leaves before L0 so a successful run does not reach the error handler.
        Exit Sub

L0:
        ' Setting the flag makes fValida skip FinishPrintOutput; the exception is then reported to
        ' the user.
        Me.lFalhaConsulta = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

    End Sub

    ''' <summary>
    ''' Builds and runs the query for type 0 with the same filters as fConsultCD, but with two
    ''' parts, its own title and final prefix, and 7 column formats.
    ''' </summary>
    Private Sub fConsultPC()

        On Error GoTo L0

        Dim cSQL As String, cCriterios As String, cNat As String

        ' - Monta os filtros.
        cCriterios = If(Val(Me.SecondCodeBox.Text) = 0, _
                        String.Empty, _
                        StringResources.GetCachedString(1275800864) & Val(Me.SecondCodeBox.Text)) & _
                     If(Val(Me.FirstCodeBox.Text) = 0, _
                        String.Empty, _
                        StringResources.GetCachedString(1275800838) & Val(Me.FirstCodeBox.Text)) & _
                     If(Me.StatusCombo.Text = StringResources.GetCachedString(1276644933), _
                        String.Empty, _
                        If(Val(Me.StatusCombo.Text) = 3, _
                           StringResources.GetCachedString(1275800957), _
                           StringResources.GetCachedString(1275800930) & Val(Me.StatusCombo.Text))) & _
                     StringResources.GetCachedString(1275800248) & AppSession.GetDatabase().CDataDB(Me.StartDatePicker.Value, True) & _
                     StringResources.GetCachedString(1275800222) & AppSession.GetDatabase().CDataDB(Me.EndDatePicker.Value, True)

        cCriterios = AppSession.GetDatabase().MontaCriteriosSql(cCriterios, True)

        cNat = FormStateHelpers.JoinCheckedItemNames(Me.ResultList, False, String.Empty)
        ' With type 0 the five entries added on type change are all checked by default, so all
        ' their names follow the separator.
        cNat = StringResources.GetCachedString(1276551532) & If(cNat <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & cNat

        ' - Monta o SELECT.
        cSQL = StringResources.GetCachedString(1275800316) & cCriterios
        ' One joiner string separates the two parts, and each part carries the same criteria.
        cSQL &= StringResources.GetCachedString(1276776033)
        cSQL = cSQL & StringResources.GetCachedString(1275800526) & cCriterios
        cSQL = cSQL & StringResources.GetCachedString(1276644595) & cNat

        ' As in fConsultCD, both branches must keep the same title, SQL and column format array.
        If Me.lPrevSel Then
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275799787), _
                                                      cSQL, _
                                                      New String() {StringResources.GetCachedString(1276644140), _
                                                                    StringResources.GetCachedString(1276829225), _
                                                                    StringResources.GetCachedString(1276833962), _
                                                                    StringResources.GetCachedString(1276829225), _
                                                                    New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                                                                    StringResources.GetCachedString(1276827962), _
                                                                    StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}, _
                                                      String.Empty, _
                                                      -1, _
                                                      False, _
                                                      False, _
                                                      True, _
                                                      0, _
                                                      -1, _
                                                      Nothing, _
                                                      String.Empty, _
                                                      String.Empty)
        Else
            Me.objTela.Fill(StringResources.GetCachedString(1275799787), _
                            cSQL, _
                            New String() {StringResources.GetCachedString(1276644140), _
                                          StringResources.GetCachedString(1276829225), _
                                          StringResources.GetCachedString(1276833962), _
                                          StringResources.GetCachedString(1276829225), _
                                          New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                                          StringResources.GetCachedString(1276827962), _
                                          StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}, _
                            True, _
                            True, _
                            Nothing)
        End If
        ' Leaves before L0 so a successful run does not reach the error handler.
        Exit Sub

L0:
        ' Setting the flag makes fValida skip FinishPrintOutput before the error is shown.
        Me.lFalhaConsulta = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

    End Sub

#End Region

End Class
