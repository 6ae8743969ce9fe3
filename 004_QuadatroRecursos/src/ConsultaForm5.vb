' Provides a query form with two modes: a summary with percentages and a detail listing, each
' filtered by codes, a type filter, two date ranges and a status choice. Load calls Initialize,
' which sets default dates, fills the combos and creates the grid binder. Choosing a table in
' TabelaCombo refills the checklist of items and marks results as stale. Consultar sends the grid
' or preview request to ConsultarResumo or ConsultarDetalhe, which build the same criteria string,
' add vQueryQueTipoInfo and send the result either to PrintPreviewForm or to the grid. The summary
' path also hands CalcularPercentuais over as a callback so it can rewrite the rows.
Option Explicit On

Imports NORRARA
Imports NORRARA.Visual
Imports NORRARA.Geral
Imports NORRARA.Validacao
Imports NORRARA.Visual.Forms
Imports NORRARA.Dados

Public NotInheritable Class ConsultaForm5

#Region "Declarações"

    ''' <summary>
    ''' Print mode chosen in Consultar and held until FinishPrintOutput is called for the same
    ''' request.
    ''' </summary>
    Private vModoImpressao As ModosImpressao
    ''' <summary>
    ''' True when the current request is a preview; ConsultarResumo and ConsultarDetalhe read it to
    ''' choose between PrintPreviewForm and the grid.
    ''' </summary>
    Private vTipoConsulta As Boolean
    ''' <summary>
    ''' Created once in Initialize and reused by both query methods for grid output.
    ''' </summary>
    Private vGrade As GridBinder

    ''' <summary>
    ''' Read by Consultar after a grid query; the result style is switched to Atualizada only while
    ''' this holds Desatualizada.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas

#End Region

    Private Sub frmRelClienteInfo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)

        ' The same call, with the same arguments, is made again in FormClosed.
        My.Forms.MainForm.CarregaFormularioSubSisteAI(Me.Text, Me.Name, False)

        Me.Initialize()

    End Sub

    Private Sub frmRelClienteInfo_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed

        My.Forms.MainForm.CarregaFormularioSubSisteAI(Me.Text, Me.Name, False)

        ' The form disposes itself as soon as it closes, so a later use of My.Forms gets a new
        ' instance and Initialize runs again.
        MyBase.Dispose()

    End Sub

