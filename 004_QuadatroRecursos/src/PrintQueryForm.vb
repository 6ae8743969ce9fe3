' Runs a filtered query over records built from the selected kind of listing and shows the result
' either in the on-form ReportGrid or through the shared print preview form. Initialize fills
' PeriodCombo, and selecting its first item raises SelectedIndexChanged, which fills the
' ResultList checklist that later supplies the query's trailing field text. Both buttons go
' through Consultar, which disables the form, asks for a print mode on the preview path, and
' dispatches on Val(PeriodCombo.Text) to one of three builders that share the same criteria
' assembly. The builders report back only through vIsConsultaTelaSistema, which they read, and
' vErroConsulta, which they set. Double-clicking a grid row opens AppHost.AppSession.CustomerForm
' with that row's first cell.
Partial Public NotInheritable Class PrintQueryForm

    ''' <summary>
    ''' Print mode chosen by ReportHelper.SelectPrintMode on the preview path; a value of -1 cancels
    ''' the run, and any other value is handed to FinishPrintOutput after a successful query.
    ''' </summary>
    Private vTipoImpressao As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' Copy of Consultar's argument that the three query builders read: True sends output to the
    ''' print preview form, False fills ReportGrid through oRelatorioAnalitico.
    ''' </summary>
    Private vIsConsultaTelaSistema As Boolean
    ''' <summary>
    ''' Created and bound to ReportGrid in Initialize; the grid path of every builder uses it, so a
    ''' builder must not run before Initialize.
    ''' </summary>
    Private oRelatorioAnalitico As GridBinder
    ''' <summary>
    ''' Public status value that Consultar only reads: the ConsultaOk style is applied only while it
    ''' still equals SemConsulta.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    ''' <summary>
    ''' Set once Initialize has run, so later unforced calls leave the combo, grid binder and
    ''' closing hook as they are.
    ''' </summary>
    Private vFormIni As Boolean
    ''' <summary>
    ''' Reset by Consultar before each run and set by a builder's error handler; it suppresses the
    ''' status update and the print output after a failure.
    ''' </summary>
    Private vErroConsulta As Boolean

#Region "Declarações de Eventos da Classe"

    Private Sub PeriodCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PeriodCombo.SelectedIndexChanged
        ' The checklist is rebuilt for every selection, so the checked rows always match the
        ' current query kind; the status style is reset because any earlier result no longer
        ' matches.
        ResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.SemConsulta)
        ' Val reads the leading number of the item text; text with no leading digits gives 0,
        ' which falls into the first branch, and a number above 2 leaves the list empty.
        Select Case Val(PeriodCombo.Text)
            Case 0, 1
                ' Each row pairs two cached strings with an empty third value; kinds 0 and 1 get
                ' the same six rows.
                ResultList.Items.Add(StringResources.GetCachedString(1276904181), StringResources.GetCachedString(1276778758), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276903970), StringResources.GetCachedString(1276645214), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276305296), StringResources.GetCachedString(1276647885), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276305380), StringResources.GetCachedString(1276647899), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276919684), StringResources.GetCachedString(1276647716), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276305407), StringResources.GetCachedString(1276647729), String.Empty)
            Case 2
                ' Kind 2 also adds six rows, five of them the same as for kinds 0 and 1 but in a
                ' different order, with one row swapped for another.
                ResultList.Items.Add(StringResources.GetCachedString(1276919684), StringResources.GetCachedString(1276647716), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276903970), StringResources.GetCachedString(1276645214), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276305296), StringResources.GetCachedString(1276647885), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276305363), StringResources.GetCachedString(1276647743), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276305380), StringResources.GetCachedString(1276647899), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276305407), StringResources.GetCachedString(1276647729), String.Empty)
        End Select
        ' Every row starts checked, so with no user change each builder receives the whole list
        ' from JoinCheckedItemNames.
        ResultList.CheckAll(True)
    End Sub

    Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        Consultar(False)
    End Sub

    Private Sub PreviewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewButton.Click
        Consultar(True)
    End Sub

    ''' <summary>
    ''' True means preview or print output and False means the on-form grid. Each branch asks for
    ''' the print mode only on the preview path, and the choice can be cancelled before any query
    ''' runs.
    ''' </summary>
    Private Sub Consultar(ByVal pRelAnalitico As Boolean)
        ' Stored in a field because the builders take no parameters and read this value to pick
        ' their output target.
        vIsConsultaTelaSistema = pRelAnalitico
        ' Cleared first so an error from an earlier run cannot block the status update or print
        ' output of this one.
        vErroConsulta = False

        ' Disabling the whole form keeps the buttons and combo from starting a second query while
        ' this one runs.
        Me.Enabled = False
        Select Case Val(PeriodCombo.Text)
            Case 0
                If pRelAnalitico Then
                    vTipoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    ' A result of -1 means no mode was chosen; the form is re-enabled here because
                    ' the early exit skips the Me.Enabled = True further down.
                    If CInt(vTipoImpressao) = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ConsultarListagem()
            Case 1
                If pRelAnalitico Then
                    vTipoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If CInt(vTipoImpressao) = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ConsultarListagemSintetica()
            Case 2
                If pRelAnalitico Then
                    vTipoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If CInt(vTipoImpressao) = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ConsultarEnderecamento()
        End Select
        ' The Consultar* methods catch and show their own errors and then return normally. Because
        ' of that, this line also runs after a failed query; the status and output steps below
        ' are skipped when a query has flagged an error.
        Me.Enabled = True

        ' Only a grid query that raised no error, with the status still at SemConsulta, is marked
        ' ConsultaOk; the preview path leaves the status style alone.
        If Not pRelAnalitico And Not vErroConsulta And vConsultaOk = NORRARA.Visual.SituacaoConsultas.SemConsulta Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.ConsultaOk)
        End If

        ' Pairs with the SelectPrintMode call above: the same vTipoImpressao chosen before the
        ' query decides how the finished output is delivered.
        If pRelAnalitico And Not vErroConsulta Then ReportHelper.FinishPrintOutput(vTipoImpressao, True, False, False, String.Empty, False)
        Me.BringToFront()
        ' The form is brought forward and focused again after the grid fill or the print output.
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    Private Sub PrintQueryForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        ' The same adcRecentes call runs on load and on close with identical arguments.
        AppHost.AppSession.MainWindow().adcRecentes(Text, Name, False)
        ' Passing False means a form already set up is not rebuilt on a later load.
        Me.Initialize(False)
    End Sub

    Private Sub PrintQueryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().adcRecentes(Text, Name, False)
        ' The form disposes itself once it has closed.
        MyBase.Dispose()
    End Sub

