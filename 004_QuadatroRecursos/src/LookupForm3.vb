' A lookup form that builds a database query from a combo selection, an optional code filter and a
' checked list of result columns, then shows the result either in a grid or in a print preview.
' Initialize fills the combo and binds the grid once, and selecting a combo entry rebuilds the
' column list. Both buttons go through Pesquisar, which calls MontaConsulta to assemble the SQL.
' The field blVisualizar carries the grid-or-preview choice from Pesquisar into MontaConsulta.
' Typing a code loads its description, while the link label and grid double-click open other forms
' of the host application.
Imports NORRARA.Visual

Partial Public NotInheritable Class LookupForm3

    'Variáveis Locais
    Private blVisualizar As Boolean
    ''' <summary>
    ''' Compared against Invalida in Pesquisar to decide whether a plain search restyles the form as
    ''' executed.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas
    ''' <summary>
    ''' Created in Initialize, so Initialize must run before MontaConsulta fills the grid.
    ''' </summary>
    Private vGrade As GridBinder
    ''' <summary>
    ''' Set by the print-mode dialog and passed later to FinishPrintOutput, so its value persists
    ''' between searches.
    ''' </summary>
    Private vModoImpressao As ModosImpressao

    Private Sub CompanyCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetCompanyCombo.SelectedIndexChanged
        ' Clearing the list and marking the query invalid keeps an earlier result from being taken
        ' as matching the new selection.
        GetResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Invalida)
        ' Val returns 0 for non-numeric text as well as for "0". In that case six column entries
        ' are added; for any other value the list stays empty.
        If Val(GetCompanyCombo.Text) = 0 Then
            GetResultList.Items.Add(StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276684478), String.Empty)
            GetResultList.Items.Add(StringResources.GetCachedString(1276928515), StringResources.GetCachedString(1276183033), String.Empty)
            GetResultList.Items.Add(StringResources.GetCachedString(1276857092), StringResources.GetCachedString(1275777006), String.Empty)
            GetResultList.Items.Add(StringResources.GetCachedString(1276917256), StringResources.GetCachedString(1276858901), String.Empty)
            GetResultList.Items.Add(StringResources.GetCachedString(1275778504), StringResources.GetCachedString(1275778342), String.Empty)
            GetResultList.Items.Add(StringResources.GetCachedString(1275778363), StringResources.GetCachedString(1275778321), String.Empty)
        End If
        ' Every column starts checked, so a first search returns all of them.
        GetResultList.CheckAll(True)
    End Sub

    'Botão Consultar, nao exibe o painel de opções
    Private Sub SearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetSearchButton.Click
        Pesquisar(False)
    End Sub

    'Botao Visualizar, exibe o painel de opções de impressão
    Private Sub ViewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetViewButton.Click
        Pesquisar(True)
    End Sub

    'Sub desenvolvida para concentrar os dois comandos de pesquisar.
    'A Subrotina recebe um parametro, setando ou nao o painel de opções.
    Private Sub Pesquisar(ByVal vVisualizar As Boolean)
        Dim Estrut As Array

        ' Stored before MontaConsulta runs, because MontaConsulta reads this field instead of
        ' taking a parameter.
        blVisualizar = vVisualizar
        ' The form stays disabled while the dialog and the query run. The cancel branch and the
        ' normal path both re-enable it, and MontaConsulta traps its own errors so control still
        ' reaches the re-enable.
        Me.Enabled = False

        If Val(GetCompanyCombo.Text) = 0 Then
            'Mostra Painel de opções
            If vVisualizar Then
                vModoImpressao = ReportHelper.SelectPrintMode(True, True, Estrut, String.Empty, False, False)
                ' Cancelling the print-mode dialog returns before any query is built.
                If vModoImpressao = ModosImpressao.Cancelar Then
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            MontaConsulta()
        End If
        Me.Enabled = True

        ' Only a plain search on a form still marked invalid restyles it as executed.
        If Not vVisualizar And vConsultaOk = SituacaoConsultas.Invalida Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Executada)
        End If

        ' Completes the output using the mode chosen in the dialog.
        If vVisualizar Then ReportHelper.FinishPrintOutput(vModoImpressao, True, False, False, String.Empty, False)

        Me.BringToFront()
        Forms.Foco(Me, True, True)
    End Sub


    Private Sub QuickSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        ' Opens the lookup dialog with CodeBox as its target.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    'Configurações iniciais sobre o formulário 
    Private Sub LookupForm3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        ' The main window's window list is refreshed on load and again on close.
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Me.Name, False)
        Initialize(False)
    End Sub

    Private Sub LookupForm3_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Private inicializado As Boolean

    'Método que deve ser chamado para inicializar o formulário. 
    Public Sub Initialize(Optional ByVal vForcaInicializacao As Boolean = False)
        ' The inicializado flag lets both Load and outside callers call this method, and only the
        ' first call does the work unless a forced rebuild is requested.
        If vForcaInicializacao OrElse Not inicializado Then
            GetCompanyCombo.Items.Clear()
            GetCompanyCombo.Items.Add(StringResources.GetCachedString(1276825726))
            ' Setting SelectedIndex raises SelectedIndexChanged, which fills the result column
            ' list.
            GetCompanyCombo.SelectedIndex = 0

            CodeBox.Configura(TiposDados.NumerosLetras, QuickSearchButton, LinkLabel1, 0, False)

            vGrade = New GridBinder()
            vGrade.Initialize(GetDetailGrid, False)
            FormStateHelpers.HookFormClosingSave(Me)
            inicializado = True
        End If
    End Sub

    'Prepara e chama a consulta ao banco de dados
    Private Sub MontaConsulta()
        ' Any failure goes to ErrorHandler, which shows the error and returns normally to
        ' Pesquisar.
        On Error GoTo ErrorHandler

        Dim vCampos As String
        Dim SQL_Auxiliar, SQL_Principal As String

        ' Quotes are doubled so the code can sit inside an SQL literal; for example, O'B becomes
        ' O''B. An empty code adds no filter.
        SQL_Auxiliar = If(CodeBox.Text <> String.Empty, StringResources.GetCachedString(1276685163) & CodeBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty)
        vCampos = FormStateHelpers.JoinCheckedItemNames(GetResultList, True, String.Empty)
        ' The SQL is built as a prefix, then the optional filter, then a middle fragment, then the
        ' checked column names.
        SQL_Principal = StringResources.GetCachedString(1275778410) & SQL_Auxiliar & StringResources.GetCachedString(1276644595) & vCampos

        'Executando a consulta
        If blVisualizar Then
            Dim frmVisualizar As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
            ' The preview gets the same source name and column format array as the grid fill
            ' below, so both outputs are laid out the same way.
            frmVisualizar.ConfigureSource(StringResources.GetCachedString(1275777646), SQL_Principal, New String() {StringResources.GetCachedString(1276834912), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834912), New String("@"c, 38) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276856608) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276856608) & ReportHelper.BuildDelimiterText(True)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            vGrade.Fill(StringResources.GetCachedString(1275777646), SQL_Principal, New String() {StringResources.GetCachedString(1276834912), New String("@"c, 30) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834912), New String("@"c, 38) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276856608) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276856608) & ReportHelper.BuildDelimiterText(True)}, True, True, Nothing)
        End If
        ' Exit Sub keeps the success path from falling into the error handler.
        Exit Sub

