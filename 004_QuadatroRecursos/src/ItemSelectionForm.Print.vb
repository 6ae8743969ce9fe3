' Works on one invoice identified by three text boxes: box 01 (numeric, copied to the issuer
' field), box 04 (operation) and box 05 (number). From that invoice it prints pages, picks a
' related record into RecordForm6, opens the authorization form, and rewrites the item records
' linked to a movement from a delimited code list. The core path is grid recalculation.
' RecalculateGrid walks Grid01, lets each type 1 row set the header code for the type 0 item rows
' below it, fills each item row through FormatValue, LoadRowLimits and FiscalItemRules, and then
' calls RecalculateTotals. The _isLoading field works as an on switch: RecalculateGrid runs only
' while it is True and turns it off during its own loop. ComputeTotals turns grid column sums into
' percentages and reports them through its return value, a ByRef argument and RecordData.Value19.
#Region "Imports"

Imports NORRARA
Imports NORRARA.Numeros
Imports NORRARA.Visual.Telas

#End Region

Partial Public NotInheritable Class ItemSelectionForm
    Inherits System.Windows.Forms.Form

#Region "Variáveis de Instância"

    'Indica se deve executar as validações da grade

    'Valores calculados

    'Dados da empresa

#End Region

#Region "Métodos Públicos"

    'Grava Produtos/Serviços já faturados dessa Nota Fiscal
    Private Function SyncRecords(ByRef movementId As Integer, ByRef operation As String, ByRef controlNumber As Integer, ByVal companyCode As String, ByRef itemCodes As String, ByVal entryDate As Date, ByRef deleteExisting As Boolean, ByRef objectId As Integer) As Boolean

        'Valida Parâmetros
        If companyCode = String.Empty Then
            'Retorna
            Return False
        End If

        '
        'Apaga possíveis Produtos/Serviços já faturados dessa Nota Fiscal
        '
        If deleteExisting Then
            'Apaga
            AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276754625), StringResources.GetCachedString(1277125479) & movementId & StringResources.GetCachedString(1277052218) & controlNumber & StringResources.GetCachedString(1277125495) & Replace(operation, "'", "''") & StringResources.GetCachedString(1277163924) & Replace(companyCode, "'", "''") & StringResources.GetCachedString(1276645316) & If(objectId = -1, String.Empty, StringResources.GetCachedString(1277164014) & objectId & StringResources.GetCachedString(1276644587)), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
        End If

        '
        'Grava Produtos/Serviços já faturados dessa Nota Fiscal
        '
        If itemCodes <> String.Empty Then
            'Define Produtos/Serviços
            Dim parts() As String = Split(StringResources.GetCachedString(1276644595) & itemCodes & StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276644595))
            'Inicializa Barra de Progresso
            AppSession.ProgressPopup.Show(UBound(parts), StringResources.GetCachedString(1277163978), String.Empty, True, True)
            '
            '----------------------------
            'Lista Produtos / Serviços
            '----------------------------
            '
            For i As Integer = 0 To UBound(parts)
                '
                If Val(parts(i)) <> 0 Then
                    'Grava Registro
                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276754625), New String() {StringResources.GetCachedString(1277147857), StringResources.GetCachedString(1277147682), StringResources.GetCachedString(1277147689), StringResources.GetCachedString(1277147704), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276822729), StringResources.GetCachedString(1276685264)}, New String() {Val(parts(i)), objectId, movementId, operation, companyCode, entryDate, controlNumber}, StringResources.GetCachedString(1277163791) & movementId & StringResources.GetCachedString(1277052218) & controlNumber & StringResources.GetCachedString(1277125495) & Replace(operation, "'", "''") & StringResources.GetCachedString(1277147658) & Val(parts(i)) & If(objectId = -1, String.Empty, StringResources.GetCachedString(1277147678) & objectId) & StringResources.GetCachedString(1276857679) & Replace(companyCode, "'", "''") & StringResources.GetCachedString(1276645316), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
                End If
                '
                'Atualiza Barra de Progresso
                AppSession.ProgressPopup.Update(-1, String.Empty, False)
                '
            Next
            '
            'Finaliza Barra de Progresso
            AppSession.ProgressPopup.Hide(True)
            '
        End If

        'Retorna
        Return True

    End Function

    'Aplica Seleção na Tela de Consulta
    Private Sub ApplySelection()

        'Só se Registro Novo
        If Val(GetAlertButton().Tag) = 1 Then
            '
            'Abre Tela de Consulta
            Dim answer As DialogResult = DialogResult.None
            ' Reached only when the alert button's Tag parses to 1, so a Tag of "0", empty or
            ' non-numeric does nothing. ShowOrActivateForm opens or raises ReportForm3 in Activate
            ' mode and fills answer by reference. The filter changes below run only when it
            ' returns True. The DoEvents call after it lets pending window messages for the newly
            ' shown form be handled before its controls are changed.
            If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ReportForm3, False, False, True, True, StringResources.GetCachedString(1276643613), DialogMode.Activate, answer) = True Then
                '
                'Processa Eventos
                Application.DoEvents()
                'Zera os Filtros
                AppHost.AppSession.ReportForm3.GetCategoryComboBox().SelectedIndex = 0
                ' The category combo goes to index 0 first and the filters are reset next. The
                ' minimum value box is written last, so whatever the reset does to that box, the
                ' text copied from box 01 is what remains when RefreshLayout runs.
                AppHost.AppSession.ReportForm3.ResetFilters(True, True)
                ' Copies the raw text of box 01 as it stands, without Val. Other methods here use
                ' Val on the same box to get a number for queries.
                AppHost.AppSession.ReportForm3.GetMinValueTextBox().Text = GetVisualTextBox01().Text
                '
                'Processa Eventos
                Application.DoEvents()
                'Atualiza Tela
                AppHost.AppSession.ReportForm3.RefreshLayout()
            End If
        End If
        '
    End Sub

    'Imprime Nota Fiscal
    Private Sub PrintRecords()

        'Declarações
        Dim records As NORRARA.Dados.Recordset = Nothing
        ' Obtained from AppSession.GetDatabase just before the query. The same object is used for
        ' the count check and for filling records.
        Dim database As NORRARA.Dados.BaseDadosX
        Dim sql As String
        ' Created only after a print choice is made. Every Select case uses this single instance
        ' to build all of its pages, one call per record.
        Dim builder As ReportBuilder2
        ' First passed to TBExecutaSql together with records, then reused inside each print loop
        ' to hold page text for AddPage.
        Dim mainText As String = String.Empty

        '
        '----------------------------
        'Obtem Nota Fiscal
        '----------------------------
        '
        'Obtem
        database = AppSession.GetDatabase()
        ' The query is built from Val(box 05), the quote-doubled text of box 04 and Val(box 01).
        ' Val reads leading digits only, so "12a" gives 12 and "abc" gives 0. When TBExecutaSql
        ' returns zero or less, a message is shown and the method exits before any print dialog
        ' appears, so records is only walked when the count is positive.
        sql = StringResources.GetCachedString(1277163804) & Val(GetVisualTextBox05().Text) & StringResources.GetCachedString(1277155471) & Replace(GetVisualTextBox04().Text, "'", "''") & StringResources.GetCachedString(1276645067) & Val(GetVisualTextBox01().Text)
        '
        'Verifica se Encontrou
        If database.TBExecutaSql(sql, records, mainText, True, String.Empty, False) <= 0 Then
            '
            'Mensagem
            Geral.MsgBox(StringResources.GetCachedString(1276118704), MsgBoxStyle.Exclamation, String.Empty)
            'Retorna
            Exit Sub
            '
        End If
        '
        '----------------------------
        'Imprime ?
        '----------------------------
        '
        Dim selection As Array = Nothing
        ' Three option labels are passed to the print options dialog. The returned choice is
        ' matched below against 3, 2 and 1, and -1 means nothing was chosen.
        Dim options() As String = New String() {StringResources.GetCachedString(1276118772), StringResources.GetCachedString(1276118568), StringResources.GetCachedString(1276118559)}
        Dim choice As Integer
        ' The roles of the two text variables change by case. In case 3, mainText holds the
        ' summary and extraText is empty. In case 2, the report is in extraText and is passed
        ' first to AddPage while mainText is empty. In case 1, mainText holds the body and
        ' extraText holds the header.
        Dim extraText As String
        Dim showPreview As Boolean
        ' A result of -1 skips everything, including the disable/enable of the form. Any other
        ' value disables the form. A value outside 1..3, such as 0, matches no case and produces
        ' no pages, but still re-enables and refocuses the form below.
        choice = ReportHelper.ShowPrintOptions(options, selection, Name, 0, 0, String.Empty, False)
        'Foi escolhido imprimir
        If choice <> -1 Then
            '
            'Inicializa Documento / Prepara Objeto
            builder = New ReportBuilder2
            '
            'Desabilita Controle
            Enabled = False
            '
            Select Case choice
                '
                Case 3 'Impressão no Formato Normal
                    '
                    ReportHelper.ShowPrintPreview(CType(1, Visual.ModosImpressao))
                    'Inicializa Barra de Progresso
                    AppSession.ProgressPopup.Show(records.RecordCount, String.Empty, String.Empty, True, True)
                    '
                    While Not records.EOF
                        'Inicializa Objeto
                        Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm
                        'Monta Documento
                        mainText = builder.BuildSummaryReport(CStr(records.Value(StringResources.GetCachedString(1276846295))), CStr(records.Value(StringResources.GetCachedString(1276647699))), CInt(Val(records.Value(StringResources.GetCachedString(1276685264)))), True)
                        ' Cleared on every pass, so the summary page in this layout is always
                        ' added with an empty second text.
                        extraText = String.Empty
                        ' Set to True for every record, so each added page gets the same flag in
                        ' all three layouts.
                        showPreview = True
                        'Prepara Impressão
                        preview.AddPage(mainText, extraText, showPreview, False)
                        'Atualiza Barra de Progresso
                        AppSession.ProgressPopup.Update(-1, String.Empty, False)
                        '
                        records.MoveNext()
                        '
                    End While
                    '
                    'Finaliza Documento
                    builder = Nothing
                    '
                    'Finaliza Barra de Progresso
                    AppSession.ProgressPopup.Hide(True)
                    '
                    'Finaliza Impressão
                    ReportHelper.FinishPrintOutput(CType(1, Visual.ModosImpressao), True, False, False, String.Empty, False)
                    '
                Case 2 'Impressão no Formato da Impressora Matricial
                    '
                    ReportHelper.ShowPrintPreview(CType(1, Visual.ModosImpressao))
                    'Inicializa Barra de Progresso
                    AppSession.ProgressPopup.Show(records.RecordCount, String.Empty, String.Empty, True, True)
                    '
                    While Not records.EOF
                        'Inicializa Objeto
                        Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm
                        'Monta Documento
                        extraText = builder.BuildReport(CStr(records.Value(StringResources.GetCachedString(1276846295))), CStr(records.Value(StringResources.GetCachedString(1276647699))), CInt(Val(records.Value(StringResources.GetCachedString(1276685264)))), False, CType(1, Visual.ModosImpressao))
                        ' Cleared so AddPage receives an empty second argument. The report built
                        ' with mode 1 and False in the fourth argument goes in as the first
                        ' argument through extraText.
                        mainText = String.Empty
                        ' Same per-record flag as the other layouts. Cases 2 and 3 both use mode 1
                        ' for the preview, the report and FinishPrintOutput, and differ only in
                        ' which builder method makes the page.
                        showPreview = True
                        'Prepara Impressão
                        preview.AddPage(extraText, mainText, showPreview, False)
                        'Atualiza Barra de Progresso
                        AppSession.ProgressPopup.Update(-1, String.Empty, False)
                        '
                        records.MoveNext()
                        '
                    End While
                    '
                    'Finaliza Documento
                    builder = Nothing
                    '
                    'Finaliza Barra de Progresso
                    AppSession.ProgressPopup.Hide(True)
                    '
                    'Finaliza Impressão
                    ReportHelper.FinishPrintOutput(CType(1, Visual.ModosImpressao), True, False, False, String.Empty, False)
                    '
                Case 1 'Impressão no Formato da Impressora Matricial com Cabeçalho no formato normal
                    '
                    ReportHelper.ShowPrintPreview(CType(0, Visual.ModosImpressao))
                    'Inicializa Barra de Progresso
                    AppSession.ProgressPopup.Show(records.RecordCount, String.Empty, String.Empty, True, True)
                    '
                    While Not records.EOF
                        'Inicializa Objeto
                        Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm
                        'Monta Documento
                        mainText = builder.BuildReport(CStr(records.Value(StringResources.GetCachedString(1276846295))), CStr(records.Value(StringResources.GetCachedString(1276647699))), CInt(Val(records.Value(StringResources.GetCachedString(1276685264)))), False, CType(0, Visual.ModosImpressao))
                        'Monta Cabeçalho
                        extraText = builder.BuildReport(CStr(records.Value(StringResources.GetCachedString(1276846295))), CStr(records.Value(StringResources.GetCachedString(1276647699))), CInt(Val(records.Value(StringResources.GetCachedString(1276685264)))), True, CType(0, Visual.ModosImpressao))
                        ' In this layout the builder is called twice per record with the same
                        ' three record values and mode 0. The fourth argument is False for the
                        ' body and True for the header, and both texts go to the same AddPage
                        ' call.
                        showPreview = True
                        'Prepara Impressão
                        preview.AddPage(mainText, extraText, showPreview, False)
                        'Atualiza Barra de Progresso
                        AppSession.ProgressPopup.Update(-1, String.Empty, False)
                        '
                        records.MoveNext()
                        '
                    End While
                    '
                    'Finaliza Documento
                    builder = Nothing
                    '
                    'Finaliza Barra de Progresso
                    AppSession.ProgressPopup.Hide(True)
                    '
                    'Finaliza Impressão
                    ReportHelper.FinishPrintOutput(CType(0, Visual.ModosImpressao), True, False, False, String.Empty, False)
                    '
            End Select
            '
            'Finaliza Documento
            records = Nothing
            ' Repeats the release done inside each case, so a choice that matched no case also
            ' drops the builder. The form is then re-enabled, brought to front and refocused
            ' whichever branch ran.
            builder = Nothing
            'Habilita Controle
            Enabled = True
            'Traz para Frente
            BringToFront()
            'Foco
            Visual.Forms.Foco(Me, True, True)
            '
        End If
        '
    End Sub

    'Obtem Nota Fiscal de Serviços
    Private Sub PickItem()

        'Declarações
        Dim selector As New frmSelecionar
        ' Taken from the session and handed to PassarSQL by value of the reference. It is stored
        ' back with SetDatabase afterwards.
        Dim database As NORRARA.Dados.BaseDadosX
        ' Result of PassarSQL. It decides between showing the dialog and showing the failure
        ' message.
        Dim loaded As Boolean

        'Esconde Form
        selector.Hide()
        'Obrigar a selecionar um item
        selector.ObrigarSelecionarUmItem = True
        '
        '----------------------------
        'Carrega Formulário
        '----------------------------
        '
        'Carrega SQL
        database = AppSession.GetDatabase()
        ' The selection query combines Val(box 01), Val(box 05) and quote-doubled box 04 with
        ' cached fragments. SetDatabase stores the reference back into the session whether loading
        ' succeeded or not. The caption text built for ConfiguraForm uses box 04 and box 02 text
        ' without quote doubling, because it is only shown.
        loaded = selector.PassarSQL(database, StringResources.GetCachedString(1276118618) & Val(GetVisualTextBox01().Text) & StringResources.GetCachedString(1276118258) & Val(GetVisualTextBox05().Text) & StringResources.GetCachedString(1276118236) & Replace(GetVisualTextBox04().Text, "'", "''") & StringResources.GetCachedString(1276118030), False)
        AppSession.SetDatabase(database)
        'Verifica Se Carregou
        If loaded Then
            '
            'Configura Formulário
            selector.ConfiguraForm(StringResources.GetCachedString(1277147212), StringResources.GetCachedString(1276118450) & Val(GetVisualTextBox05().Text) & StringResources.GetCachedString(1277147602) & GetVisualTextBox04().Text & StringResources.GetCachedString(1276118517) & Val(GetVisualTextBox01().Text) & StringResources.GetCachedString(1276641789) & GetTextBox02().Text & StringResources.GetCachedString(1276952463), False, False)
            'Mostra Formulário
            selector.ShowDialog()
            '
            'Verifica se Selecionou alguma Nota
            If selector.Ok Then
                '
                'Abre Tela de Destino
                Dim answer As DialogResult = DialogResult.None
                ' Runs only when the dialog reports Ok; ObrigarSelecionarUmItem was set before
                ' loading. RecordForm6 is opened with DialogMode.None here, while ApplySelection
                ' uses Activate.
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm6, False, False, True, True, StringResources.GetCachedString(1276643613), DialogMode.None, answer) = True Then
                    '
                    AppHost.AppSession.RecordForm6.GetNotesTextBox().Text = selector.DadosSelecao(selector.GridSelecao.Row, 2)
                    ' The selected grid row gives column 2 as plain text for the notes box. Column
                    ' 3 goes through ValEx and back to a string for the description box.
                    ' RecalculateInstallments runs after both boxes are filled, so it sees the new
                    ' values.
                    AppHost.AppSession.RecordForm6.GetDescriptionTextBox().Text = CStr(ValEx(selector.DadosSelecao(selector.GridSelecao.Row, 3), CType(0, TiposNumerosValEx)))
                    'Recalcula Duplicatas
                    AppHost.AppSession.RecordForm6.RecalculateInstallments()
                    '
                End If
                '
            End If
            '
        Else
            'Mensagem
            Geral.MsgBox(StringResources.GetCachedString(1277147425), MsgBoxStyle.Exclamation, String.Empty)
        End If
        '
        'Finaliza Documento
        selector.Dispose()
        ' Dispose runs on both the loaded and not-loaded paths, because it sits after the If, and
        ' the dialog is never reused.
        selector = Nothing
        '
    End Sub

    'Validações
    Private Sub CheckAndEdit()

        'Se encontrou Registro
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276823411) & Val(GetVisualTextBox05().Text) & StringResources.GetCachedString(1276871736) & Replace(GetVisualTextBox04().Text, "'", "''") & StringResources.GetCachedString(1276645067) & Val(GetVisualTextBox01().Text), True, StringResources.GetCachedString(1276682617)) Then
            '
            'Mensagem
            Geral.MsgBox(StringResources.GetCachedString(1277162286), MsgBoxStyle.Exclamation, String.Empty)
            'Retorna
            Exit Sub
            '
        End If
        '
        'Verifica Permissões de Acesso à Tela
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643702), StringResources.GetCachedString(1276644140), DialogMode.Message, True, String.Empty, False) AndAlso AccessControl.CheckAccess(StringResources.GetCachedString(1276646449), StringResources.GetCachedString(1276644140), DialogMode.Message, True, String.Empty, False) Then
            '
            '----------------------------
            'Autoriza NF-e
            '----------------------------
            '
            'Acerta Controles
            AppHost.AppSession.AuthorizationForm.Initialize(StringResources.GetCachedString(1276118479), False)
            'Acerta Combos
            AppHost.AppSession.AuthorizationForm.GetModeComboBox().SelectedIndex = 1
            'Acerta Campos
            AppHost.AppSession.AuthorizationForm.GetOperationTextBox().Text = GetVisualTextBox04().Text
            ' The authorization form receives the same three identifiers used by the queries
            ' above: operation from box 04, number from box 05, issuer from box 01. The text is
            ' copied raw, without Val. This code runs only when the record exists and both access
            ' checks pass. AndAlso skips the second check when the first fails.
            AppHost.AppSession.AuthorizationForm.GetNumberTextBox().Text = GetVisualTextBox05().Text
            ' Mode combo index 1 and these fields are set after Initialize. Setting them before
            ' Initialize could let its reset overwrite them, so the order must be kept before
            ' ShowDialog.
            AppHost.AppSession.AuthorizationForm.GetIssuerTextBox().Text = GetVisualTextBox01().Text
            'Abre Tela
            AppHost.AppSession.AuthorizationForm.ShowDialog()
            '
        End If
        '
    End Sub

    'Verifica se Item pode ser Editado
    Private Function CanEditRow(ByVal headerCode As String, ByVal headerNumber As Short) As Boolean

        'Só executa se Código não for vazio
        If Trim(headerCode) = String.Empty OrElse headerNumber < 0 Then
            '
            headerCode = GetVisualTextBox03().Text
            ' The fallback to boxes 03 and 02 applies when the code is blank after Trim or the
            ' number is negative. The parameters are ByVal, so the caller's values are unchanged.
            ' CShort throws when the parsed value is outside the Short range. The result is True
            ' when the field read for that header parses to 5, for example "5" gives True and "4"
            ' does not. OrElse skips LoadCertificate when that test already succeeded.
            headerNumber = CShort(Val(GetVisualTextBox02().Text))
            '
        End If
        '
        'Retorna
        Return Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086658), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(headerCode, "'", "''") & StringResources.GetCachedString(1277086302) & headerNumber, False)) = 5 OrElse RecordService.LoadCertificate() = BarcodeKind.ServiceInvoice
        '
    End Function

    'Retorna Percentual
    Private Function ComputePercent(ByVal row As Integer) As Double

        'Declarações
        Dim percent As Double

        'Calcula
        percent = CalculaPercentual(ValEx(GetGrid01().TextMatrix(row, 8), CType(0, TiposNumerosValEx)), ValEx(GetGrid01().TextMatrix(row, 10), CType(0, TiposNumerosValEx)), True, False)
        'Retorna
        Return Math.Round(percent, ReportHelper.GetQuantityWidth(False))
        '
    End Function

    'Retorna CFOP
    Private Function FormatValue(ByVal itemCode As String, ByVal headerCode As String, ByVal headerNumber As Integer, ByVal useFallback As Boolean, ByVal extraCode As String) As String

        'Retorna
        Return FiscalItemRules.BuildDocumentNumber(BuildItemRecord(itemCode, extraCode), itemCode, -1, headerCode, headerNumber, useFallback, True, GetActiveCheckBox2().Checked)
        '
    End Function

    'Recalcula os Itens da Grade
    Private Sub RecalculateGrid()

        'Declarações
        Dim headerCode As String
        Dim headerNumber As Short
        Dim extraCode As String
        Dim itemCode As String
        Dim code As String
        ' Val of grid column 1. Only 1 (header row) and 0 (item row) are acted on, and any other
        ' value leaves the row unchanged.
        Dim lineType As Double
        ' Holds the grid's AutoRedraw state from before the loop, so it can be restored exactly at
        ' the end instead of forced to True.
        Dim redraw As Boolean
        Dim targetForm As Form
        Dim row As Integer
        ' Filled by reference from GetPreviousBalance and copied into the check state of column 29
        ' for the same row.
        Dim previousFlag As Boolean

        '
        'Atualiza
        If _isLoading Then
            '
            headerCode = GetVisualTextBox03().Text
            ' These values from boxes 03 and 02 apply to item rows until the first type 1 row
            ' replaces the code. The whole body runs only when _isLoading is True. The flag is set
            ' False during the loop, so a recursive call made by grid events would find it off and
            ' do nothing.
            headerNumber = CShort(Val(GetVisualTextBox02().Text))
            '
            'Economiza Processamento
            redraw = GetGrid01().AutoRedraw
            ' Redraw is turned off so the many SetValue calls per row do not repaint the grid one
            ' by one. It is restored from the saved value after RecalculateTotals.
            GetGrid01().AutoRedraw = False
            '
            'Carrega dados
            targetForm = Nothing
            ' The wait cursor is set through a helper that takes the form by reference, with
            ' Nothing passed. The matching reset near the end uses the same pattern with a Nothing
            ' cursor.
            Visual.Forms.Cursor(Cursors.WaitCursor, targetForm)
            '
            '[desliga validação]
            _isLoading = False
            '
            For row = 0 To GetGrid01().Rows - 1
                '
                '----------------------------------------------
                '   Verifica Tipo de Linha
                '----------------------------------------------
                '
                lineType = Val(GetGrid01().TextMatrix(row, 1))
                '
                If lineType = 1 Then

                    ' A header row changes the code for every following item row and resets the
                    ' number to 0. For example, with rows [item A, header "X", item B], A uses box
                    ' 03 and box 02 and B uses "X" with 0.
                    headerCode = GetGrid01().TextMatrix(row, 2)
                    ' After the first header row, box 02's number is no longer used for any later
                    ' row.
                    headerNumber = 0
                    '
                ElseIf lineType = 0 Then
                    '
                    itemCode = GetGrid01().TextMatrix(row, 2)
                    ' Column 2 is the item code and column 11 the extra code. Both feed
                    ' BuildItemRecord. When HasFlagB is set, the value column 19 and the balance
                    ' column 30 are written as 0 instead of computed.
                    extraCode = GetGrid01().TextMatrix(row, 11)
                    '
                    'Monta Registro do Item
                    Dim request As FiscalItemRules.RecordRequest = BuildItemRecord(itemCode, extraCode)
                    '
                    '----------------------------------------------
                    '   Verifica Mercadoria Real
                    '----------------------------------------------
                    '
                    If request.HasFlagB Then
                        'Zera
                        GetGrid01().SetValue(row, 19, 0)
                    Else
                        'Atualiza Valor do Item
                        GetGrid01().SetValue(row, 19, ReportHelper.FormatTwoDecimals(CStr(ComputeItemValue(itemCode, headerCode, headerNumber, extraCode)), String.Empty))
                    End If
                    '
                    '----------------------------------------------
                    '   Atualiza CFOP
                    '----------------------------------------------
                    '
                    code = FormatValue(itemCode, headerCode, headerNumber, True, extraCode)
                    ' FormatValue is called with the fallback flag True. Its result goes to column
                    ' 16.
                    GetGrid01().SetValue(row, 16, code)
                    ' Column 17 gets the description of the parsed code, using checkbox 2 as in
                    ' FormatValue. LoadRowLimits reads column 17 through Val for its 60/500 test,
                    ' so it must run after this line.
                    GetGrid01().SetValue(row, 17, FiscalItemRules.GetCodeDescription(FiscalItemRules.ParseCode(code, GetActiveCheckBox2().Checked)))
                    '
                    '----------------------------------------------
                    '   Atualiza Percentuais do Item
                    '----------------------------------------------
                    '
                    LoadRowLimits(row, itemCode, headerCode, headerNumber)
                    '
                    '----------------------------------------------
                    '   Verifica Saldo Anterior
                    '----------------------------------------------
                    '
                    If request.HasFlagB Then
                        'Zera
                        GetGrid01().SetValue(row, 30, 0)
                    Else
                        'Monta Saldo Anterior
                        GetGrid01().SetValue(row, 30, FiscalItemRules.GetPreviousBalance(extraCode, headerCode, headerNumber, False, previousFlag))
                        ' The flag from GetPreviousBalance is written only on rows without
                        ' HasFlagB. On HasFlagB rows, column 29 keeps its existing check state.
                        GetGrid01().CellChecked(row, 29) = previousFlag
                    End If
                    '
                    GetGrid01().SetValue(row, 27, FiscalItemRules.GetKindDescription(FiscalItemRules.ResolveRecordKind(headerCode, headerNumber, extraCode)))
                    '
                End If
                '
            Next
            '
            '[ativa validação]
            _isLoading = True
            '
            'Totaliza Produtos
            RecalculateTotals()
            '
            'Restaura Estado Reload
            GetGrid01().AutoRedraw = redraw
            '
            'Coloca Cursor Padrão
            targetForm = Nothing
            ' Runs after validation is switched back on and totals are recalculated. Returns the
            ' cursor to default.
            Visual.Forms.Cursor(Nothing, targetForm)
            '
        End If
        '
    End Sub

    'Atualiza Percentuais do Item
    Private Sub LoadRowLimits(ByVal row As Integer, ByVal itemCode As String, ByVal headerCode As String, ByVal headerNumber As Short)

        'Declarações
        Dim percent As Double
        ' Built only when the item is not found through the two item-table fields. It is then
        ' filled by LoadRecordDetails.
        Dim request As FiscalItemRules.RecordRequest
        Dim item As FiscalItemRules.ItemRecord
        ' Quote-doubled copy of the item code for the item-table queries. headerFilter does the
        ' same for the header queries.
        Dim itemFilter As String = Replace(itemCode, "'", "''")
        Dim headerFilter As String = Replace(headerCode, "'", "''")

        ' A fresh record, so fields left unset by LoadRecordDetails start from their defaults,
        ' which are set again explicitly below.
        item = New FiscalItemRules.ItemRecord

        '
        'Zera Porcentagem do Item
        GetGrid01().SetValue(row, 24, String.Empty)
        '
        '----------------------------------------------
        '   Verifica Mercadoria Real
        '----------------------------------------------
        '
        If itemCode <> StringResources.GetCachedString(1277117186) Then

            '
            'Se Não tem Mercadoria Real para Item
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & itemFilter & StringResources.GetCachedString(1276645316), False)) = 0 Or itemCode = StringResources.GetCachedString(1277117206) Then
                '
                'Zera IPI
                GetGrid01().SetValue(row, 22, String.Empty)
                ' When the first item field parses to 0, or the item code equals the second cached
                ' code, the row's rate and reduction are cleared, column 21 is unchecked and the
                ' method exits. Column 24 stays empty from the reset above. Or evaluates both
                ' sides, so the query always runs.
                GetGrid01().SetValue(row, 23, String.Empty)
                ' Unchecking column 21 marks that no rate applies on this early-exit path.
                GetGrid01().CellChecked(row, 21) = False
                '
                'Retorna
                Exit Sub
                '
            ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842512), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & itemFilter & StringResources.GetCachedString(1276645316), False)) = 1 Then
                '
                'Força Porcentagem de IPI da Mercadoria
                GetGrid01().SetValue(row, 22, ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086546), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & itemFilter & StringResources.GetCachedString(1276645316), False), CType(0, TiposNumerosValEx)))
                ' When the second item field parses to 1, the item table's own rate and reduction
                ' fill columns 22 and 23 and the method exits. Column 24 keeps the empty value set
                ' at the start, not the reduction.
                GetGrid01().SetValue(row, 23, ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085856), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & itemFilter & StringResources.GetCachedString(1276645316), False), CType(0, TiposNumerosValEx)))
                ' Marks that the rate came from the item.
                GetGrid01().CellChecked(row, 21) = True
                '
                'Retorna
                Exit Sub
                '
            End If
            '
        End If
        '
        '----------------------------------------------
        '   Verifica IPI do Item
        '----------------------------------------------
        '
        item.HasExtended = False
        ' Defaults are set before the optional lookup. If ValidateStatusCode fails, Found stays
        ' False and the header-table branch below decides the row.
        item.Found = False
        ' Also serves as the value written to column 24 when no branch changes it, for example 0
        ' when nothing is found.
        item.ExtendedAmount = 0


        ' The status check uses box 03, Val(box 02) and a TriState that is True when the trimmed,
        ' lowercased operation mode text differs from a cached value. It does not use the header
        ' code of the current grid row.
        If AccountingRules.ValidateStatusCode(GetVisualTextBox03().Text, CInt(Val(GetVisualTextBox02().Text)), If(LCase(Trim(GetOperationModeInput().Text)) <> StringResources.GetCachedString(1277118821), TriState.True, TriState.False)) Then
            ' The extra code comes from grid column 11 of the row being updated.
            request = BuildItemRecord(itemCode, GetGrid01().TextMatrix(row, 11))
            ' Fills item by reference, setting Found, HasExtended and ExtendedAmount as its
            ' results.
            FiscalItemRules.LoadRecordDetails(request, item)
        End If
        '
        If item.Found Then

            ' For found items with the extended flag, the rate comes from the header table. A
            ' stored value of 0 or less becomes 100, so 0 gives 100 and 12 gives 12.
            If item.HasExtended Then
                '
                'Acerta Porcentagem de IPI
                percent = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086546), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & headerFilter & StringResources.GetCachedString(1277086302) & headerNumber, False), CType(0, TiposNumerosValEx))
                ' If the reduction is still 0 or less after the header read, rows whose column 17
                ' parses to 60 or 500 get an empty rate. Any other value gets 40. For example "500
                ' ..." clears column 22, while "10 ..." sets the reduction to 40.
                GetGrid01().SetValue(row, 22, If(percent <= 0, 100.0, percent))
                '
                'Acerta Reducao de IPI
                If item.ExtendedAmount <= 0 Then
                    '
                    item.ExtendedAmount = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085856), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & headerFilter & StringResources.GetCachedString(1277086302) & headerNumber, False), CType(0, TiposNumerosValEx))
                    '
                    'Força Alguns Códigos para não fazer redução
                    If item.ExtendedAmount <= 0 Then
                        ' Val reads the leading digits of the description text stored by
                        ' RecalculateGrid, so text starting with "60" matches case 60.
                        Select Case Val(GetGrid01().TextMatrix(row, 17))
                            ' On these codes the reduction keeps the value of 0 or less that was
                            ' read and is still written to column 23.
                            Case 60, 500
                                '
                                'Zera ipi
                                GetGrid01().SetValue(row, 22, String.Empty)
                                '
                            Case Else
                                '
                                'Faz Com Redução
                                item.ExtendedAmount = 40
                                '
                        End Select
                    End If
                End If
                '
                GetGrid01().SetValue(row, 23, item.ExtendedAmount)
                ' Found with the extended flag always ends checked, even when case 60/500 emptied
                ' the rate.
                GetGrid01().CellChecked(row, 21) = True
            Else
                '
                GetGrid01().SetValue(row, 22, 0)
                ' Found without the extended flag gives zeros and an unchecked column 21. Column
                ' 24 still receives whatever ExtendedAmount LoadRecordDetails produced.
                GetGrid01().SetValue(row, 23, 0)
                ' Zeros here, unlike the empty strings used on the not-found path.
                GetGrid01().CellChecked(row, 21) = False
            End If
            '
        Else
            '
            'Verifica se Tem IPI gravado para o Item
            If ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086546), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & headerFilter & StringResources.GetCachedString(1277086302) & headerNumber, False), CType(0, TiposNumerosValEx)) > 0 And ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085856), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & headerFilter & StringResources.GetCachedString(1277086302) & headerNumber, False), CType(0, TiposNumerosValEx)) > 0 Then
                '
                'Verifica Porcentagem de IPI
                GetGrid01().SetValue(row, 22, ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086546), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & headerFilter & StringResources.GetCachedString(1277086302) & headerNumber, False), CType(0, TiposNumerosValEx)))
                'Verifica Redução de IPI
                GetGrid01().SetValue(row, 23, ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085856), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & headerFilter & StringResources.GetCachedString(1277086302) & headerNumber, False), CType(0, TiposNumerosValEx)))
                'Seleciona Item
                GetGrid01().CellChecked(row, 21) = True
                '
                item.ExtendedAmount = ValEx(GetGrid01().TextMatrix(row, 23), CType(0, TiposNumerosValEx))
                '
            Else
                '
                GetGrid01().SetValue(row, 22, String.Empty)
                ' Reached when the header has no positive rate or no positive reduction. And
                ' evaluates both reads. Column 24 then gets the initial 0 of ExtendedAmount. In
                ' the opposite branch, ExtendedAmount is read back from column 23, so column 24
                ' mirrors it.
                GetGrid01().SetValue(row, 23, String.Empty)
                ' Unchecked to match the emptied columns.
                GetGrid01().CellChecked(row, 21) = False
                '
            End If
            '
        End If
        '
        GetGrid01().SetValue(row, 24, item.ExtendedAmount)
        '
    End Sub

    'Calcula Diferenca Percentual de Itens Aproveitados
    Private Function ComputeTotals(ByVal baseTotal As Double, ByVal returnBase As Double, ByRef returnPercent As Double) As Double

        'Declarações
        Dim codeText As String
        ' Sum of line totals on rows where ResolveFlagValue is True. It becomes the return value
        ' after discount and additions, divided by baseTotal.
        Dim usedTotal As Double
        Dim row As Integer
        ' Reused for two meanings: first the per-row sum of columns 9 and 31, then the sum of the
        ' three delayed inputs added to each total.
        Dim lineTotal As Double
        ' Rows where IsFlagEnabled or HasEnabledFlag is True. Its percentage of returnBase goes
        ' out through returnPercent.
        Dim returnedTotal As Double
        ' Only rows where IsFlagEnabled is True, so each such row is counted here and in
        ' returnedTotal. For example, row A with 100 and flagged plus row B with 50 and only
        ' enabled gives 150 returned and 100 flagged.
        Dim flaggedTotal As Double
        ' Filled with codeText by FindRowCode for each row and passed to all three AccountingRules
        ' tests.
        Dim rowNumber As Short
        Dim isFlagged As Boolean

        codeText = String.Empty
        usedTotal = 0
        ' The ByRef output is reset first, so a baseTotal of 0 or less leaves the caller with 0.
        returnPercent = 0
        flaggedTotal = 0
        lineTotal = 0
        returnedTotal = 0
        ' Shared result reset on every call. It only receives the flagged percentage below, so it
        ' stays 0 when no row is flagged.
        RecordData.Value19 = 0

        ' When baseTotal is 0 or less, nothing is summed and the function returns 0 with both
        ' outputs zeroed. This also keeps baseTotal out of the final division.
        If Not baseTotal <= 0 Then

            '
            '----------------------------------------------------------
            '   Diferença Percentual de Itens Aproveitados
            '----------------------------------------------------------
            '
            For row = 0 To GetGrid01().Rows - 1

                '
                'Calcula Diferença que Alterou
                '
                lineTotal = ValEx(GetGrid01().TextMatrix(row, 9), CType(0, TiposNumerosValEx)) + ValEx(GetGrid01().TextMatrix(row, 31), CType(0, TiposNumerosValEx))
                '
                'Verifica CFOP
                FindRowCode(row, codeText, rowNumber)
                '
                'Aplica total de Diferença de Itens Aproveitados
                If AccountingRules.ResolveFlagValue(codeText, rowNumber, True) Then
                    ' Membership is tested independently for each total, so one row can add to
                    ' usedTotal and to the returned totals at once.
                    usedTotal += lineTotal
                End If
                '
                'Aplica total de Diferença de Itens devolvidos
                isFlagged = AccountingRules.IsFlagEnabled(codeText, rowNumber)
                ' IsFlagEnabled is stored first so its result can be reused for the flagged total.
                ' When it is True, OrElse skips HasEnabledFlag.
                If isFlagged OrElse AccountingRules.HasEnabledFlag(codeText, rowNumber, String.Empty) Then
                    '
                    returnedTotal += lineTotal
                    '
                    If isFlagged Then
                        ' When the filter input is positive, it is applied through
                        ' CalculaPercentual to usedTotal always and to the other two totals only
                        ' if they are positive. Zero totals are left as they are.
                        flaggedTotal += lineTotal
                    End If
                    '
                End If
                '
            Next
            '
            '
            '----------------------------------------------------------
            '   Incide % Desconto Geral
            '----------------------------------------------------------
            '
            'Prepara Percentual Desconto Geral
            If ValEx(GetFilterInput().Text, CType(0, TiposNumerosValEx)) > 0 Then
                '
                'Monta Diferença com Desconto Geral
                usedTotal = CalculaPercentual(usedTotal, ValEx(GetFilterInput().Text, CType(0, TiposNumerosValEx)), True, False)
                '
                If returnedTotal > 0 Then
                    'Monta Diferença com Desconto Geral
                    returnedTotal = CalculaPercentual(returnedTotal, ValEx(GetFilterInput().Text, CType(0, TiposNumerosValEx)), True, False)
                End If
                '
                If flaggedTotal > 0 Then
                    'Monta Diferença com Desconto Geral
                    flaggedTotal = CalculaPercentual(flaggedTotal, ValEx(GetFilterInput().Text, CType(0, TiposNumerosValEx)), True, False)
                End If

            End If

            '
            '----------------------------------------------------------
            '   Adiciona Diferença de Frete / Seguro / Despesas Acessor
            '----------------------------------------------------------
            '
            'Prepara Diferença de Frete / Seguro / Despesas Acessor
            lineTotal = ValEx(GetDelayedCodeInput().Text, CType(0, TiposNumerosValEx)) + ValEx(GetDelayedSearchInput().Text, CType(0, TiposNumerosValEx)) + ValEx(GetDelayedFilterInput().Text, CType(0, TiposNumerosValEx))
            '
            '
            If usedTotal > 0 Then
                'Adiciona Diferença de Frete / Seguro / Despesas Acessor
                usedTotal += lineTotal
            End If
            '
            If returnedTotal > 0 Then
                'Adiciona Diferença de Frete / Seguro / Despesas Acessor
                returnedTotal += lineTotal
                'Diferença de Produtos devolvidos Percentual
                returnPercent = CalculaPercentual(returnedTotal, returnBase, False, False)
            End If
            '
            If flaggedTotal > 0 Then
                'Adiciona Diferença de Frete / Seguro / Despesas Acessor
                flaggedTotal += lineTotal
                'Diferença de Produtos devolvidos Percentual
                RecordData.Value19 += CalculaPercentual(flaggedTotal, returnBase, False, False)
            End If
            '
            '
            '----------------------------------------------------------
            '   Deflaciona Produtos / Mercadorias
            '----------------------------------------------------------
            '
            'Retorna Diferenca Percentual de Itens Aproveitados Com Desconto Geral, Frete e Despesas (Deflacionado)
            Return CalculaPercentual(usedTotal, baseTotal, False, False)
            '
        End If

        ' Reached only on the baseTotal of 0 or less path. The outputs already hold the zeros set
        ' at the start.
        Return 0

    End Function

#End Region

End Class