#End Region

#Region "Declarações de Métodos da Classe"

    ''' <summary>
    ''' A forced call rebuilds everything, including a new GridBinder, even on a form that is
    ''' already set up; an unforced call does this only the first time.
    ''' </summary>
    Public Sub Initialize(Optional ByVal pForcaInitialization As Boolean = False)

        If pForcaInitialization OrElse Not vFormIni Then

            ' Clearing first keeps a forced call from doubling the combo items. It also leaves
            ' SelectedIndex at -1, so setting it to 0 below counts as a change.
            PeriodCombo.Items.Clear()
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276825726))
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276305190))
            PeriodCombo.Items.Add(StringResources.GetCachedString(1276305156))

            ' In WinForms, changing SelectedIndex raises SelectedIndexChanged, so this line also
            ' fills and checks ResultList for the first query kind.
            PeriodCombo.SelectedIndex = 0

            DateBox.Configura(NORRARA.Visual.TiposDados.FL_Inteiro, Nothing, Nothing, 0, False)
            ' The binder must exist and be bound to ReportGrid before any grid query calls Fill on
            ' it.
            oRelatorioAnalitico = New GridBinder
            oRelatorioAnalitico.Initialize(ReportGrid, False)

            FormStateHelpers.HookFormClosingSave(Me)

            vFormIni = True
        End If
    End Sub

    Private Sub ConsultarListagem()
        ' Any error in the steps below jumps to TrataErro, so the caller sees a normal return and
        ' learns of the failure only through vErroConsulta.
        On Error GoTo TrataErro

        ' Each of the five boxes adds a clause only when it is not empty. The text sits between
        ' two CarLike markers with single quotes doubled, so O'Neil becomes O''Neil and the quote
        ' cannot close the literal. With all boxes empty the string is "" when it reaches
        ' MontaCriteriosSql.
        Dim sCriterios_Static As String = If(LeftNameBox.Text <> "", StringResources.GetCachedString(1276305253) & AppSession.GetDatabase().CarLike & LeftNameBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") & _
                                           If(RightNameBox.Text <> "", StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & RightNameBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") & _
                                           If(InitialValueBox.Text <> "", StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & InitialValueBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") & _
                                           If(FinalValueBox.Text <> "", StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & FinalValueBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") & _
                                           If(DateBox.Text <> "", StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & DateBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "")

        ' The raw concatenated clauses are passed through the database helper before they are
        ' placed into the SQL.
        sCriterios_Static = AppSession.GetDatabase().MontaCriteriosSql(sCriterios_Static, True)

        ' The text of the checked ResultList rows becomes the tail of the statement, so unchecking
        ' rows changes what this query requests.
        Dim sCampos As String = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)

        ' The statement is built as a prefix, a key string from EnderecoService, a separator, the
        ' criteria, another separator and the checked-field text, in that order.
        Dim sSQL As String = StringResources.GetCachedString(1276304618) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276904181), EnderecoService.TipoEntidade.Recurso, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & sCriterios_Static & StringResources.GetCachedString(1276644595) & sCampos

        ' Both targets receive the same title, SQL and column array, so any change to one of these
        ' arguments must be made in both calls.
        If vIsConsultaTelaSistema Then
            With AppHost.AppSession.PrintPreviewForm()
                ' New String("@"c, 39) is a run of 39 @ characters joined to a cached string. The
                ' array entries are positional, one per output column.
                .ConfigureSource(StringResources.GetCachedString(1276304501), sSQL, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 39) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035333), StringResources.GetCachedString(1276207130) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276829242), New String("@"c, 50) & StringResources.GetCachedString(1276641638)}, "", -1, False, False, True, 0, -1, Nothing, "", "")
            End With
        Else
            oRelatorioAnalitico.Fill(StringResources.GetCachedString(1276304501), sSQL, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 39) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035333), StringResources.GetCachedString(1276207130) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276829242), New String("@"c, 50) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If
        ' Exit Sub keeps a successful run from falling through into the error handler below.
        Exit Sub