ErrorHandler:
        Dim vErr As Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(vErr, String.Empty)
    End Sub

    'Subrotina responsável por levantar o formulário do código informado
    Public Sub OnClearLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim oHost As AppHost.FormHost = AppHost.AppSession
        Dim frm As System.Windows.Forms.Form = oHost.ProductForm()
        Dim blAberto As Boolean = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None)
        oHost.klo(CType(frm, ProductForm))
        ' CodeBox text is copied into the product form's PhoneBox only when ShowOrActivateForm
        ' reports the form as open.
        If blAberto Then
            AppHost.AppSession.ProductForm().PhoneBox.Text = CodeBox.Text
        End If
    End Sub

    'Carregando a descrição do código informado
    Private Sub CodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged
        ' The lookup runs on every text change. Quotes are doubled in the same way as in
        ' MontaConsulta.
        GetDescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & CodeBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub


    'Sub que trata o duplo-clique na grade
    Private Sub DetailGrid_DblClick(ByVal vLinha As Integer, ByVal vCol As Integer) Handles GetDetailGrid.DblClick
        ' Errors while opening forms are silently ignored for the whole handler.
        On Error Resume Next
        Dim oHost As AppHost.FormHost
        Dim frm As System.Windows.Forms.Form

        ' A negative row index opens the registry form without setting any key.
        If vLinha < 0 Then
            oHost = AppHost.AppSession
            frm = oHost.RegistryForm()
            FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.GetCachedString(1276646727), DialogMode.Normal, DialogResult.None)
            oHost.klo(CType(frm, RegistryForm))
        Else
            Select Case Val(GetCompanyCombo.Text)
                Case 0
                    oHost = AppHost.AppSession
                    frm = oHost.RegistryForm()
                    Dim blAberto As Boolean = FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.GetCachedString(1276646727), DialogMode.Normal, DialogResult.None)
                    oHost.klo(CType(frm, RegistryForm))
                    If blAberto Then
                        ' The key comes from column 0 of the grid's current Row rather than from
                        ' the vLinha argument.
                        AppHost.AppSession.RegistryForm().GetKeyBox.Text = GetDetailGrid.TextMatrix(GetDetailGrid.Row, 0)
                    End If
                Case Else
                    oHost = AppHost.AppSession
                    frm = oHost.RegistryForm()
                    FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True, StringResources.GetCachedString(1276646727), DialogMode.Normal, DialogResult.None)
                    oHost.klo(CType(frm, RegistryForm))
            End Select
        End If
        ' Turns off the Resume Next error handling before the method returns.
        On Error GoTo 0
    End Sub


End Class
