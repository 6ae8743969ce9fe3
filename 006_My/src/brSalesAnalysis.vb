' Builds a sales analysis window that filters by date type, plan, establishment and period, and
' then either fills the lflexConta grid or sends the same query to a print preview. Initialize
' loads the choice lists once, and changing the date type rebuilds the list of selectable columns.
' Visualizar picks one of four report routines from the date type. Each routine combines the three
' criteria builders with the checked columns into one SQL string. The mConsultado flag, set by
' Visualizar, tells each routine whether to load the grid or the preview, and mModos carries the
' print mode chosen before the report to RunPrintJob after it.
Imports QUAVOTRA.Visual

Partial NotInheritable Class brSalesAnalysis

#Region " Declaração de Variáveis "

    ''' <summary>
    ''' Print mode chosen in Visualizar before a report is built; it is kept until RunPrintJob runs
    ''' after the report routine returns.
    ''' </summary>
    Dim mModos As QUAVOTRA.Visual.ModosImpressao

    ''' <summary>
    ''' True when the current run goes to ReportPreviewForm and False when it loads the grid;
    ''' Visualizar sets it from its pImprimir argument before any report routine reads it.
    ''' </summary>
    Private mConsultado As Boolean

    ''' <summary>
    ''' Grid loader bound to lflexConta in Initialize; the report routines call its LoadData, so
    ''' Initialize must run before any grid query.
    ''' </summary>
    Private mLoadCombo As GridLoader

    ''' <summary>
    ''' Compared with SituacaoConsultas.Atualizada after a grid query to decide whether the status
    ''' style moves to Consultada; it is not assigned in this class.
    ''' </summary>
    Public vConsultaOk As QUAVOTRA.Visual.SituacaoConsultas

#End Region