TrataErro:
        ' The flag is set before the message is shown so Consultar skips the status and output
        ' steps even though this method returns normally.
        vErroConsulta = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

    End Sub

    ''' <summary>
    ''' Follows the same steps as ConsultarListagem. Only the SQL prefix, the title string and the
    ''' five-entry column array are different.
    ''' </summary>
    Private Sub ConsultarListagemSintetica()
        On Error GoTo TrataErro

        Dim sCriterios_Static As String = If(LeftNameBox.Text <> "", StringResources.GetCachedString(1276305253) & AppSession.GetDatabase().CarLike & LeftNameBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") & _
                                           If(RightNameBox.Text <> "", StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & RightNameBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") & _
                                           If(InitialValueBox.Text <> "", StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & InitialValueBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") & _
                                           If(FinalValueBox.Text <> "", StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & FinalValueBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") & _
                                           If(DateBox.Text <> "", StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & DateBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "")

        sCriterios_Static = AppSession.GetDatabase().MontaCriteriosSql(sCriterios_Static, True)

        Dim sCampos As String = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)

        ' Same shape as the detailed listing: only the leading cached string differs, so the
        ' criteria and checked fields are combined in the same way.
        Dim sSQL As String = StringResources.GetCachedString(1276304472) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276904181), EnderecoService.TipoEntidade.Recurso, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & sCriterios_Static & StringResources.GetCachedString(1276644595) & sCampos

        If vIsConsultaTelaSistema Then
            With AppHost.AppSession.PrintPreviewForm()
                ' This array has five entries, fixed @ runs of 40, 20 and 20 characters in three
                ' of them; it must stay identical in the grid call below.
                .ConfigureSource(StringResources.GetCachedString(1276304739), sSQL, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035333), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 20) & StringResources.GetCachedString(1276641638)}, "", -1, False, False, True, 0, -1, Nothing, "", "")
            End With
        Else
            oRelatorioAnalitico.Fill(StringResources.GetCachedString(1276304739), sSQL, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277035333), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 20) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If
        Exit Sub

