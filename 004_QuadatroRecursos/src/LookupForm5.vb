''' <summary>
''' Filters records by a text fragment and a numeric code, then either fills the on-form grid or
''' sends the same query to a print preview. The Search and View buttons both go through Consulta,
''' which stores the chosen path in blnEXecConsulta before calling MontaSQL; MontaSQL reads that
''' field instead of taking a parameter, so it must only run after Consulta has set it. Initialize
''' runs on Load: it fills the type combo, which in turn fills the checkable ordering list, and
''' creates the grid binder that MontaSQL's grid path needs. Double-clicking a grid row opens
''' RecordEditForm15 with the code from the row's first column.
''' </summary>
Public NotInheritable Class LookupForm5
    ''' <summary>
    ''' Set by Consulta from its argument and read by MontaSQL: True sends the query to print
    ''' preview, False fills the grid.
    ''' </summary>
    Private blnEXecConsulta As Boolean
    ''' <summary>
    ''' Created in Initialize and used by MontaSQL's grid path, so it stays Nothing until Initialize
    ''' has run.
    ''' </summary>
    Private aoConsultaOut As GridBinder
#Region " Constantes "
#End Region

#Region " Código gerado pelo Windows Form Designer "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " Atributos/Variaveis/Enumeradores "

    ''' <summary>
    ''' Chosen in Consulta only on the view path and handed again to FinishPrintOutput, so both
    ''' calls use the same mode.
    ''' </summary>
    Private modoImpressao As NORRARA.Visual.ModosImpressao

    ''' <summary>
    ''' Compared in Consulta after a grid search; when it equals ConsultaProcessada, the form's
    ''' status style is reset to SemConsulta.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas

#End Region

#Region " Métodos da Classe "

    Private Sub QuickSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643818), CodeTextBox, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
    End Sub

    Private Sub TypeCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypeCombo.SelectedIndexChanged
        ' Clearing first stops the ordering entries from piling up as duplicates each time the
        ' selection changes.
        ResultList.Items.Clear()

        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.ConsultaProcessada)

        ' Val returns 0 both for a leading zero and for text that does not start with a digit, so
        ' both cases get the two ordering entries; any other type leaves the list empty.
        If Val(TypeCombo.Text) = 0 Then
            ResultList.Items.Add(StringResources.GetCachedString(1276177892), StringResources.GetCachedString(1276778758), String.Empty)
            ResultList.Items.Add(StringResources.GetCachedString(1276271132), StringResources.GetCachedString(1276819533), String.Empty)
        End If

        ' Every entry starts checked, so by default MontaSQL orders by all of them.
        ResultList.CheckAll(True)

    End Sub

    Private Sub SearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        Consulta(False)
    End Sub

    Private Sub ViewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        Consulta(True)
    End Sub

    Private Sub Consulta(ByVal blnAbreForms As Boolean)
        ' Stored before MontaSQL runs, because MontaSQL reads this field to pick its output.
        blnEXecConsulta = blnAbreForms

        ' Disabling the form blocks a second click while the query runs; the cancel exit below and
        ' the normal path both enable it again.
        Me.Enabled = False

        ' For any other type no SQL is built, but the steps after this If still run.
        If Val(TypeCombo.Text) = 0 Then
            If blnAbreForms Then
                modoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                ' Cancelling the print-mode choice returns before MontaSQL and FinishPrintOutput.
                If modoImpressao = NORRARA.Visual.ModosImpressao.ModoCancelado Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If

            MontaSQL()

        End If

        Me.Enabled = True

        ' Only the grid path resets the status style; the view path leaves it as it is.
        If blnAbreForms = False And vConsultaOk = NORRARA.Visual.SituacaoConsultas.ConsultaProcessada Then _
            FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.SemConsulta)

        If blnAbreForms Then
            ReportHelper.FinishPrintOutput(modoImpressao, True, False, False, String.Empty, False)
        End If

        Me.BringToFront()

        Call NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    Private Sub Formulario_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        Initialize()
    End Sub

    Private Sub Formulario_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal blnForcaInit As Boolean = False)
        ' A Static local in an instance method is kept per form instance, so later calls return
        ' early unless blnForcaInit is True.
        Static blnLoad As Boolean

        If blnForcaInit = False Then
            If blnLoad = True Then Exit Sub
        End If

        ' Inicializando os Campos

        TypeCombo.Items.Clear()
        TypeCombo.Items.Add(StringResources.GetCachedString(1276825726))
        ' Clear leaves SelectedIndex at -1, so setting it to 0 raises SelectedIndexChanged, which
        ' fills ResultList at startup.
        TypeCombo.SelectedIndex = 0

        CodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, QuickSearchButton, CodeLookupLink, 0, False)

        ' A forced re-initialise replaces the binder with a new one bound to the same grid.
        aoConsultaOut = New GridBinder

        aoConsultaOut.Initialize(ResultGrid, False)

        FormStateHelpers.HookFormClosingSave(Me)

        blnLoad = True

    End Sub

    Private Sub ResultGrid_DblClick(ByVal intLinha As Integer, ByVal intColuna As Integer) Handles ResultGrid.DblClick
        ' Any failure while opening the edit form is skipped and the next statement runs.
        On Error Resume Next

        Dim objForm As System.Windows.Forms.Form
        Dim objResult As DialogResult
        Dim blnAberto As Boolean

        ' A negative row opens the edit form without passing a code.
        If intLinha < 0 Then
            objForm = AppHost.AppSession.RecordEditForm15()
            objResult = DialogResult.None
            FormStateHelpers.ShowOrActivateForm(objForm, False, False, True, True, StringResources.GetCachedString(1276643831), CType(0, DialogMode), objResult)
            AppHost.AppSession.klo(CType(objForm, RecordEditForm15))
        Else
            Select Case Val(TypeCombo.Text)
                Case 0
                    objForm = AppHost.AppSession.RecordEditForm15()
                    objResult = DialogResult.None
                    blnAberto = FormStateHelpers.ShowOrActivateForm(objForm, False, False, True, True, StringResources.GetCachedString(1276643831), CType(0, DialogMode), objResult)
                    AppHost.AppSession.klo(CType(objForm, RecordEditForm15))
                    ' The code is copied only when ShowOrActivateForm reports the form open, and
                    ' it comes from ResultGrid.Row, not from intLinha.
                    If blnAberto = True Then _
                        AppHost.AppSession.RecordEditForm15().CodeEntryBox.Text = ResultGrid.TextMatrix(ResultGrid.Row, 0)
                Case Else
                    objForm = AppHost.AppSession.RecordEditForm15()
                    objResult = DialogResult.None
                    FormStateHelpers.ShowOrActivateForm(objForm, False, False, True, True, StringResources.GetCachedString(1276643831), CType(0, DialogMode), objResult)
                    AppHost.AppSession.klo(CType(objForm, RecordEditForm15))
            End Select
        End If

        ' Restores the default error handling for the rest of the method.
        On Error GoTo 0

    End Sub


