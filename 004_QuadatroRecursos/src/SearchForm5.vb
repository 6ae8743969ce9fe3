' A search form that builds a filter from a name fragment and two numeric codes, runs it against
' the database, and either fills the results grid or hands the same query to the print preview
' form. Initialize sets up the source combo, the two code boxes and the grid binder once.
' Selecting a source refills the checked list whose checked item names become the ordering.
' Consultar records whether a preview was asked for, may ask for a print mode, and calls
' ExecutarConsultaNormal, which reads that flag to choose between grid and preview. Links and
' lookup buttons open related editors or lookup dialogs seeded with the typed code, and
' double-clicking the grid opens the record editor.
Partial Public Class SearchForm5

#Region " Dimensões "

    ''' <summary>
    ''' Print mode chosen in Consultar when previewing; ModoIndefinido there means no mode was
    ''' picked, so the query is skipped. The value is later passed to FinishPrintOutput.
    ''' </summary>
    Private oPrnModoImpressao As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' Set at the start of each Consultar call so that ExecutarConsultaNormal, which takes no
    ''' parameters, knows whether to send the query to the preview form or to the grid.
    ''' </summary>
    Private blnClickVisualizar As Boolean
    ''' <summary>
    ''' Created in Initialize, so Initialize must have run before any grid search reaches Fill.
    ''' </summary>
    Private clsVBorDados As GridBinder
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    ''' <summary>
    ''' Guard for Initialize: setup runs while this is False or when a reinit is forced, and it is
    ''' set True at the end so repeated calls don't rebuild the controls.
    ''' </summary>
    Private blnTamanhoAjustado As Boolean

#End Region

#Region " Eventos "

    ''' <summary>
    ''' Removes the form from the main window's window list, then disposes it once it has closed.
    ''' </summary>
    Private Sub SearchForm5_FormClosed( _
    ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.FormClosedEventArgs) _
    Handles Me.FormClosed

        AppHost.AppSession.MainWindow.UpdateWindowList(Me.Text, Me.Name, False)

        Me.Dispose()

    End Sub

    Private Sub SearchForm5_Load( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles Me.Load

        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        AppHost.AppSession.MainWindow.UpdateWindowList(Me.Text, Me.Name, False)
        ' Passing False lets the blnTamanhoAjustado guard skip setup if the form was already
        ' initialized.
        Initialize(False)

    End Sub

    ''' <summary>
    ''' Opens or activates RecordEditorForm5, and only when ShowOrActivateForm returns True copies
    ''' the unit code typed here into its CodeBox.
    ''' </summary>
    Public Sub OpenUnitSearch( _
    ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
    Handles UnitLink.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, _
            False, _
            False, _
            True, _
            True, _
            StringResources.GetCachedString(1276646232), _
            CType(0, DialogMode), _
            DialogResult.None) Then

            AppHost.AppSession.RecordEditorForm5.CodeBox.Text = UnitTextBox.Text

        End If

    End Sub

    ''' <summary>
    ''' Same pattern for the code field: RecordEditForm16 receives CodeTextBox's text only when it
    ''' was shown or activated.
    ''' </summary>
    Public Sub OpenCodeSearch( _
    ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
    Handles CodeLink.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm16, _
            False, _
            False, _
            True, _
            True, _
            StringResources.GetCachedString(1276646098), _
            CType(0, DialogMode), _
            DialogResult.None) Then

            AppHost.AppSession.RecordEditForm16.GetCodeBox.Text = CodeTextBox.Text

        End If

    End Sub

#End Region

#Region " Inicializar "

    ''' <summary>
    ''' Reinicializar = True forces the whole setup again even after a first run, replacing the
    ''' binder and reloading the combo.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Reinicializar As Boolean = False)

        If Reinicializar = True OrElse Me.blnTamanhoAjustado = False Then

            ' Clearing first keeps exactly one entry on a forced rerun. Moving SelectedIndex from
            ' -1 to 0 raises SelectedIndexChanged, which fills the ordering list.
            SourceCombo.Items.Clear()
            SourceCombo.Items.Add(StringResources.GetCachedString(1276825726))
            SourceCombo.SelectedIndex = 0

            ' Both code boxes are set up the same way, as decimal fields tied to their own lookup
            ' button and link label.
            Call UnitTextBox.Configura( _
                                NORRARA.Visual.TiposDados.Decimal, _
                                UnitLookupButton, _
                                UnitLink, _
                                0, False)

            Call CodeTextBox.Configura( _
                            NORRARA.Visual.TiposDados.Decimal, _
                            CodeLookupButton, _
                            CodeLink, _
                            0, False)

            clsVBorDados = New GridBinder

            clsVBorDados.Initialize(Me.ResultsGrid, False)

            FormStateHelpers.HookFormClosingSave(Me)

            Me.blnTamanhoAjustado = True

        End If

    End Sub

#End Region

#Region " SourceCombo_SelectedIndexChanged "

    ''' <summary>
    ''' Rebuilds the ordering list for the chosen source. Val gives 0 for any text that does not
    ''' begin with a number, and only then are the three items added; any other value leaves the
    ''' list empty. CheckAll(True) then checks every item, so by default the query orders by all of
    ''' them.
    ''' </summary>
    Private Sub SourceCombo_SelectedIndexChanged( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles SourceCombo.SelectedIndexChanged

        ResultsList.Items.Clear()

        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.TodosCabecalhos)

        If Val(SourceCombo.Text) = 0 Then
            ResultsList.Items.Add(StringResources.GetCachedString(1276835141), StringResources.GetCachedString(1276778758), String.Empty)
            ResultsList.Items.Add(StringResources.GetCachedString(1276835167), StringResources.GetCachedString(1276819533), String.Empty)
            ResultsList.Items.Add(StringResources.GetCachedString(1276834484), StringResources.GetCachedString(1276829666), String.Empty)
        End If

        ResultsList.CheckAll(True)

    End Sub

#End Region

#Region " Rotinas Visuais "

#Region " Rotinas Consultar "

#Region " Consultar "

    Private Sub SearchButton_Clique(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        Me.Consultar(False)
    End Sub

#End Region

#Region " Visualizar "

    Private Sub ShowButton_Clique(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowButton.Click
        Me.Consultar(True)
    End Sub

#Region " Consultar "

    Private Sub Consultar(ByVal Visualizar As Boolean)

        ' Must be stored before ExecutarConsultaNormal runs, because that method reads the flag
        ' instead of a parameter.
        blnClickVisualizar = Visualizar

        ' Disabled while the query runs; every exit path re-enables it, including the early one
        ' when no print mode is chosen.
        Me.Enabled = False

        ' A query runs only for source 0; any other value skips straight to re-enabling, styling
        ' and refocusing.
        If Val(Me.SourceCombo.Text) = 0 Then

            If Visualizar = True Then

                Me.oPrnModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)

                If Me.oPrnModoImpressao = NORRARA.Visual.ModosImpressao.ModoIndefinido Then
                    Me.Enabled = True
                    Exit Sub
                End If

            End If

            ExecutarConsultaNormal()

        End If

        Me.Enabled = True

        If Visualizar = False And vConsultaOk = NORRARA.Visual.SituacaoConsultas.TodosCabecalhos Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.TodosItens)
        End If

        If Visualizar = True Then

            ' Completes the output for the query that ExecutarConsultaNormal passed to the preview
            ' form.
            Call ReportHelper.FinishPrintOutput(Me.oPrnModoImpressao, True, False, False, String.Empty, False)

        End If

        Me.BringToFront()

        Call NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

#End Region

    ''' <summary>
    ''' Builds the filter text from up to three fragments. The name is wrapped in the database's
    ''' CarLike marker on both sides, and single quotes are doubled, so O'Neil becomes O''Neil. Unit
    ''' and code are added only when Val of their text is non-zero, so blank or 0 means no filter
    ''' for that field. MontaCriteriosSql turns the fragments into criteria, and the joined checked
    ''' item names supply the ordering.
    ''' </summary>
    Private Sub ExecutarConsultaNormal()

        ' Any error jumps to TratErro, which shows it through ExibeErros; neither the grid nor the
        ' preview is fed then.
        On Error GoTo TratErro

        Dim strConsulta As String
        Dim strCriterio As String
        Dim strSqlCond As String

        strConsulta = String.Empty

        If Me.NameTextBox.Text <> String.Empty Then strConsulta = StringResources.GetCachedString(1276834444) & AppSession.GetDatabase().CarLike & Replace(Me.NameTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)
        ' Val makes "12abc" contribute 12, and text that does not start with a digit adds nothing.
        If Val(Me.UnitTextBox.Text) <> 0 Then strConsulta = strConsulta & StringResources.GetCachedString(1276834545) & Val(Me.UnitTextBox.Text)
        If Val(Me.CodeTextBox.Text) <> 0 Then strConsulta = strConsulta & StringResources.GetCachedString(1276834515) & Val(Me.CodeTextBox.Text)

        strCriterio = AppSession.GetDatabase().MontaCriteriosSql(strConsulta, True)

        Dim strOrdem As String
        strOrdem = FormStateHelpers.JoinCheckedItemNames(ResultsList, True, String.Empty)

        ' Final condition is a fixed prefix, then the criteria, then a fixed separator, then the
        ' ordering names.
        strSqlCond = StringResources.GetCachedString(1276834350) & _
                     strCriterio & _
                     StringResources.GetCachedString(1276644595) & _
                     strOrdem

        ' Both branches pass the same source name, condition and seven-entry column array, so a
        ' change to one array must be mirrored in the other. Two entries are padded with 40 and 29
        ' '@' characters before a shared suffix.
        If Me.blnClickVisualizar = True Then

            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276834686), _
                                        strSqlCond, _
                                        New String() {StringResources.GetCachedString(1276829225), _
                                                      New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                                                      StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), _
                                                      StringResources.GetCachedString(1276833962), _
                                                      StringResources.GetCachedString(1276833962), _
                                                      New String("@"c, 29) & StringResources.GetCachedString(1276641638), _
                                                      StringResources.GetCachedString(1276834912)}, _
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
            clsVBorDados.Fill( _
                StringResources.GetCachedString(1276834686), _
                strSqlCond, _
                New String() {StringResources.GetCachedString(1276829225), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), _
                              StringResources.GetCachedString(1276833962), _
                              StringResources.GetCachedString(1276833962), _
                              New String("@"c, 29) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276834912)}, _
                True, True, Nothing)

        End If

        ' Keeps the normal path from falling into the error handler.
        Exit Sub