TrataErro:
        vErroConsulta = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

    End Sub

    ''' <summary>
    ''' A third variant of the same builder, with its own SQL prefix, title and a nine-entry column
    ''' array.
    ''' </summary>
    Private Sub ConsultarEnderecamento()
        On Error GoTo TrataErro

        Dim sCriterios_Static As String = If(LeftNameBox.Text <> "", StringResources.GetCachedString(1276305253) & AppSession.GetDatabase().CarLike & LeftNameBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") & _
                                           If(RightNameBox.Text <> "", StringResources.GetCachedString(1276305223) & AppSession.GetDatabase().CarLike & RightNameBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") & _
                                           If(InitialValueBox.Text <> "", StringResources.GetCachedString(1276304551) & AppSession.GetDatabase().CarLike & InitialValueBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") & _
                                           If(FinalValueBox.Text <> "", StringResources.GetCachedString(1276295686) & AppSession.GetDatabase().CarLike & FinalValueBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "") & _
                                           If(DateBox.Text <> "", StringResources.GetCachedString(1276304522) & AppSession.GetDatabase().CarLike & DateBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), "")

        sCriterios_Static = AppSession.GetDatabase().MontaCriteriosSql(sCriterios_Static, True)

        Dim sCampos As String = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)

        Dim sSQL As String = StringResources.GetCachedString(1276304721) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276904181), EnderecoService.TipoEntidade.Recurso, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & sCriterios_Static & StringResources.GetCachedString(1276644595) & sCampos

        If vIsConsultaTelaSistema Then
            With AppHost.AppSession.PrintPreviewForm()
                ' Nine positional column entries, using @ runs of 20, 32, 10, 10, 15 and 15
                ' characters; the grid call below repeats the array exactly.
                .ConfigureSource(StringResources.GetCachedString(1276303891), sSQL, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 32) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829189), StringResources.GetCachedString(1276680204)}, "", -1, False, False, True, 0, -1, Nothing, "", "")
            End With
        Else
            oRelatorioAnalitico.Fill(StringResources.GetCachedString(1276303891), sSQL, New String() {StringResources.GetCachedString(1276829225), New String("@"c, 20) & StringResources.GetCachedString(1276641638), New String("@"c, 32) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829189), StringResources.GetCachedString(1276680204)}, True, True, Nothing)
        End If
        Exit Sub

TrataErro:
        vErroConsulta = True
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)

    End Sub

    ''' <summary>
    ''' Errors are ignored for the whole handler and error handling is reset at the end. A
    ''' double-click with a negative row only opens CustomerForm, while a data row also passes its
    ''' code.
    ''' </summary>
    Private Sub ReportGrid_DblClick(ByVal pRow As Integer, ByVal pCol As Integer) Handles ReportGrid.DblClick
        On Error Resume Next
        If pRow < 0 Then
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CustomerForm, False, False, True, True, StringResources.GetCachedString(1276645901), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            ' Kinds 0 to 2 copy the code. Any other value of Val (impossible once the combo holds
            ' only its three items) just opens the form.
            Select Case Val(PeriodCombo.Text)
                Case 0, 1, 2
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CustomerForm, False, False, True, True, StringResources.GetCachedString(1276645901), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        ' The code is read from column 0 of ReportGrid.Row, the grid's current
                        ' row, not from pRow. It is written only when ShowOrActivateForm returned
                        ' True.
                        AppHost.AppSession.CustomerForm.CodeBox.Text = ReportGrid.TextMatrix(ReportGrid.Row, 0)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CustomerForm, False, False, True, True, StringResources.GetCachedString(1276645901), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

#End Region

End Class