#Region "Inicialização"

    ''' <summary>
    ''' Sets up defaults once per form instance; pass True to reset dates, combos and the grid
    ''' binder even after the first run.
    ''' </summary>
    Public Sub Initialize(Optional ByVal pForcarIniciamento As Boolean = False)

        ' A Static local in an instance method keeps its value between calls on this instance, so
        ' it guards against repeated setup.
        Static vFormExisteArquivo As Boolean

        ' Defaults: the activity range runs from one year ago to today, and the emission range
        ' from today to one year ahead.
        If pForcarIniciamento OrElse Not vFormExisteArquivo Then

            '@ DEFINIR PERÍODOS PADRÃO @'
            Me.DataInicio.Value = DateAdd(DateInterval.Year, -1, Today)
            Me.DataFim.Value = Today
            Me.DataEmissaoInicio.Value = Today
            Me.DataEmissaoFim.Value = DateAdd(DateInterval.Year, 1, Today)

            Me.SituacaoCombo.Items.Clear()
            Me.SituacaoCombo.Items.Add(StringResources.GetCachedString(1276644933))
            Me.SituacaoCombo.Items.Add(StringResources.GetCachedString(1276542303))
            Me.SituacaoCombo.Items.Add(StringResources.GetCachedString(1276541618))
            Me.SituacaoCombo.SelectedIndex = 0

            Me.TipoFiltro.Items.Clear()
            Me.TipoFiltro.Items.Add(StringResources.GetCachedString(1276644933))
            Me.TipoFiltro.Items.Add(StringResources.GetCachedString(1277127629))
            Me.TipoFiltro.Items.Add(StringResources.GetCachedString(1276541573))
            Me.TipoFiltro.SelectedIndex = 0

            Me.TabelaCombo.Items.Clear()
            Me.TabelaCombo.Items.Add(StringResources.GetCachedString(1276825726))
            Me.TabelaCombo.Items.Add(StringResources.GetCachedString(1276541593))
            Me.TabelaCombo.SelectedIndex = 0

            ' Each code box is linked to its search button and link label, so the Pesquisa and
            ' Link handlers below act on these pairs.
            Me.CodigoTipo.Configura(TiposDados.Inteiro, Me.PesquisaTipo, Me.LinkTipo, 0, False)
            Me.CodigoFiltro.Configura(TiposDados.Texto, Me.PesquisaFiltro, Me.LinkFiltro, 0, False)
            Me.CodigoRegistro.Configura(TiposDados.Inteiro, Me.PesquisaRegistro, Me.LinkRegistro, 0, False)

            vGrade = New GridBinder()
            vGrade.Initialize(Me.GradeResultados, False)

            ' Registered before the flag is set, so a forced re-run registers the hook again.
            FormStateHelpers.HookFormClosingSave(Me)
            vFormExisteArquivo = True
        End If

    End Sub

    ''' <summary>
    ''' Changing the table makes the shown results stale and replaces the checklist with the columns
    ''' offered by that table.
    ''' </summary>
    Private Sub TabelaCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabelaCombo.SelectedIndexChanged

        Me.ListaItens.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Desatualizada)

        ' Val reads only the leading digits of the selected text. An item whose text does not
        ' start with a digit maps to 0, and a number other than 0 or 1 leaves the list empty.
        Select Case Val(Me.TabelaCombo.Text)
            Case 0
                Me.ListaItens.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276542042), String.Empty)
                Me.ListaItens.Items.Add(StringResources.GetCachedString(1276824269), StringResources.GetCachedString(1276825645), String.Empty)
                Me.ListaItens.Items.Add(StringResources.GetCachedString(1276542387), StringResources.GetCachedString(1276542360), String.Empty)
                Me.ListaItens.Items.Add(StringResources.GetCachedString(1276271132), StringResources.GetCachedString(1276542460), String.Empty)
                Me.ListaItens.Items.Add(StringResources.GetCachedString(1276542424), StringResources.GetCachedString(1276901527), String.Empty)
                Me.ListaItens.Items.Add(StringResources.GetCachedString(1276542256), StringResources.GetCachedString(1277027692), String.Empty)
                Me.ListaItens.Items.Add(StringResources.GetCachedString(1276542218), StringResources.GetCachedString(1276901426), String.Empty)
            Case 1
                Me.ListaItens.Items.Add(StringResources.GetCachedString(1276901612), StringResources.GetCachedString(1276901527), String.Empty)
                Me.ListaItens.Items.Add(StringResources.GetCachedString(1276542236), StringResources.GetCachedString(1277027692), String.Empty)
                Me.ListaItens.Items.Add(StringResources.GetCachedString(1276542334), StringResources.GetCachedString(1276953661), String.Empty)
                Me.ListaItens.Items.Add(StringResources.GetCachedString(1276901564), StringResources.GetCachedString(1276542042), String.Empty)
                Me.ListaItens.Items.Add(StringResources.GetCachedString(1276928515), StringResources.GetCachedString(1276183252), String.Empty)
        End Select

        ' All items start checked, so by default the title built from the checked names lists
        ' every column.
        Me.ListaItens.CheckAll(True)

    End Sub

#End Region