TratErro:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

#End Region

#End Region

#Region " Botão Code "

    Private Sub CodeLookupButton_Clique( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles CodeLookupButton.Click

        ' Opens the lookup dialog with CodeTextBox as its target field.
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646098), _
                        CodeTextBox, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)

    End Sub

#End Region

#Region " Botão Unit "

    Private Sub UnitLookupButton_Clique( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles UnitLookupButton.Click

        ' Opens the lookup dialog with UnitTextBox as its target field.
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), _
                        UnitTextBox, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)

    End Sub

#End Region

#End Region

#Region " Rotinas Auxiliares "

    ''' <summary>
    ''' Handles TextChanged, not leaving the field, so every keystroke reads the description again.
    ''' Typing "12" queries with key 1 and then 12, and a blank box queries with 0.
    ''' </summary>
    Private Sub CodeTextBox_Saiu(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeTextBox.TextChanged

        Me.CodeDescription.Text = AppSession.GetDatabase().TBLerCampoTabela( _
                                                    StringResources.GetCachedString(1276650351), _
                                                    StringResources.GetCachedString(1276743194), _
                                                    StringResources.GetCachedString(1276644309) & Val(Me.CodeTextBox.Text), _
                                                    False)

    End Sub

    ''' <summary>
    ''' Same per-keystroke description lookup for the unit code, against its own table and field.
    ''' </summary>
    Private Sub UnitTextBox_Saiu(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnitTextBox.TextChanged

        Me.UnitDescription.Text = AppSession.GetDatabase().TBLerCampoTabela( _
                                                    StringResources.GetCachedString(1276645214), _
                                                    StringResources.GetCachedString(1276671940), _
                                                    StringResources.GetCachedString(1276644309) & Val(Me.UnitTextBox.Text), _
                                                    False)

    End Sub

#End Region

#Region "Cabeçalho Grid"

    ''' <summary>
    ''' A negative row (the header) only opens the record editor. A data row with source 0 also
    ''' copies column 0 of the grid's current Row, not intLinha, into PrimaryCodeBox. Other sources
    ''' just open the editor.
    ''' </summary>
    Private Sub ResultsGrid_DblClick(ByVal intLinha As Integer, ByVal intColuna As Integer) Handles ResultsGrid.DblClick

        On Error Resume Next

        If intLinha < 0 Then
            Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditor, _
            False, _
            False, _
            True, _
            True, _
            StringResources.GetCachedString(1276646083), _
            CType(0, DialogMode), _
            DialogResult.None)

        Else
            Select Case Val(SourceCombo.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditor, _
                                False, _
                                False, _
                                True, _
                                True, _
                                StringResources.GetCachedString(1276646083), _
                                CType(0, DialogMode), _
                                DialogResult.None) Then
                        AppHost.AppSession.RecordEditor.PrimaryCodeBox.Text = ResultsGrid.TextMatrix(ResultsGrid.Row, 0)
                    End If
                Case Else
                    Call FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditor, _
                                False, _
                                False, _
                                True, _
                                True, _
                                StringResources.GetCachedString(1276646083), _
                                CType(0, DialogMode), _
                                DialogResult.None)
            End Select

        End If

        On Error GoTo 0

    End Sub

#End Region

End Class