#Region " Eventos Form "

    ''' <summary>
    ''' Sets the icon, registers the window with the main form's window list, then runs the one-time
    ''' setup of the choice lists.
    ''' </summary>
    Private Sub brSalesAnalysis_Lado_Load(ByVal pSender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Recupera o ícone do repositório de recursos exclusivo do sistema
        Me.Icon = QUAVOTRA.ResLib.AppResLib.RecIcone("prog_cadastro")

        'Adiciona o form no Controle de Janelas
        My.Forms.MainForm.RefreshFormList(Me.Text, Me.Name, False)

        'Inicializa as variáveis de comboBox no formulario
        Initialize(False)

    End Sub

    ''' <summary>
    ''' Calls RefreshFormList with the same arguments as at load so the main form's window list is
    ''' updated when this window closes.
    ''' </summary>
    Private Sub brSalesAnalysis_Lado_FormClosed(ByVal pSender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        'Descarrega o form do Controle de Janelas
        My.Forms.MainForm.RefreshFormList(Me.Text, Me.Name, False)

        'Libera memória
        MyBase.Dispose()

    End Sub

#End Region

#Region " Procedimentos "

#Region " Parametrização "

    ''' <summary>
    ''' The Static flag lives as long as this form instance, so later calls do nothing unless
    ''' pForceInitialize is True, which clears and rebuilds every list. Because cmbTipoData is
    ''' loaded before cmbPlano, setting its index to 0 raises SelectedIndexChanged while cmbPlano is
    ''' still in its old state. Index 0 does not touch cmbPlano, so the order is harmless, but
    ''' moving the cmbPlano load earlier would not change the outcome for index 0 either.
    ''' </summary>
    Public Sub Initialize(Optional ByVal pForceInitialize As Boolean = False)
        Static Initialized As Boolean

        If pForceInitialize OrElse Not Initialized Then

            Dim rst As NORRARA.Dados.Recordset = Nothing

            ' The establishment list always starts with one fixed resource entry, so it has at
            ' least one item and SelectedIndex = 0 below cannot go out of range even when the
            ' query returns nothing.
            lstEstab.Items.Clear()
            lstEstab.Items.Add(ResourceStrings.Lookup(735056197))
            lstEstab.SetItemChecked(lstEstab.Items.Count - 1, False)
            Dim bd As NORRARA.Dados.BaseDadosX = AppRuntime.GetDatabase()
            Dim strSql As String = ResourceStrings.Lookup(735056173)
            Dim sErro As String = String.Empty
            ' The row count guards the loop: rst is only read when at least one row came back, so
            ' an empty or failed query leaves only the fixed first entry.
            Dim rowCount As Integer = bd.TBExecutaSql(strSql, rst, sErro, True, String.Empty, False)
            If rowCount > 0 Then
                Do While Not rst.EOF
                    ' Each item reads "number - description"; Val on the plan number drops leading
                    ' zeros, so "007" becomes "7 - ...". RetornaEstabelecimentosMarcados later
                    ' reads that leading number back with Val.
                    lstEstab.Items.Add(Val(rst.Value("numero_plano")) & " - " & rst.Value("descricao"))
                    lstEstab.SetItemChecked(lstEstab.Items.Count - 1, False)
                    rst.MoveNext()
                Loop
            End If
            rst = Nothing
            lstEstab.SelectedIndex = 0

            'Carrega Tipo de Data
            cmbTipoData.Items.Clear()
            ' The order of these four captions matters: Visualizar and the SelectedIndexChanged
            ' handler branch on indexes 0 to 3 in this order.
            cmbTipoData.Items.Add("Emissão")
            cmbTipoData.Items.Add("Entrada/Saída")
            cmbTipoData.Items.Add("Baixas")
            cmbTipoData.Items.Add("Vencimentos")
            cmbTipoData.SelectedIndex = 0

            'Carrega Analise
            cmbPlano.Items.Clear()
            cmbPlano.Items.Add("<Todos>")
            cmbPlano.Items.Add(ResourceStrings.Lookup(735056479))
            cmbPlano.Items.Add(ResourceStrings.Lookup(735056461))
            cmbPlano.Items.Add(ResourceStrings.Lookup(735056443))
            cmbPlano.Items.Add(ResourceStrings.Lookup(735056410))
            cmbPlano.Items.Add(ResourceStrings.Lookup(735056894))
            cmbPlano.Items.Add(ResourceStrings.Lookup(735056848))
            cmbPlano.Items.Add(ResourceStrings.Lookup(735056807))
            cmbPlano.SelectedIndex = 0

            ' A new loader is created on every (forced) initialization and attached to the
            ' lflexConta grid, replacing any earlier one.
            mLoadCombo = New GridLoader
            mLoadCombo.Initialize(lflexConta)

            txtNumVendOrig.Configura(NORRARA.Visual.WinForms.TiposDadosForms.Tabela, Nothing, Nothing, 0, False)

            ' Hooks the shared save-on-closing behaviour onto this form; inside the Initialized
            ' guard, so it is attached once unless initialization is forced.
            FormHelpers.AttachFormClosingSave(Me)

            Initialized = True

        End If
    End Sub

#End Region

#Region " Tabela "

    ''' <summary>
    ''' Rebuilds the column choices for the chosen date type and marks the query status as out of
    ''' date. Index 0 and index 1 get four columns each, index 2 and index 3 get three. Every column
    ''' starts checked, and cmbPlano is re-enabled each time.
    ''' </summary>
    Private Sub cmbTipoData_SelectedIndexChanged(ByVal pSender As Object, ByVal e As System.EventArgs) Handles cmbTipoData.SelectedIndexChanged

        cmbPlano.Enabled = True
        lstTperiodo.Items.Clear()
        FormHelpers.ApplyConsultaStatusStyle(Me, SituacaoConsultas.Atualizada)

        Select Case cmbTipoData.SelectedIndex
            Case 0
                lstTperiodo.Items.Add(ResourceStrings.Lookup(735056018), ResourceStrings.Lookup(735062240), String.Empty)
                lstTperiodo.Items.Add(ResourceStrings.Lookup(735055992), ResourceStrings.Lookup(735062229), String.Empty)
                lstTperiodo.Items.Add(ResourceStrings.Lookup(735055965), ResourceStrings.Lookup(735052202), String.Empty)
                lstTperiodo.Items.Add(ResourceStrings.Lookup(735055938), ResourceStrings.Lookup(735060526), String.Empty)
            Case 1
                lstTperiodo.Items.Add(ResourceStrings.Lookup(735055911), ResourceStrings.Lookup(735062240), String.Empty)
                lstTperiodo.Items.Add(ResourceStrings.Lookup(735055889), ResourceStrings.Lookup(735062213), String.Empty)
                lstTperiodo.Items.Add(ResourceStrings.Lookup(735056374), ResourceStrings.Lookup(735052202), String.Empty)
                lstTperiodo.Items.Add(ResourceStrings.Lookup(735060510), ResourceStrings.Lookup(735060526), String.Empty)
                ' For date types 1 and 2 the plan combo is moved to the entry matching a fixed
                ' resource text; when no entry matches, the -1 default is used.
                cmbPlano.SelectedIndex = NORRARA.Visual.WinForms.Base.LocalizaItemCombo(cmbPlano, ResourceStrings.Lookup(735056355), True, True, -1)
            Case 2
                lstTperiodo.Items.Add(ResourceStrings.Lookup(735056344), ResourceStrings.Lookup(735053561), String.Empty)
                lstTperiodo.Items.Add(ResourceStrings.Lookup(735055889), ResourceStrings.Lookup(735062213), String.Empty)
                lstTperiodo.Items.Add(ResourceStrings.Lookup(735055911), ResourceStrings.Lookup(735062240), String.Empty)
                cmbPlano.SelectedIndex = NORRARA.Visual.WinForms.Base.LocalizaItemCombo(cmbPlano, ResourceStrings.Lookup(735056355), True, True, -1)
            Case 3
                lstTperiodo.Items.Add(ResourceStrings.Lookup(735055911), ResourceStrings.Lookup(735062240), String.Empty)
                lstTperiodo.Items.Add(ResourceStrings.Lookup(735055889), ResourceStrings.Lookup(735062229), String.Empty)
                lstTperiodo.Items.Add(ResourceStrings.Lookup(735056323), ResourceStrings.Lookup(735056298), String.Empty)
        End Select

        ' Checks every column just added, so a report run right after changing the date type
        ' includes all of its columns.
        NORRARA.Visual.WinForms.Base.MarcarTodos(lstTperiodo, True)

    End Sub

    ''' <summary>
    ''' Double-clicking the grid opens DocumentView. With no row (Row below 0) the view opens empty;
    ''' otherwise, when ShowFormWindow returns True, column 0 of the grid's current row is copied
    ''' into its code box. The current row is read from lflexConta.Row rather than from the Row
    ''' argument.
    ''' </summary>
    Private Sub lflexConta_DblClick(ByVal Row As Integer, ByVal Col As Short) Handles lflexConta.DblClick
        ' Any runtime error in this handler is skipped and execution continues with the next
        ' statement until error handling is reset at the end.
        On Error Resume Next

        If Row < 0 Then
            FormHelpers.ShowFormWindow(My.Forms.DocumentView, False, False, True, True, ResourceStrings.Lookup(735083195), System.Windows.Forms.DialogResult.None)
        Else
            Select Case Val(cmbTipoData.Text)
                Case 0, 1, 2, 3
                    If FormHelpers.ShowFormWindow(My.Forms.DocumentView, False, False, True, True, ResourceStrings.Lookup(735083195), System.Windows.Forms.DialogResult.None) Then
                        My.Forms.DocumentView.txtCodigo.Text = lflexConta.TextMatrix(lflexConta.Row, 0)
                    End If
                Case Else
                    FormHelpers.ShowFormWindow(My.Forms.DocumentView, False, False, True, True, ResourceStrings.Lookup(735083195), System.Windows.Forms.DialogResult.None)
            End Select
        End If

        On Error GoTo 0
    End Sub

#End Region

#Region " Clique Botões "

    ''' <summary>
    ''' Public entry point that runs the grid query, the same path as the Consultar button.
    ''' </summary>
    Public Sub Consultar()
        cmdConsultar_Click(Nothing, Nothing)
    End Sub

    Private Function LocalizarCriterioAnalise() As String

        If cmbPlano.Text <> "<Todos>" Then
            If Val(cmbPlano.Text) = 99 Then
                LocalizarCriterioAnalise = ResourceStrings.Lookup(735057869)
            Else
                LocalizarCriterioAnalise = ResourceStrings.Lookup(735057777) & Val(cmbPlano.Text)
            End If
        Else
            LocalizarCriterioAnalise = String.Empty
        End If

    End Function

    ''' <summary>
    ''' Appends one fragment per filled text box, in the order end date, start date, then the sale
    ''' number. Every user value has its single quotes doubled, so O'Neil becomes O''Neil before
    ''' being embedded between StarSeparator marks. Blank or whitespace-only boxes add nothing, and
    ''' with all three blank the result is empty.
    ''' </summary>
    Private Function LocalizarCriterioPlanoContas() As String

        LocalizarCriterioPlanoContas = String.Empty

        If Trim(txtDataAte.Text) <> String.Empty Then
            LocalizarCriterioPlanoContas = LocalizarCriterioPlanoContas & _
                ResourceStrings.Lookup(735057743) & AppRuntime.StarSeparator & Replace(txtDataAte.Text, "'", "''") & AppRuntime.StarSeparator & _
                ResourceStrings.Lookup(735057705) & AppRuntime.StarSeparator & Replace(txtDataAte.Text, "'", "''") & AppRuntime.StarSeparator & _
                ResourceStrings.Lookup(735065674)
        End If

        If Trim(txtDataDe.Text) <> String.Empty Then
            LocalizarCriterioPlanoContas = LocalizarCriterioPlanoContas & _
                ResourceStrings.Lookup(735057664) & AppRuntime.StarSeparator & Replace(txtDataDe.Text, "'", "''") & AppRuntime.StarSeparator & _
                ResourceStrings.Lookup(735076448)
        End If

        If Trim(txtNumVendOrig.Text) <> String.Empty Then
            LocalizarCriterioPlanoContas = LocalizarCriterioPlanoContas & _
                ResourceStrings.Lookup(735056093) & AppRuntime.StarSeparator & Replace(txtNumVendOrig.Text, "'", "''") & AppRuntime.StarSeparator & _
                ResourceStrings.Lookup(735056052) & AppRuntime.StarSeparator & Replace(txtNumVendOrig.Text, "'", "''") & AppRuntime.StarSeparator & _
                ResourceStrings.Lookup(735065674)
        End If

    End Function

    ''' <summary>
    ''' Grid query path: Visualizar(False) sets mConsultado False, so the chosen report routine
    ''' loads lflexConta.
    ''' </summary>
    Private Sub cmdConsultar_Click(ByVal pSender As Object, ByVal e As System.EventArgs) Handles cmdConsultar.Click
        'Chama função
        Visualizar(False)
    End Sub

    ''' <summary>
    ''' Preview and print path: Visualizar(True) asks for a print mode first and sends the report to
    ''' ReportPreviewForm.
    ''' </summary>
    Private Sub cmdVisualizar_Click(ByVal pSender As Object, ByVal e As System.EventArgs) Handles cmdVisualizar.Click
        Visualizar(True)
    End Sub

    ''' <summary>
    ''' Disables the form while a report runs and routes to one report routine by date type. On the
    ''' print path, cancelling the print-mode dialog re-enables the form and returns before anything
    ''' is queried. Exceptions inside the report routines are handled there, so control always comes
    ''' back here to re-enable the form.
    ''' </summary>
    Private Sub Visualizar(ByVal pImprimir As Boolean)

        ' Must be set before the report routine is called, because each routine reads mConsultado
        ' to choose between preview and grid.
        mConsultado = pImprimir

        'Desabilita o Formulário
        Me.Enabled = False

        'Imprime baseado no tipo de Relatório
        Select Case cmbTipoData.SelectedIndex

            Case 0
                If pImprimir Then
                    mModos = ReportFormatting.SelectPrintMode(True, True, Nothing, String.Empty)
                    If mModos = ModosImpressao.Cancelado Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If

                imprimirRelatorioPorEmissao()

            Case 1
                If pImprimir Then
                    mModos = ReportFormatting.SelectPrintMode(True, True, Nothing, String.Empty)
                    If mModos = ModosImpressao.Cancelado Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If

                imprimirRelatorioPorEntradaRecebimento()

            Case 2

                ' Report by settlements is refused when the leading number of the plan caption is
                ' 0 or 2. This check runs before the print-mode dialog, so the user is not asked
                ' for a mode first. For example, a caption starting with "2" shows the message and
                ' puts focus back on the plan combo.
                If cmbPlano.Text <> "<Todos>" Then

                    Select Case Val(cmbPlano.Text)
                        Case 0, 2
                            NORRARA.Geral.MsgBox("O relatório não está disponível para Duplicata ou Nota de Transação", MsgBoxStyle.Exclamation, String.Empty)
                            Me.Enabled = True
                            NORRARA.Visual.WinForms.Base.SelecionaObjeto(cmbPlano, True, True)
                            Exit Sub
                    End Select

                End If

                If pImprimir Then
                    mModos = ReportFormatting.SelectPrintMode(True, True, Nothing, String.Empty)
                    If mModos = ModosImpressao.Cancelado Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If

                imprimirRelatorioPorBaixas()

            Case 3

                If pImprimir Then
                    ' Unlike the other three branches, the first argument here is False when the
                    ' print mode is requested for the maturity report.
                    mModos = ReportFormatting.SelectPrintMode(False, True, Nothing, String.Empty)
                    If mModos = ModosImpressao.Cancelado Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If

                imprimirRelatorioPorVencimentos(True)

        End Select

        'Habilita o Formulário após o relatório ser gerado
        Me.Enabled = True

        'Altera status
        If Not pImprimir And vConsultaOk = SituacaoConsultas.Atualizada Then
            ' Only the grid path changes the status, and only when the status field still says
            ' Atualizada.
            FormHelpers.ApplyConsultaStatusStyle(Me, SituacaoConsultas.Consultada)
        End If

        'Fecha modos de impressão
        If pImprimir Then ReportFormatting.RunPrintJob(mModos, True, False, False, String.Empty, False)

        'Traz a tela para a frente do sistema
        Me.BringToFront()
        ' Runs only when no branch returned early, bringing this window back to the front after a
        ' preview or print job.
        NORRARA.Visual.WinForms.Base.SelecionaObjeto(Me, True, True)
    End Sub

#End Region

    ''' <summary>
    ''' Builds the establishment filter from every checked item. The leading number of each item is
    ''' read with Val and wrapped in item fragments. The separator fragment is added only once the
    ''' string is non-empty, so there is no leading separator. The whole list is then enclosed in
    ''' opening and closing fragments. For example, items "5 - A" and "12 - B" checked give the
    ''' opening fragment, an item for 5, the separator, an item for 12, and the closing fragment.
    ''' With nothing checked the result is empty and no filter is added.
    ''' </summary>
    Private Function RetornaEstabelecimentosMarcados() As String

        If lstEstab.CheckedIndices.Count <= 0 Then
            RetornaEstabelecimentosMarcados = String.Empty
        Else
            Dim estabelecimentos As String = String.Empty
            Dim indice As Integer

            For indice = 0 To lstEstab.Items.Count - 1
                If lstEstab.GetItemChecked(indice) Then
                    estabelecimentos = estabelecimentos & _
                                        If(estabelecimentos = String.Empty, String.Empty, ResourceStrings.Lookup(735111707)) & _
                                        ResourceStrings.Lookup(735111694) & Val(lstEstab.Items(indice)) & ResourceStrings.Lookup(735079340)
                End If
            Next

            estabelecimentos = ResourceStrings.Lookup(735063986) & estabelecimentos & ResourceStrings.Lookup(735068895)

            RetornaEstabelecimentosMarcados = estabelecimentos
        End If

    End Function

#End Region

#Region " Impressões "

    ''' <summary>
    ''' Report by issue date: joins the three criteria, lets MontaCriteriosSql build the final
    ''' clause, then appends the checked column names after a separator. The same SQL and column
    ''' layout go either to the preview or to the grid loader, depending on mConsultado.
    ''' </summary>
    Private Sub imprimirRelatorioPorEmissao()

        Try

            Dim strSelect, strSql As String
            Dim strSqlWhere As String = LocalizarCriterioPlanoContas() & LocalizarCriterioAnalise() & RetornaEstabelecimentosMarcados()
            strSqlWhere = AppRuntime.GetDatabase().MontaCriteriosSql(strSqlWhere, True)

            'colunas selecionadas da listv
            strSelect = FormHelpers.JoinCheckedItemNames(lstTperiodo, True, String.Empty)

            strSql = ResourceStrings.Lookup(735056766) & strSqlWhere & ResourceStrings.Lookup(735079340) & strSelect

            If mConsultado Then
                ' Seven column layout strings; two of them are padded with 16 and 5 '@' characters
                ' in front of the same resource suffix.
                My.Forms.ReportPreviewForm.LoadContent(ResourceStrings.Lookup(735112276), strSql, _
                    New String() {ResourceStrings.Lookup(735112239), New String("@"c, 16) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735112216), ResourceStrings.Lookup(735112239), ResourceStrings.Lookup(735112207), ResourceStrings.Lookup(735112702), New String("@"c, 5) & ResourceStrings.Lookup(735078529)}, _
                    String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty)
            Else
                mLoadCombo.LoadData(ResourceStrings.Lookup(735112276), strSql, _
                    New String() {ResourceStrings.Lookup(735112239), New String("@"c, 16) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735112216), ResourceStrings.Lookup(735112239), ResourceStrings.Lookup(735112207), ResourceStrings.Lookup(735112702), New String("@"c, 5) & ResourceStrings.Lookup(735078529)}, _
                    True, True, Nothing)
            End If

        Catch ex As Exception

            ' Errors are shown to the user and swallowed, so Visualizar continues and re-enables
            ' the form.
            NORRARA.Geral.ExibeErros(ex, String.Empty)

        End Try

    End Sub

    ''' <summary>
    ''' Report by entry date: same criteria as the issue report plus one fixed fragment placed
    ''' before the establishment filter.
    ''' </summary>
    Private Sub imprimirRelatorioPorEntradaRecebimento()

        Try

            Dim strSqlWhere As String = LocalizarCriterioPlanoContas() & LocalizarCriterioAnalise() & ResourceStrings.Lookup(735112690) & RetornaEstabelecimentosMarcados()
            strSqlWhere = AppRuntime.GetDatabase().MontaCriteriosSql(strSqlWhere, True)

            Dim rst As NORRARA.Dados.Recordset
            Dim strPeriodo As String

            'colunas selecionadas da listv
            Dim strSelect As String = FormHelpers.JoinCheckedItemNames(lstTperiodo, True, String.Empty)
            Dim strSql As String = ResourceStrings.Lookup(735112626) & strSqlWhere & ResourceStrings.Lookup(735079340) & strSelect

            strPeriodo = String.Empty
            rst = Nothing
            ' A separate query supplies a date and a decimal-hour value, formatted as text with a
            ' fixed 9 passed for the hour field. When that query returns rows, the formatted
            ' period is appended to the preview title; with no rows, strPeriodo stays empty.
            If AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735058962), rst, String.Empty, True, String.Empty, False) > 0 Then
                strPeriodo = ResourceStrings.Lookup(735112828) & _
                    NORRARA.Formatacao.CDataBrasil(rst.ValueDate(ResourceStrings.Lookup(735059381)), False, ResourceStrings.Lookup(735077573)) & _
                    ResourceStrings.Lookup(735079340) & _
                    NORRARA.DataHora.ConvDecimalHora(rst.ValueDouble(ResourceStrings.Lookup(735059362), 9), True, String.Empty, False) & _
                    ResourceStrings.Lookup(735068895)
            End If
            rst = Nothing

            If mConsultado Then
                My.Forms.ReportPreviewForm.LoadContent(ResourceStrings.Lookup(735112799) & strPeriodo, strSql, _
                    New String() {ResourceStrings.Lookup(735112239), New String("@"c, 35) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735112216), ResourceStrings.Lookup(735112207), New String("@"c, 39) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735112756) & ReportFormatting.FormatPaddedLabelAlt(False, True)}, _
                    String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty)
            Else
                ' The grid load passes the plain title without strPeriodo, so the period text
                ' appears only on the preview.
                mLoadCombo.LoadData(ResourceStrings.Lookup(735112799), strSql, _
                    New String() {ResourceStrings.Lookup(735112239), New String("@"c, 35) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735112216), ResourceStrings.Lookup(735112207), New String("@"c, 39) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735112756) & ReportFormatting.FormatPaddedLabelAlt(False, True)}, _
                    True, True, Nothing)
            End If

        Catch ex As Exception

            NORRARA.Geral.ExibeErros(ex, String.Empty)

        End Try

    End Sub

    ''' <summary>
    ''' Report by settlements: same structure as the entry report, with its own extra criterion
    ''' fragment and SQL prefix. It has five column layouts, the second padded with 40 '@'
    ''' characters. The variables on the next line are declared without a type, so they are Object.
    ''' </summary>
    Private Sub imprimirRelatorioPorBaixas()

        Try

            Dim strSqlWhere, strSql, strSelect
            Dim rst As NORRARA.Dados.Recordset
            Dim strPeriodo As String

            strSqlWhere = LocalizarCriterioPlanoContas() & LocalizarCriterioAnalise() & ResourceStrings.Lookup(735112743) & RetornaEstabelecimentosMarcados()
            strSqlWhere = AppRuntime.GetDatabase().MontaCriteriosSql(strSqlWhere, True)

            'colunas selecionadas no listView
            strSelect = FormHelpers.JoinCheckedItemNames(lstTperiodo, True, String.Empty)
            strSql = ResourceStrings.Lookup(735112707) & strSqlWhere & ResourceStrings.Lookup(735079340) & strSelect

            strPeriodo = String.Empty
            rst = Nothing
            ' Same period lookup as the entry report; it is appended to the preview title only
            ' when the query returns rows.
            If AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735058962), rst, String.Empty, True, String.Empty, False) > 0 Then
                strPeriodo = ResourceStrings.Lookup(735112828) & _
                    NORRARA.Formatacao.CDataBrasil(rst.ValueDate(ResourceStrings.Lookup(735059381)), False, ResourceStrings.Lookup(735077573)) & _
                    ResourceStrings.Lookup(735079340) & _
                    NORRARA.DataHora.ConvDecimalHora(rst.ValueDouble(ResourceStrings.Lookup(735059362), 9), True, String.Empty, False) & _
                    ResourceStrings.Lookup(735068895)
            End If
            rst = Nothing

            If mConsultado Then
                My.Forms.ReportPreviewForm.LoadContent(ResourceStrings.Lookup(735111381) & strPeriodo, strSql, _
                    New String() {ResourceStrings.Lookup(735112239), New String("@"c, 40) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735112216), ResourceStrings.Lookup(735112207), ResourceStrings.Lookup(735111328) & ReportFormatting.FormatPaddedLabelAlt(False, True)}, _
                    String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty)
            Else
                mLoadCombo.LoadData(ResourceStrings.Lookup(735111381), strSql, _
                    New String() {ResourceStrings.Lookup(735112239), New String("@"c, 40) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735112216), ResourceStrings.Lookup(735112207), ResourceStrings.Lookup(735111328) & ReportFormatting.FormatPaddedLabelAlt(False, True)}, _
                    True, True, Nothing)
            End If

        Catch ex As Exception

            NORRARA.Geral.ExibeErros(ex, String.Empty)

        End Try

    End Sub

    ''' <summary>
    ''' Report by maturity date: the column list and part of the SELECT are built at run time. Five
    ''' fixed column layouts come first, then one more is added for each row of a second query. For
    ''' example, three rows give eight layouts and three extra field fragments. Each fragment is
    ''' built from the row's integer value and its description, with one resource fragment in the
    ''' description replaced by another.
    ''' </summary>
    Private Sub imprimirRelatorioPorVencimentos(ByVal pModoImp As Boolean)

        Try

            Dim txColunas As List(Of String)
            Dim rst As NORRARA.Dados.Recordset
            Dim strSqlWhere As String = LocalizarCriterioPlanoContas() & LocalizarCriterioAnalise() & RetornaEstabelecimentosMarcados()
            strSqlWhere = AppRuntime.GetDatabase().MontaCriteriosSql(strSqlWhere, True)
            Dim strSql, strCampos As String

            'colunas selecionadas no listView
            Dim strSelect As String = FormHelpers.JoinCheckedItemNames(lstTperiodo, True, String.Empty)

            txColunas = New List(Of String)
            txColunas.Add(New String("@"c, 13) & ResourceStrings.Lookup(735078529))
            txColunas.Add(New String("@"c, 13) & ResourceStrings.Lookup(735078529))
            txColunas.Add(New String("@"c, 40) & ResourceStrings.Lookup(735078529))
            txColunas.Add(ResourceStrings.Lookup(735112216))
            txColunas.Add(ResourceStrings.Lookup(735111328) & ReportFormatting.FormatPaddedLabelAlt(False, True))

            strCampos = String.Empty
            rst = Nothing
            ' When this query returns no rows, strCampos stays empty and only the five fixed
            ' columns are passed, so the SELECT has no generated fields.
            If AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735111312), rst, String.Empty, True, String.Empty, False) > 0 Then
                Do While Not rst.EOF
                    txColunas.Add(ResourceStrings.Lookup(735111328) & ReportFormatting.FormatPaddedLabelAlt(False, True))
                    strCampos = strCampos & ResourceStrings.Lookup(735111674) & rst.ValueInteger(ResourceStrings.Lookup(735111573)) & _
                        ResourceStrings.Lookup(735111558) & _
                        Replace(rst.ValueStr("descricao"), ResourceStrings.Lookup(735076448), ResourceStrings.Lookup(735079340)) & _
                        ResourceStrings.Lookup(735069656)
                    rst.MoveNext()
                Loop
            End If
            rst = Nothing

            ' The generated fields sit between a fixed prefix and suffix; the built criteria and
            ' the checked column names follow, each after a separator.
            strSql = ResourceStrings.Lookup(735111496) & strCampos & ResourceStrings.Lookup(735111778)
            strSql = strSql & ResourceStrings.Lookup(735079340) & strSqlWhere & ResourceStrings.Lookup(735079340) & strSelect

            If mConsultado Then
                My.Forms.ReportPreviewForm.LoadContent(ResourceStrings.Lookup(735059160), strSql, txColunas.ToArray(), _
                    String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty)
            Else
                ' The grid and the preview receive the same column layout array, so its length
                ' must match the SQL's column count on both paths.
                mLoadCombo.LoadData(ResourceStrings.Lookup(735059160), strSql, txColunas.ToArray(), True, True, Nothing)
            End If

        Catch ex As Exception

            ' As in the other reports, the error is shown and swallowed so the caller can
            ' re-enable the form.
            NORRARA.Geral.ExibeErros(ex, String.Empty)

        End Try

    End Sub

#End Region

End Class