#Region "Consulta"

    Private Sub BotaoConsultar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BotaoConsultar.Click
        Consultar(False)
    End Sub

    Private Sub BotaoVisualizar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BotaoVisualizar.Click
        Consultar(True)
    End Sub

    ''' <summary>
    ''' Disables the form while the query runs. Errors are handled inside the query methods, so
    ''' control returns here and the form is re-enabled even after a failure.
    ''' </summary>
    Private Sub Consultar(ByVal pVisualizar As Boolean)

        vTipoConsulta = pVisualizar
        Me.Enabled = False

        ' Both branches ask for a print mode only in preview. Cancelling re-enables the form and
        ' leaves before any query or output runs.
        Select Case Val(Me.TabelaCombo.Text)
            Case 0
                If pVisualizar Then
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If vModoImpressao = ModosImpressao.Cancelado Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ConsultarResumo()
            Case 1
                If pVisualizar Then
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If vModoImpressao = ModosImpressao.Cancelado Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                ConsultarDetalhe()
        End Select

        Me.Enabled = True

        ' Only a grid query marks the results as current. Preview output leaves the style as it
        ' was.
        If Not pVisualizar And vConsultaOk = SituacaoConsultas.Desatualizada Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Atualizada)
        End If

        If pVisualizar Then
            ' Closes the print request opened by SelectPrintMode, using the mode stored in
            ' vModoImpressao.
            ReportHelper.FinishPrintOutput(vModoImpressao, True, False, False, String.Empty, False)
        End If

        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    ''' <summary>
    ''' Builds the summary request and sends it to preview or grid. Any runtime error jumps to
    ''' finalizar and is shown by ExibeErros.
    ''' </summary>
    Private Sub ConsultarResumo()

        On Error GoTo finalizar

        Dim vStrSqlDetalhe As String
        Dim vStrTitulo As String
        Dim vStrSql As String

        ' Each optional fragment is added only when its control holds a value. Single quotes in
        ' the filter text are doubled so the text stays inside its quoted literal. Numeric codes
        ' pass through Val: "12abc" adds 12, while "abc" gives 0 and the fragment is left out.
        ' TipoFiltro is skipped while it shows its first item. The four date bounds are always
        ' added, followed by the status fragment.
        vStrSql = If(Trim(Me.CodigoFiltro.Text) <> String.Empty, StringResources.GetCachedString(1276541650) & Replace(Me.CodigoFiltro.Text, "'", "''") & StringResources.GetCachedString(1276957167), String.Empty) _
            & If(Val(Me.CodigoRegistro.Text) <> 0, StringResources.GetCachedString(1276458416) & Val(Me.CodigoRegistro.Text), String.Empty) _
            & If(Val(Me.CodigoTipo.Text) <> 0, StringResources.GetCachedString(1276458391) & Val(Me.CodigoTipo.Text), String.Empty) _
            & If(Me.TipoFiltro.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276541860) & Val(Me.TipoFiltro.Text), String.Empty) _
            & StringResources.GetCachedString(1276541831) & AppSession.GetDatabase().CDataDB(CStr(Me.DataInicio.Value), True) _
            & StringResources.GetCachedString(1276541934) & AppSession.GetDatabase().CDataDB(CStr(Me.DataFim.Value), True) _
            & StringResources.GetCachedString(1276541905) & AppSession.GetDatabase().CDataDB(CStr(Me.DataEmissaoInicio.Value), True) _
            & StringResources.GetCachedString(1276541754) & AppSession.GetDatabase().CDataDB(CStr(Me.DataEmissaoFim.Value), True) _
            & Me.vQueryQueTipoInfo()

        ' The criteria built from the fragments are normalised by MontaCriteriosSql before
        ' anything else is added.
        vStrSql = AppSession.GetDatabase().MontaCriteriosSql(vStrSql, True)

        vStrTitulo = FormStateHelpers.JoinCheckedItemNames(Me.ListaItens, False, String.Empty)
        ' The separator is added only when at least one item is checked, so an empty checklist
        ' gives the bare prefix.
        vStrTitulo = StringResources.GetCachedString(1277063655) & If(vStrTitulo = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & vStrTitulo

        vStrSqlDetalhe = StringResources.GetCachedString(1276541727) & vStrSql
        ' The second part reuses the same criteria with an extra fragment, passed through
        ' MontaCriteriosSql on its own, so both parts filter on identical conditions.
        vStrSqlDetalhe = vStrSqlDetalhe & StringResources.GetCachedString(1276541282) & AppSession.GetDatabase().MontaCriteriosSql(vStrSql & StringResources.GetCachedString(1276544999), True)
        vStrSqlDetalhe = vStrSqlDetalhe & StringResources.GetCachedString(1276644595) & vStrTitulo

        If vTipoConsulta Then
            ' This column spec must match the one given to vGrade.Fill below, so that preview and
            ' grid show the same layout. CalcularPercentuais is passed so it can fill the
            ' percentage column before display.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276542077), vStrSqlDetalhe, New String() {CStr(-1), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276827944), New String("@"c, 38) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829189), New String("@"c, 25) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276827962), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, String.Empty, -1, False, False, True, 0, -1, AddressOf CalcularPercentuais, String.Empty, String.Empty)
            Exit Sub
        End If

        vGrade.Fill(StringResources.GetCachedString(1276542077), vStrSqlDetalhe, New String() {CStr(-1), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276827944), New String("@"c, 38) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829189), New String("@"c, 25) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276827962), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}, True, True, AddressOf CalcularPercentuais)

        Exit Sub