#End Region

#Region " Geração da Consulta - MontaSQL "
    '-------------------------------------------------------------------------------
    ' Aqui devem ser definidas  as clausulas que serão comparadas na Montagem da SQL
    '-------------------------------------------------------------------------------
    Private Sub MontaSQL()

        ' Any error jumps to pegaerro and is shown through ExibeErros; in that case neither the
        ' grid nor the preview is filled.
        On Error GoTo pegaerro

        Dim strComparWHERE As String
        Dim strSQL As String

        Dim strTipoOrdem As String

        '-------------------------------------------------------------------------------------------------------
        ' Bloco criado para Montar as Comparações com a clausula WHERE, com AND (SE NECESSÁRIO)
        ' Definir quais variáveis comporão a clausula WHERE segundo os critérios definidos
        '-------------------------------------------------------------------------------------------------------

        strComparWHERE = If(Me.FilterTextBox.Text <> String.Empty, StringResources.GetCachedString(1276538768) & AppSession.GetDatabase().CarLike & Replace(Me.FilterTextBox.Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & If(Val(Me.CodeTextBox.Text) <> 0, StringResources.GetCachedString(1276538874) & CStr(Val(Me.CodeTextBox.Text)), String.Empty)

        ' The raw criteria have two optional parts: the filter text wrapped in the database's like
        ' character with single quotes doubled, and the code when its Val is not zero. For
        ' example, code text "12x" adds "12", while an empty filter with code "0" leaves an empty
        ' string.
        strComparWHERE = AppSession.GetDatabase().MontaCriteriosSql(strComparWHERE, True)

        '-------------------------------------------------------------------------------------------------------
        '                      Criação de SQL
        '-------------------------------------------------------------------------------------------------------
        strTipoOrdem = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)

        ' The separator is added only when at least one entry is checked, so with none checked the
        ' ordering is just the leading fragment.
        strTipoOrdem = StringResources.GetCachedString(1276538840) & If(strTipoOrdem <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & strTipoOrdem


        '-------------------------------------------------------------------------------------------------------
        ' Definição do SQL
        '-------------------------------------------------------------------------------------------------------

        strSQL = StringResources.GetCachedString(1276538626) & strComparWHERE
        strSQL &= StringResources.GetCachedString(1276776033)
        ' The criteria string appears twice in the statement, so both places carry the same
        ' filter.
        strSQL = strSQL & StringResources.GetCachedString(1276537865) & strComparWHERE & StringResources.GetCachedString(1276538326)
        ' Ordering is appended last, after all the criteria.
        strSQL &= strTipoOrdem

        '-------------------------------------------------------------------------------------------------------
        ' Exibe o Report gerado para os dados extraidos do SQL definido acima
        '-------------------------------------------------------------------------------------------------------
        If blnEXecConsulta = True Then
            ' The source name, SQL and column-format array match the grid branch exactly, so a
            ' column change must be made in both branches.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276538134), strSQL, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277068487), StringResources.GetCachedString(1277068487), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            aoConsultaOut.Fill(StringResources.GetCachedString(1276538134), strSQL, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277068487), StringResources.GetCachedString(1277068487), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, True, True, Nothing)
        End If

        ' Keeps the normal path from falling into the error handler.
        Exit Sub

pegaerro:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub
#End Region

    Public Sub OnCodeLookupClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeLookupLink.LinkClicked
        Dim objForm As System.Windows.Forms.Form
        Dim objResult As DialogResult
        Dim blnAberto As Boolean

        objForm = AppHost.AppSession.GetRecordEditForm8()
        objResult = DialogResult.None
        ' Opens RecordEditForm8, and the code is passed on only if the form ends up open.
        blnAberto = FormStateHelpers.ShowOrActivateForm(objForm, False, False, True, True, StringResources.GetCachedString(1276643818), CType(0, DialogMode), objResult)
        AppHost.AppSession.klo(CType(objForm, RecordEditForm8))

        If blnAberto Then
            AppHost.AppSession.GetRecordEditForm8().CodeTextBox.Text = CodeTextBox.Text
        End If
    End Sub

    Private Sub CodeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeTextBox.TextChanged
        ' Runs on every text change and looks up the description for Val of the code, so text that
        ' is not numeric looks up code 0.
        DescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & CStr(Val(CodeTextBox.Text)), False)

    End Sub

End Class