finalizar:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Same filters as ConsultarResumo, except for the fragment around the filter text. The checked
    ''' names are joined in the other mode (True), and no per-row callback is used.
    ''' </summary>
    Private Sub ConsultarDetalhe()

        On Error GoTo finalizar

        Dim vStrSql As String = If(Trim(Me.CodigoFiltro.Text) <> String.Empty, StringResources.GetCachedString(1276544989) & Replace(Me.CodigoFiltro.Text, "'", "''") & StringResources.GetCachedString(1276645316), String.Empty) _
            & If(Val(Me.CodigoRegistro.Text) <> 0, StringResources.GetCachedString(1276458416) & Val(Me.CodigoRegistro.Text), String.Empty) _
            & If(Val(Me.CodigoTipo.Text) <> 0, StringResources.GetCachedString(1276458391) & Val(Me.CodigoTipo.Text), String.Empty) _
            & If(Me.TipoFiltro.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276541860) & Val(Me.TipoFiltro.Text), String.Empty) _
            & StringResources.GetCachedString(1276541831) & AppSession.GetDatabase().CDataDB(CStr(Me.DataInicio.Value), True) _
            & StringResources.GetCachedString(1276541934) & AppSession.GetDatabase().CDataDB(CStr(Me.DataFim.Value), True) _
            & StringResources.GetCachedString(1276541905) & AppSession.GetDatabase().CDataDB(CStr(Me.DataEmissaoInicio.Value), True) _
            & StringResources.GetCachedString(1276541754) & AppSession.GetDatabase().CDataDB(CStr(Me.DataEmissaoFim.Value), True) _
            & Me.vQueryQueTipoInfo()

        vStrSql = AppSession.GetDatabase().MontaCriteriosSql(vStrSql, True)

        Dim vStrTitulo As String
        Dim vStrSqlDetalhe As String

        vStrTitulo = FormStateHelpers.JoinCheckedItemNames(Me.ListaItens, True, String.Empty)
        vStrSqlDetalhe = StringResources.GetCachedString(1276544778) & vStrSql & StringResources.GetCachedString(1276644595) & vStrTitulo

        If vTipoConsulta Then
            ' This column spec is repeated in the Fill call below. Change both together.
            My.Forms.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276544425), vStrSqlDetalhe, New String() {StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829189), New String("@"c, 25) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276192797) & ReportHelper.BuildPaddedUnitText(True, True)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
            Exit Sub
        End If

        vGrade.Fill(StringResources.GetCachedString(1276544425), vStrSqlDetalhe, New String() {StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829189), New String("@"c, 25) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276192797) & ReportHelper.BuildPaddedUnitText(True, True)}, True, True, Nothing)

        Exit Sub
finalizar:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Receives the loaded Recordset as sender. Every row but the last gets a value from
    ''' ComputeTotal on its quantity, and the last row gets the sum of those values. With three rows
    ''' giving 20 and 30 on the first two, the last row receives 50.
    ''' </summary>
    Private Sub CalcularPercentuais(ByVal sender As Object, ByVal e As EventArgs)

        Dim vRs As Recordset = CType(sender, Recordset)

        ' An empty recordset is left untouched.
        If vRs.RecordCount > 0 Then
            vRs.MoveFirst()

            Dim vTotal As Double
            Dim vIdxPerc As Short = CShort(vRs.FieldIndex(StringResources.GetCachedString(1276849884)))
            Dim vPerc As Double
            Dim vIdxQtd As Short = CShort(vRs.FieldIndex(StringResources.GetCachedString(1276823479)))
            vTotal = 0

            Do While Not vRs.EOF
                ' The code treats AbsolutePosition as zero-based, so the row at RecordCount - 1 is
                ' the last one and holds the total rather than its own value.
                If vRs.AbsolutePosition = vRs.RecordCount - 1 Then
                    vRs.SetValue(vIdxPerc, vTotal)
                Else
                    vPerc = ReportExporter2.ComputeTotal(vRs.ValueInteger(vIdxQtd))
                    vRs.SetValue(vIdxPerc, vPerc)
                    vTotal += vPerc
                End If
                vRs.MoveNext()
            Loop

            ' Rewinds so the caller reads the rows from the start.
            vRs.MoveFirst()
        End If

    End Sub

    ''' <summary>
    ''' Errors are ignored for the whole handler. The cell text is read from the grid's current Row,
    ''' not from pLinha.
    ''' </summary>
    Private Sub GradeResultados_DblClick(ByVal pLinha As Integer, ByVal pColuna As Integer) Handles GradeResultados.DblClick

        On Error Resume Next

        ' A negative row opens ContractForm with no code to pass.
        If pLinha < 0 Then
            FormStateHelpers.ShowOrActivateForm(My.Forms.ContractForm, False, False, True, True, StringResources.GetCachedString(1276643738), DialogMode.Normal, DialogResult.None)
        Else
            Select Case Val(Me.TabelaCombo.Text)
                Case 0, 1
                    ' The code is copied from column 0 only when ShowOrActivateForm returns True.
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.ContractForm, False, False, True, True, StringResources.GetCachedString(1276643738), DialogMode.Normal, DialogResult.None) Then
                        My.Forms.ContractForm.ContractCodeBox.Text = Me.GradeResultados.TextMatrix(Me.GradeResultados.Row, 0)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(My.Forms.ContractForm, False, False, True, True, StringResources.GetCachedString(1276643738), DialogMode.Normal, DialogResult.None)
            End Select
        End If

        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Each search button opens a lookup dialog that writes its choice into the paired code box,
    ''' which then raises that box's TextChanged.
    ''' </summary>
    Private Sub PesquisaRegistro_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PesquisaRegistro.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643712), Me.CodigoRegistro, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)

    End Sub

    Private Sub PesquisaFiltro_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PesquisaFiltro.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), Me.CodigoFiltro, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)

    End Sub

    Private Sub PesquisaTipo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PesquisaTipo.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Me.CodigoTipo, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)

    End Sub

    ''' <summary>
    ''' Each link opens the related form and, when it opens, copies the current code into that
    ''' form's field.
    ''' </summary>
    Public Sub OnLinkRegistroClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkRegistro.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.ContractForm2, False, False, True, True, StringResources.GetCachedString(1276643712), DialogMode.Normal, DialogResult.None) Then
            My.Forms.ContractForm2.CodeTextBox.Text = Me.CodigoRegistro.Text
        End If

    End Sub

    Public Sub OnLinkFiltroClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkFiltro.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) Then
            My.Forms.ProductForm.PhoneBox.Text = Me.CodigoFiltro.Text
        End If

    End Sub

    Public Sub OnLinkTipoClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkTipo.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None) Then
            My.Forms.RecordEditorForm5.CodigoRegistro.Text = Me.CodigoTipo.Text
        End If

    End Sub

#End Region

#Region "Tratamento Nome"

    ''' <summary>
    ''' Refreshes the description whenever the code changes. Val turns non-numeric text into 0, so
    ''' the lookup still runs with 0 in the condition.
    ''' </summary>
    Private Sub CodigoRegistro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodigoRegistro.TextChanged

        Me.DescricaoRegistro.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276544409), StringResources.GetCachedString(1276644309) & Val(Me.CodigoRegistro.Text), False)

    End Sub

    Private Sub CodigoFiltro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodigoFiltro.TextChanged

        ' Here the code is used as text, with quotes doubled, instead of going through Val.
        Me.DescricaoFiltro.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(Me.CodigoFiltro.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)

    End Sub

    Private Sub CodigoTipo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodigoTipo.TextChanged

        Me.DescricaoTipo.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(Me.CodigoTipo.Text), False)

    End Sub

#End Region

#Region "Query_tipoInfo"

    ''' <summary>
    ''' Returns the status fragment added to the end of both criteria strings.
    ''' </summary>
    Private Function vQueryQueTipoInfo() As String

        ' While the combo shows the same text as its first item, no status condition is added.
        If Me.SituacaoCombo.Text = StringResources.GetCachedString(1276644933) Then
            Return String.Empty
        ElseIf Val(Strings.Left(Me.SituacaoCombo.Text, 1)) = 1 Then
            Return StringResources.GetCachedString(1276544493)
        Else
            Return StringResources.GetCachedString(1276544473)
        End If

    End Function

#End Region

End Class
