' Collects filter values (three numeric codes, a status choice and two date ranges) plus a branch
' choice, and turns them into a query whose result goes to a grid or to print preview. Choosing a
' branch refills ReportList with checked items. Query and Preview both go through RunReport, which
' stores previewMode, asks for printMode only when previewing, and dispatches on Val of
' BranchCombo.Text to BuildClientReport, BuildSupplierReport or BuildOtherReport. The client and
' other builders hand their query text either to PrintPreviewForm.ConfigureSource or to
' gridBinder.Fill, so Initialize (run from Load) must already have created gridBinder.
' BuildSupplierReport instead walks a recordset itself and pages text into PrintPreviewForm,
' calling AppendGroupHeader to emit a block per group.
#Region " Option "

Option Explicit On
Option Strict Off

#End Region

#Region " Imports "

Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms
Imports NORRARA.Texto
Imports NORRARA.Geral
Imports NORRARA.Numeros

#End Region

Partial Public Class ReportFilterForm

#Region " Variáveis Locais "

    ''' <summary>
    ''' Assigned only by RunReport on preview runs, so a non-preview run keeps whatever mode the
    ''' last preview chose, or the enum's default before any preview. BuildSupplierReport,
    ''' AppendGroupHeader and BuildOtherReport all branch on it.
    ''' </summary>
    Private printMode As NORRARA.Visual.ModosImpressao
    ''' <summary>
    ''' Copy of RunReport's argument; BuildClientReport and BuildOtherReport read it to pick print
    ''' preview over the grid, so it must be set before they run.
    ''' </summary>
    Private previewMode As System.Boolean
    ''' <summary>
    ''' Created and bound to DataGrid in Initialize; the non-preview paths of BuildClientReport and
    ''' BuildOtherReport call its Fill.
    ''' </summary>
    Private gridBinder As GridBinder
    ''' <summary>
    ''' RunReport compares this against NaoPesquisado before applying the Ok status style after a
    ''' non-preview run.
    ''' </summary>
    Public vConsultaOk As NORRARA.Visual.SituacaoConsultas
    ''' <summary>
    ''' Set at the end of Initialize so later calls without force skip the whole setup block.
    ''' </summary>
    Private initialized As System.Boolean

#End Region

#Region " Programa "

    ''' <summary>
    ''' Rebuilds the selectable list for the branch: status goes back to NaoPesquisado, then branch
    ''' 0 adds seven items, branch 1 adds eight and also shows SelectAllCheck and switches status to
    ''' NaoInformado, branch 2 adds four. Val reads only leading digits, so text "1 - abc" gives 1
    ''' and text without leading digits gives 0, landing in branch 0; any value outside 0 to 2
    ''' leaves the list empty. Every added item ends up checked by the CheckAll call after the
    ''' Select.
    ''' </summary>
    Private Sub BranchCombo_SelectedIndexChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles BranchCombo.SelectedIndexChanged
        'Limpa o Listview
        Me.ReportList.Items.Clear()

        'Oculta a marcação de todos
        Me.SelectAllCheck.Visible = False

        'Informar que as consultas não OK
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.NaoPesquisado)

        'Adicona os Tipos de Clientes
        Select Case Val(Me.BranchCombo.Text)
            'Clientes
            Case 0
                'Adicona os campos escolhidos no listview
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276829459), StringResources.GetCachedString(1276829548), String.Empty)
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276829524), StringResources.GetCachedString(1276822364), String.Empty)
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276828851), StringResources.GetCachedString(1276828814), String.Empty)
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276828831), StringResources.GetCachedString(1276822293), String.Empty)
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276828921), StringResources.GetCachedString(1276821836), String.Empty)
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276828887), StringResources.GetCachedString(1276825204), String.Empty)
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276828721), StringResources.GetCachedString(1276828686), String.Empty)
                'Fornecedores
            Case 1
                'Adicona os campos escolhidos no listview
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276828772), StringResources.GetCachedString(1276821836), String.Empty)
                ' Several of these items reuse the second string of a branch 0 item, and the last
                ' one is the same pair that opens branch 0.
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276828742), StringResources.GetCachedString(1276829089), String.Empty)
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276829113), StringResources.GetCachedString(1276822293), String.Empty)
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276829087), StringResources.GetCachedString(1276825204), String.Empty)
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276829181), StringResources.GetCachedString(1276828686), String.Empty)
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276829150), StringResources.GetCachedString(1276822364), String.Empty)
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276828985), StringResources.GetCachedString(1276828814), String.Empty)
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276829459), StringResources.GetCachedString(1276829548), String.Empty)

                'Exibe a marcação de todos
                Me.SelectAllCheck.Visible = True

                'Atualiza a situação das consultas
                FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.NaoInformado)

                'outros
            Case 2
                'Adicona os campos escolhidos no listview
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276828952), StringResources.GetCachedString(1276821868), String.Empty)
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276828999), String.Empty)
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276828326), StringResources.GetCachedString(1276828347), String.Empty)
                Me.ReportList.Items.Add(StringResources.GetCachedString(1276828301), StringResources.GetCachedString(1276821798), String.Empty)
        End Select

        'Marca todos os itens no listview
        Me.ReportList.CheckAll(True)

    End Sub

    ''' <summary>
    ''' Non-preview run: results go to the grid (or, for branch 1, to the page builder), and
    ''' afterwards the status may be marked Ok.
    ''' </summary>
    Private Sub QueryButton_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        Me.RunReport(False)

    End Sub

    ''' <summary>
    ''' Preview run: RunReport first asks for a print mode, and a cancelled choice ends the run with
    ''' nothing built.
    ''' </summary>
    Private Sub PreviewButton_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles PreviewButton.Click

        Me.RunReport(True)

    End Sub

    ''' <summary>
    ''' Order matters here: previewMode is stored before any builder reads it, and the form stays
    ''' disabled while the builder runs. The first argument to SelectPrintMode is True for branches
    ''' 0 and 2 and False for branch 1. A branch value outside 0 to 2 builds nothing but still
    ''' reaches the re-enable, status and focus steps below.
    ''' </summary>
    Private Sub RunReport(ByVal preview As System.Boolean)

        'Guarda o modo
        Me.previewMode = preview

        'Bloqueia o formulário
        Me.Enabled = False

        'Exibindo em modo visualização
        Select Case Val(Me.BranchCombo.Text)

            'Clientes
            Case 0
                'Monta a tela para visualização
                If preview Then

                    'Pega o tipo de impressão
                    Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)

                    'checa o tipo de impressão
                    If Me.printMode = NORRARA.Visual.ModosImpressao.Null Then
                        ' The early exit skips the re-enable further down, so it has to happen
                        ' here or the form would stay disabled after a cancelled print choice.
                        Me.Enabled = True
                        Exit Sub
                    End If

                End If

                'Monta o relatório
                Me.BuildClientReport()

                'Fornecedores
            Case 1

                'Monta a tela para visualização
                If preview Then

                    'Pega o tipo de impressão
                    Me.printMode = ReportHelper.SelectPrintMode(False, True, Nothing, String.Empty, False, False)

                    'checa o tipo de impressão
                    If Me.printMode = NORRARA.Visual.ModosImpressao.Null Then
                        ' Same cancel handling as branch 0.
                        Me.Enabled = True
                        Exit Sub
                    End If

                End If

                'Monta o relatório
                Me.BuildSupplierReport()

                'Outros
            Case 2

                'Monta a tela para visualização
                If preview Then

                    'Pega o tipo de impressão
                    Me.printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)

                    'checa o tipo de impressão
                    If Me.printMode = NORRARA.Visual.ModosImpressao.Null Then
                        ' Same cancel handling as branch 0.
                        Me.Enabled = True
                        Exit Sub
                    End If

                End If

                'Monta o relatório
                Me.BuildOtherReport()

        End Select

        'Desbloqueia o formulário
        Me.Enabled = True

        'Marca a consulta como realizada
        If Not preview And Me.vConsultaOk = NORRARA.Visual.SituacaoConsultas.NaoPesquisado Then
            ' Only non-preview runs, and only while vConsultaOk equals NaoPesquisado; if it holds
            ' any other value, such as NaoInformado, the style is left as it is.
            FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Ok)
        End If

        'Exibe a impressão
        If preview Then ReportHelper.FinishPrintOutput(Me.printMode, True, False, False, String.Empty, False)

        'Coloca o form na frente
        Me.BringToFront()
        Foco(Me, True, True)

    End Sub

#End Region

#Region " Classe "

    ''' <summary>
    ''' Opens the lookup dialog with SalesmanCodeBox as its target; whenever that box's text
    ''' changes, its TextChanged handler below reloads SalesmanNameBox.
    ''' </summary>
    Private Sub SalesmanSearchButton_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles SalesmanSearchButton.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646083), Me.SalesmanCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Same lookup pattern for ClientCodeBox, whose TextChanged handler refreshes ClientNameBox.
    ''' </summary>
    Private Sub ClientSearchButton_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles ClientSearchButton.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), Me.ClientCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Same lookup pattern for ProductCodeBox, whose TextChanged handler refreshes ProductNameBox.
    ''' </summary>
    Private Sub ProductSearchButton_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles ProductSearchButton.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Me.ProductCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Passing False to Initialize means reopening or reloading does not rebuild the combos or
    ''' replace gridBinder once the form has been set up.
    ''' </summary>
    Private Sub ReportFilterForm_Load(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Adiciona o icone e configura a janela
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        AppHost.AppSession.MainWindow.Apply(Text, Name, False)

        'Executa o procedimento de inicialização
        Me.Initialize(False)

    End Sub

    ''' <summary>
    ''' Makes the same Apply call with the form's Text and Name that Load makes, then disposes the
    ''' form, so this instance cannot be shown again after closing.
    ''' </summary>
    Private Sub ReportFilterForm_FormClosed(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        'Guarda o estado da janela
        AppHost.AppSession.MainWindow.Apply(Text, Name, False)

        'Dispoe os valores
        MyBase.Dispose()

    End Sub

#End Region

#Region " Objetos / Tabelas / Procedures "

    ''' <summary>
    ''' Rebuilds dates, combos, code boxes and the grid binder when force is True or on the first
    ''' call. Both start dates come from a string made of a cached prefix, the current month, a
    ''' cached separator and the current year, parsed by CDate under the current culture. No error
    ''' handling exists here, so if any step throws, initialized stays False and the next call
    ''' retries the whole block.
    ''' </summary>
    Public Sub Initialize(Optional ByVal force As Boolean = False)
        'Verifica se já foi inicializada
        If force OrElse Not Me.initialized Then

            'Inicializando
            Me.IssueStartDatePicker.Value = CDate(StringResources.GetCachedString(1276828391) & Month(Today) & StringResources.GetCachedString(1276685616) & Year(Today))
            ' The issue range always ends on the current day.
            Me.IssueEndDatePicker.Value = Today
            Me.DeliveryStartDatePicker.Value = CDate(StringResources.GetCachedString(1276828391) & Month(Today) & StringResources.GetCachedString(1276685616) & Year(Today))
            ' The delivery range ends 30 days ahead: on 15 March it ends on 14 April.
            Me.DeliveryEndDatePicker.Value = DateAdd(DateInterval.Day, 30, Today)
            ' Clearing first keeps a forced re-initialization from duplicating the status entries.
            Me.StatusCombo.Items.Clear()
            Me.StatusCombo.Items.Add(StringResources.GetCachedString(1276644933))
            Me.StatusCombo.Items.Add(StringResources.GetCachedString(1276824889))
            Me.StatusCombo.Items.Add(StringResources.GetCachedString(1276824844))
            Me.StatusCombo.Items.Add(StringResources.GetCachedString(1276824928))
            Me.StatusCombo.Items.Add(StringResources.GetCachedString(1276824951))
            ' Index 0 is the entry whose text every builder compares StatusCombo.Text against;
            ' while it is selected no status fragment is added to the criteria.
            Me.StatusCombo.SelectedIndex = 0
            ' Clearing resets SelectedIndex to -1, so setting it to 0 below changes the index,
            ' which raises BranchCombo_SelectedIndexChanged and fills ReportList.
            Me.BranchCombo.Items.Clear()
            Me.BranchCombo.Items.Add(StringResources.GetCachedString(1276825726))
            Me.BranchCombo.Items.Add(StringResources.GetCachedString(1276828397))
            Me.BranchCombo.Items.Add(StringResources.GetCachedString(1276828375))
            ' The change handler reads Val of the combo's text, not this index, to choose which
            ' items to add.
            Me.BranchCombo.SelectedIndex = 0

            'Configura o campo de produto
            Me.ProductCodeBox.Configura(NORRARA.Visual.TiposDados.Numeros, Me.ProductSearchButton, Me.ProductLink, 0, False)

            'Configura o campo de cliente
            Me.ClientCodeBox.Configura(NORRARA.Visual.TiposDados.Numeros, Me.ClientSearchButton, Me.ClientLink, 0, False)

            'Configura o campo de vendedor
            Me.SalesmanCodeBox.Configura(NORRARA.Visual.TiposDados.Numeros, Me.SalesmanSearchButton, Me.SalesmanLink, 0, False)

            'Cria o objeto do grid
            Me.gridBinder = New GridBinder

            'Inicializa o objeto
            Me.gridBinder.Initialize(Me.DataGrid, False)

            'Guarda os campos ao fechar
            FormStateHelpers.HookFormClosingSave(Me)

            'Marca como inicializado
            Me.initialized = True

        End If

    End Sub

    ''' <summary>
    ''' Each code filter is added only when Val of its box is non-zero: box text "0042" adds the
    ''' client fragment followed by "42", while an empty box gives 0 and is skipped. The four date
    ''' bounds are always added, each formatted by CDataDB. The ordering list comes from the checked
    ''' ReportList items. Errors jump to L0; the form is re-enabled by RunReport after this returns.
    ''' </summary>
    Private Sub BuildClientReport()
        '----------------------------------------------------------------------------------------------------------
        ' Lista os clientes que foram selecionadas no formulário
        '----------------------------------------------------------------------------------------------------------
        On Error GoTo L0

        'Monta string de Criterios para Busca dos produtos
        Dim criteria As System.String = (If(Val(Me.ClientCodeBox.Text) <> 0, StringResources.GetCachedString(1276828219) & CStr(Val(Me.ClientCodeBox.Text)), String.Empty) &
              If(Val(Me.SalesmanCodeBox.Text) <> 0, StringResources.GetCachedString(1276828191) & CStr(Val(Me.SalesmanCodeBox.Text)), String.Empty) &
              If(Val(Me.ProductCodeBox.Text) <> 0, StringResources.GetCachedString(1276828287) & CStr(Val(Me.ProductCodeBox.Text)), String.Empty) &
              If(Me.StatusCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276828252) & CStr(Val(Me.StatusCombo.Text)), String.Empty) &
              StringResources.GetCachedString(1276828605) & AppSession.GetDatabase().CDataDB(CStr(Me.IssueStartDatePicker.Value), True) &
              StringResources.GetCachedString(1276828643) & AppSession.GetDatabase().CDataDB(CStr(Me.IssueEndDatePicker.Value), True) &
              StringResources.GetCachedString(1276828609) & AppSession.GetDatabase().CDataDB(CStr(Me.DeliveryStartDatePicker.Value), True) &
              StringResources.GetCachedString(1276828458) & AppSession.GetDatabase().CDataDB(CStr(Me.DeliveryEndDatePicker.Value), True))

        ' The raw fragment chain goes through MontaCriteriosSql before being spliced into the
        ' query; the other two builders do the same.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        'Executa o comando sql
        Dim orderBy As String
        Dim sqlText As String

        'Monta a classificação
        orderBy = FormStateHelpers.JoinCheckedItemNames(Me.ReportList, True, String.Empty)

        'Monta o sql
        sqlText = StringResources.GetCachedString(1276828431) & criteria & StringResources.GetCachedString(1276644595) & orderBy

        'Chama a procedure que irá trazer os resultados
        If Me.previewMode Then

            ' Preview and grid receive the same title resource, query text and ten-entry format
            ' array, so both present the same layout; two entries are runs of 39 and 20 '@'
            ' characters followed by a cached suffix.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276828144),
                           sqlText,
                           New String() {StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276827944), New System.String("@"c, 39) & StringResources.GetCachedString(1276641638), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276827962), StringResources.GetCachedString(1276827914), StringResources.GetCachedString(1276827914)}, String.Empty,
                           -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty
                          )

        Else

            ' Requires gridBinder from Initialize; with the same array as the preview path, the
            ' grid matches the preview columns.
            Me.gridBinder.Fill(StringResources.GetCachedString(1276828144),
                       sqlText,
                       New String() {StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276827944), New System.String("@"c, 39) & StringResources.GetCachedString(1276641638), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276827962), StringResources.GetCachedString(1276827914), StringResources.GetCachedString(1276827914)}, True, True, Nothing)

        End If

        ' Keeps the normal path from falling into the error handler.
        Exit Sub

' Err.GetException turns the On Error state into an Exception so ExibeErros can show it.
L0:
        'Exibe o erro e sai fora
        Dim errorObject As System.Exception = Err.GetException()
        ExibeErros(errorObject, String.Empty)

    End Sub


    'vendedor
    Public Sub OnSalesmanLinkClicked(ByVal Sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SalesmanLink.LinkClicked
        ' Copies the salesman code into RecordEditor only when ShowOrActivateForm returns True;
        ' otherwise that form's box is left untouched.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditor, False, False, True, True, StringResources.GetCachedString(1276646083), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then AppHost.AppSession.RecordEditor.PrimaryCodeBox.Text = Me.SalesmanCodeBox.Text
    End Sub


    'cliente
    Public Sub OnClientLinkClicked(ByVal Sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ClientLink.LinkClicked
        ' Same pattern: the client code goes to CustomerForm2's box only when the show call
        ' returns True.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then AppHost.AppSession.CustomerForm2.CustomerCodeBox.Text = Me.ClientCodeBox.Text
    End Sub


    'produto
    Public Sub OnProductLinkClicked(ByVal Sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ProductLink.LinkClicked
        ' Same pattern for the product code and RecordEditorForm5.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then AppHost.AppSession.RecordEditorForm5.RecordCodeBox.Text = Me.ProductCodeBox.Text
    End Sub

    ''' <summary>
    ''' Runs on every text change, typed or set by the lookup, reading one field by a key built from
    ''' CStr(Val(text)). Empty or non-numeric text becomes 0, so the key ends in "0".
    ''' </summary>
    Private Sub SalesmanCodeBox_TextChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles SalesmanCodeBox.TextChanged
        '----------------------------------------------------------------------------------------------------------
        ' Pesquisas na tabela os campos solicitados
        '----------------------------------------------------------------------------------------------------------

        Me.SalesmanNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644309) & CStr(Val(Me.SalesmanCodeBox.Text)), False)

    End Sub

    ''' <summary>
    ''' Same lookup as the salesman box, with its own table and field resources.
    ''' </summary>
    Private Sub ClientCodeBox_TextChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles ClientCodeBox.TextChanged
        '----------------------------------------------------------------------------------------------------------
        ' Pesquisas na tabela os campos solicitados
        '----------------------------------------------------------------------------------------------------------

        Me.ClientNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & CStr(Val(Me.ClientCodeBox.Text)), False)

    End Sub

    ''' <summary>
    ''' Uses the same first resource as the client lookup but a different second one, keyed on the
    ''' product code.
    ''' </summary>
    Private Sub ProductCodeBox_TextChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles ProductCodeBox.TextChanged
        '----------------------------------------------------------------------------------------------------------
        ' Pesquisas na tabela os campos solicitados
        '----------------------------------------------------------------------------------------------------------

        Me.ProductNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(Me.ProductCodeBox.Text)), False)

    End Sub

    ''' <summary>
    ''' Builds the same criteria as the other builders, but here the Val results are joined with
    ''' &amp; directly, and the ordering comes from checked items. It never touches gridBinder, so
    ''' query and preview runs both send pages to PrintPreviewForm. Inside the loop
    ''' AppendGroupHeader is called before each row and again after MoveNext; the second call writes
    ''' a finished group's block right after its last row, and at EOF writes the final group's block
    ''' before the closing flush.
    ''' </summary>
    Private Sub BuildSupplierReport()
        '----------------------------------------------------------------------------------------------------------
        ' Lista os fornecedores que foram selecionadas no formulário
        '----------------------------------------------------------------------------------------------------------
        Dim pageNumber, lineCount As System.Int32
        ' The handler at L0 also hides the progress popup and re-enables the form.
        On Error GoTo L0

        ' Filled by TBExecutaSql and then read row by row until EOF.
        Dim records As NORRARA.Dados.Recordset
        Dim pageText As System.String
        Dim criteria As System.String = String.Empty
        Dim selectAll As System.Boolean
        Dim sqlText As System.String = String.Empty
        Dim orderBy As System.String = String.Empty
        pageText = String.Empty
        Dim errorText As System.String
        Dim pendingText As System.String = String.Empty
        records = Nothing
        ' Page capacity for the size test that decides when a page is flushed.
        Dim maxLines As System.Int32 = ReportHelper.CalculateAvailableLines(5)

        'Monta string de Criterios para Busca dos produtos
        criteria = (If(Val(Me.ClientCodeBox.Text) <> 0, StringResources.GetCachedString(1276828219) & Val(Me.ClientCodeBox.Text), String.Empty) &
              If(Val(Me.SalesmanCodeBox.Text) <> 0, StringResources.GetCachedString(1276828191) & Val(Me.SalesmanCodeBox.Text), String.Empty) &
              If(Val(Me.ProductCodeBox.Text) <> 0, StringResources.GetCachedString(1276828287) & Val(Me.ProductCodeBox.Text), String.Empty) &
              If(Me.StatusCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276828252) & Val(Me.StatusCombo.Text), String.Empty) &
              StringResources.GetCachedString(1276828605) & AppSession.GetDatabase().CDataDB(CStr(Me.IssueStartDatePicker.Value), True) &
              StringResources.GetCachedString(1276828643) & AppSession.GetDatabase().CDataDB(CStr(Me.IssueEndDatePicker.Value), True) &
              StringResources.GetCachedString(1276828609) & AppSession.GetDatabase().CDataDB(CStr(Me.DeliveryStartDatePicker.Value), True) &
              StringResources.GetCachedString(1276828458) & AppSession.GetDatabase().CDataDB(CStr(Me.DeliveryEndDatePicker.Value), True))

        ' Same criteria post-processing as the other builders.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        'Acrescenta nome coluna e ordem
        orderBy = FormStateHelpers.JoinCheckedItemNames(Me.ReportList, True, String.Empty)

        'Monta o Comando Sql
        sqlText = StringResources.GetCachedString(1276827927) & criteria & StringResources.GetCachedString(1276644595) & orderBy

        'Executa a consulta
        errorText = String.Empty
        ' Any result not greater than zero, including zero and negative values, leaves before the
        ' popup is shown or the form disabled; RunReport re-enables the form afterwards.
        If Not (AppSession.GetDatabase().TBExecutaSql(sqlText, records, errorText, False, String.Empty, False) > 0) Then Exit Sub

        ' A new printer object is created for each report-mode page and supplies the Compactado
        ' text put in front of that page.
        Dim printer As NORRARA.Impressao.TextPrinterEsc

        'Inicializa a variável
        Dim currentGroup As System.Int32 = 0

        'Monta a progressbar
        AppSession.ProgressPopup.Show(records.RecordCount, StringResources.GetCachedString(1276831742), String.Empty, True, True)

        'Desabilita o formulário
        Me.Enabled = False

        'Pega se deve sair marcações
        selectAll = Me.SelectAllCheck.Checked And Me.SelectAllCheck.Visible

        'Roda o loop
        Do While (True)

            'Verifica se passou do tamanho da página ou se acabou
            If (lineCount + 2 + NORRARA.Texto.CountLine(pendingText, 100) + 2 > maxLines) AndAlso (Me.printMode <> NORRARA.Visual.ModosImpressao.Text) OrElse records.EOF Then

                'Cabecalho a cada mudança de página
                If Me.printMode = NORRARA.Visual.ModosImpressao.Relatorio Then

                    'Imprime o cabeçalho
                    pageText = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276831520), String.Empty, True, pageNumber, True, False, True, False, False, Nothing) &
                         New System.String("-"c, 134) &
                         StringResources.GetCachedString(1276831494) &
                         (If(selectAll, StringResources.GetCachedString(1276831563), StringResources.GetCachedString(1276831595))) &
                         StringResources.GetCachedString(1276830863) &
                         New System.String("-"c, 134) &
                         StringResources.GetCachedString(1276644135) &
                         pageText

                    'Pega um novo objeto de impressão
                    printer = New NORRARA.Impressao.TextPrinterEsc(CInt(ReportHelper.IsTextPrintEnabled(AppSession.DefaultPrinter.DeviceName)))

                    'Imprimindo
                    AppHost.AppSession.PrintPreviewForm.AddPage(pageText, printer.Compactado & pageText, True, False)

                ElseIf Me.printMode = NORRARA.Visual.ModosImpressao.Text Then

                    'Reinicia a contagem de páginas
                    pageNumber = -1

                    ' Text mode builds one page only, because the size test flushes in that mode
                    ' only at EOF. The page is flushed when lineCount + 2 + lines of pendingText
                    ' at 100 columns + 2 exceeds maxLines outside Text mode, or at EOF: with
                    ' maxLines 60 and a 3-line pending block, lineCount 53 gives 60 and continues,
                    ' while 54 gives 61 and flushes. pageNumber is set to -1 so the header
                    ' receives -1 and the increment below leaves it at 0.
                    pageText = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276831520),
                                   String.Empty, True, pageNumber, True, True, False, False, False, Nothing) &
                         StringResources.GetCachedString(1276830959) &
                         (If(selectAll, StringResources.GetCachedString(1276831218), StringResources.GetCachedString(1276831140))) &
                         StringResources.GetCachedString(1276830991) &
                         pageText

                    ' A closing fragment is appended, and the page is wrapped in an opening and
                    ' closing resource pair; unlike report mode, no compact-printer text is passed
                    ' as the second argument.
                    pageText = pageText & StringResources.GetCachedString(1276681624)
                    ' Only report mode and Text mode add a page; with any other print mode the
                    ' accumulated text is discarded by the reset below.
                    AppHost.AppSession.PrintPreviewForm.AddPage(StringResources.GetCachedString(1276830397) & pageText & StringResources.GetCachedString(1276830352), String.Empty, True, False)

                End If

                'Se acabou a consulta
                pageText = String.Empty
                ' pendingText is not reset, so a group block waiting to be written carries over to
                ' the next page and is counted in its size test.
                lineCount = 0
                ' Report pages are numbered from 0, the default of the Int32 declaration, and go
                ' up by one per flush.
                pageNumber = pageNumber + 1

                'Vendo se é para sair
                If records.EOF Then Exit Do

            End If

            'Monta as linhas
            Me.AppendGroupHeader(records, currentGroup, pendingText, pageText, lineCount)

            'Conta a linha
            If Me.printMode = NORRARA.Visual.ModosImpressao.Text Then
                ' Text mode rows do not add to lineCount, in line with the size test that Text
                ' mode skips. The third date appears only when Val of one field is 1 or 2, and the
                ' fourth only when it is 1: a value of 2 shows the third date and leaves the
                ' fourth blank, while 3 blanks both. selectAll switches to a richer set of
                ' columns.
                pageText = pageText & (
                StringResources.GetCachedString(1276830437) & records.Value(StringResources.GetCachedString(1276647699)) & StringResources.GetCachedString(1276679197) &
                StringResources.GetCachedString(1276830430) & NORRARA.Formatacao.FormatEx(records.Value(StringResources.GetCachedString(1276824611)), NORRARA.Formatacao.FormatoDatas.DDMMYYYY) & StringResources.GetCachedString(1276679197) &
                StringResources.GetCachedString(1276830430) & NORRARA.Formatacao.FormatEx(records.Value(StringResources.GetCachedString(1276824631)), NORRARA.Formatacao.FormatoDatas.DDMMYYYY) & StringResources.GetCachedString(1276679197) &
                StringResources.GetCachedString(1276830430) & If(Not (Val(records.Value(StringResources.GetCachedString(1276824784))) = 1) And Not (Val(records.Value(StringResources.GetCachedString(1276824784))) = 2), String.Empty, NORRARA.Formatacao.FormatEx(records.Value(StringResources.GetCachedString(1276824581)), NORRARA.Formatacao.FormatoDatas.DDMMYYYY)) & StringResources.GetCachedString(1276679197) &
                StringResources.GetCachedString(1276830430) & If(Val(records.Value(StringResources.GetCachedString(1276824784))) <> 1, String.Empty, NORRARA.Formatacao.FormatEx(records.Value(StringResources.GetCachedString(1276824596)), NORRARA.Formatacao.FormatoDatas.DDMMYYYY)) & StringResources.GetCachedString(1276679197) &
                If(selectAll,
                   StringResources.GetCachedString(1276830297) & records.Value(StringResources.GetCachedString(1276685264)) & StringResources.GetCachedString(1276644587) & records.Value(StringResources.GetCachedString(1276830606)) & StringResources.GetCachedString(1276679197) & StringResources.GetCachedString(1276830617) & records.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276679197),
                   StringResources.GetCachedString(1276830307) & records.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276679197)) &
                StringResources.GetCachedString(1276830665) & ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValExStr(records.Value(StringResources.GetCachedString(1276824993)))), StringResources.GetCachedString(1276830526)) & StringResources.GetCachedString(1276679197) &
                StringResources.GetCachedString(1276830617) & records.Value(StringResources.GetCachedString(1276830475)) &
                StringResources.GetCachedString(1276681040))

            Else
                ' Each report row counts as one line toward maxLines; group blocks are counted
                ' inside AppendGroupHeader.
                lineCount = lineCount + 1
                ' Columns are fixed width through FormatEx masks built from runs of '@': with
                ' selectAll, two columns of 40 and 39 take the place of a single 81-wide column,
                ' and the last column is 9 wide.
                pageText = pageText & (
                NORRARA.Formatacao.FormatEx(CStr(records.Value(StringResources.GetCachedString(1276647699))), StringResources.GetCachedString(1276830487), False, True, False, False) & StringResources.GetCachedString(1276679867) &
                NORRARA.Formatacao.FormatEx(records.Value(StringResources.GetCachedString(1276824611)), NORRARA.Formatacao.FormatoDatas.DDMMYYYY) & StringResources.GetCachedString(1276679867) &
                NORRARA.Formatacao.FormatEx(records.Value(StringResources.GetCachedString(1276824631)), NORRARA.Formatacao.FormatoDatas.DDMMYYYY) & StringResources.GetCachedString(1276679867) &
                If(selectAll,
                   NORRARA.Formatacao.FormatEx(CStr(StringResources.GetCachedString(1276645193) & records.Value(StringResources.GetCachedString(1276685264)) & StringResources.GetCachedString(1276644587) & records.Value(StringResources.GetCachedString(1276830606))), New System.String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679867) & NORRARA.Formatacao.FormatEx(CStr(records.Value(StringResources.GetCachedString(1276650351))), New System.String("@"c, 39) & StringResources.GetCachedString(1276641638), False, True, False, False),
                   NORRARA.Formatacao.FormatEx(CStr(records.Value(StringResources.GetCachedString(1276650351))), New System.String("@"c, 81) & StringResources.GetCachedString(1276641638), False, True, False, False)) & StringResources.GetCachedString(1276679867) &
                ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValExStr(records.Value(StringResources.GetCachedString(1276824993)))), StringResources.GetCachedString(1276830560)) & StringResources.GetCachedString(1276679867) &
                NORRARA.Formatacao.FormatEx(CStr(records.Value(StringResources.GetCachedString(1276830475))), New System.String("@"c, 9) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                StringResources.GetCachedString(1276644135))
            End If

            'Vai para o próximo
            records.MoveNext()

            'Atualiza a progressbar
            AppSession.ProgressPopup.Update(-1, String.Empty, False)

            'Monta as linhas do próximo registro
            Me.AppendGroupHeader(records, currentGroup, pendingText, pageText, lineCount)
        Loop

        'Formulário habilitado
        AppSession.ProgressPopup.Hide(True)
        ' Normal end of the loop; RunReport re-enables the form again after this returns.
        Me.Enabled = True
        ' Keeps the normal path out of the error handler.
        Exit Sub

' Reached on any error after the On Error line, including failures from TBExecutaSql, formatting
' or page output.
L0:
        'Exibe o erro e sai fora
        Dim errorObject As System.Exception = Err.GetException()
        ExibeErros(errorObject, String.Empty)

        'Formulário habilitado
        AppSession.ProgressPopup.Hide(True)
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' When the group field's value differs from currentGroup, the text held in pendingText, built
    ''' for the group just finished, is written out and pendingText is rebuilt from the current
    ''' record. So each group's block lands after that group's rows, at the first record of the next
    ''' group. On EOF the held block is written and pendingText is cleared. The first call for a
    ''' group, with pendingText still empty, writes nothing.
    ''' </summary>
    Private Sub AppendGroupHeader(ByRef records As NORRARA.Dados.Recordset, ByRef currentGroup As System.Int32, ByRef pendingText As System.String, ByRef pageText As System.String, ByRef lineCount As System.Int32)

        '----------------------------------------------------------------------------------------------------------
        ' Monta o cabeçalho de cada grupo de registros
        '----------------------------------------------------------------------------------------------------------

        Dim block As System.String = String.Empty

        'Monta os dados
        If records.EOF AndAlso pendingText = String.Empty Then Exit Sub

        'Verifica se é o cabeçalho ou a linha
        If (records.EOF OrElse currentGroup <> Val(records.Value(StringResources.GetCachedString(1276647699)))) Then

            'Lista a descrição do grupo
            Dim header As System.String

            'Pega a quantidade de registros
            Dim recordCount As Int32 = If(records.EOF, 0, Val(records.Value(StringResources.GetCachedString(1276645757))))

            'Contador de colunas
            Dim column As Int32 = 0

            'Para linhas de ajuste
            If pendingText <> String.Empty Then

                'Se é padrão text
                If Me.printMode = NORRARA.Visual.ModosImpressao.Text Then block = block & StringResources.GetCachedString(1276830578)

                'Normaliza as quebras de linha
                Dim normalized As String = Replace(pendingText & StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276829825))

                'Imprime as linha já montadas
                For i As Int32 = 1 To Len(normalized)

                    'Verifica se é a quebra de linha
                    If Mid(normalized, i, 1) = StringResources.GetCachedString(1276829825) Then

                        'Acrescenta a quebra
                        block = block & StringResources.GetCachedString(1276644135)

                        'Zera o contador
                        column = 0

                    Else

                        'Monta fora do cabeçalho
                        block = block & (If(column = 0, Space(28), String.Empty)) & Mid(normalized, i, 1)

                        'Vê se passou do limite
                        If (column = 100 And Me.printMode <> NORRARA.Visual.ModosImpressao.Text) Then

                            'Acrescenta uma linha
                            block = block & StringResources.GetCachedString(1276644135)

                            'Zera o contador
                            column = 0

                        Else

                            'Incrementa o contador
                            column = column + 1

                        End If

                    End If

                Next i

                'Se é padrão text
                If Me.printMode = NORRARA.Visual.ModosImpressao.Text Then block = block & StringResources.GetCachedString(1276681040)

            End If

            ' With no record left, no new group starts; clearing pendingText makes any later call
            ' leave at the first check.
            If records.EOF Then
                pendingText = String.Empty
            Else
                ' Val returns a Double that Option Strict Off narrows to Int32 with banker's
                ' rounding, so "12" gives 12 and "12.5" also gives 12.
                currentGroup = Val(records.Value(StringResources.GetCachedString(1276647699)))
                ' When the second field is blank after trimming, only the first field is kept;
                ' otherwise both are joined with a separator that depends on the print mode.
                If Trim(CStr(records.Value(StringResources.GetCachedString(1276824657)))) <> String.Empty Then
                    If Me.printMode = NORRARA.Visual.ModosImpressao.Text Then
                        pendingText = Trim(CStr(records.Value(StringResources.GetCachedString(1276824641)))) & StringResources.GetCachedString(1276829833) & Trim(CStr(records.Value(StringResources.GetCachedString(1276824657))))
                    Else
                        pendingText = Trim(CStr(records.Value(StringResources.GetCachedString(1276824641)))) & StringResources.GetCachedString(1276829915) & Trim(CStr(records.Value(StringResources.GetCachedString(1276824657))))
                    End If
                Else
                    pendingText = Trim(CStr(records.Value(StringResources.GetCachedString(1276824641))))
                End If

                ' The header is rebuilt for each new group and placed before its detail text at
                ' the end.
                header = String.Empty
                If Me.printMode = NORRARA.Visual.ModosImpressao.Text Then
                    ' Text mode header uses the same field twice: once through a FormatEx mask and
                    ' once through ValExStr.
                    header = StringResources.GetCachedString(1276829753) & NORRARA.Formatacao.FormatEx(CStr(records.Value(StringResources.GetCachedString(1276824982))), StringResources.GetCachedString(1276827914), False, True, False, False) & StringResources.GetCachedString(1276830086) & NORRARA.Numeros.ValExStr(CStr(records.Value(StringResources.GetCachedString(1276824982))), True) & StringResources.GetCachedString(1276830155)
                    ' A zero count, which is also what records at EOF produce, omits the count
                    ' text; an empty pendingText is replaced by a fallback resource instead of a
                    ' separator.
                    If recordCount = 0 Then
                        pendingText = StringResources.GetCachedString(1276829993) & (If(pendingText <> String.Empty, StringResources.GetCachedString(1276830058) & pendingText, StringResources.GetCachedString(1276829976)))
                    Else
                        pendingText = StringResources.GetCachedString(1276830021) & CStr(recordCount) & StringResources.GetCachedString(1276679749) & (If(pendingText <> String.Empty, StringResources.GetCachedString(1276830058) & pendingText, StringResources.GetCachedString(1276829976)))
                    End If
                Else
                    ' In report mode the header line ends differently depending on whether a count
                    ' follows. With count 3 and detail "abc", pendingText becomes the count
                    ' prefix, "3", a line break, then the detail prefix and "abc".
                    header = StringResources.GetCachedString(1276833451) & NORRARA.Formatacao.FormatEx(CStr(records.Value(StringResources.GetCachedString(1276824982))), StringResources.GetCachedString(1276827914), False, True, False, False)
                    If recordCount = 0 Then
                        header = header & StringResources.GetCachedString(1276644135)
                        If pendingText <> String.Empty Then pendingText = StringResources.GetCachedString(1276833418) & pendingText
                    Else
                        header = header & StringResources.GetCachedString(1276681716)
                        pendingText = StringResources.GetCachedString(1276833438) & CStr(recordCount) & StringResources.GetCachedString(1276644135) & (If(pendingText <> String.Empty, StringResources.GetCachedString(1276833418) & pendingText, String.Empty))
                    End If
                End If

                ' Prepending the header keeps header and detail together, so the next group change
                ' writes them as one block. The writing loop above indents each line of the block
                ' by 28 spaces and, outside Text mode, breaks after 101 characters, so 250
                ' characters become lines of 101, 101 and 48.
                pendingText = header & pendingText
            End If

        End If

        'Pega o total de linhas da string
        lineCount = lineCount + NORRARA.Texto.CountStr(block, StringResources.GetCachedString(1276644135), System.StringComparison.CurrentCultureIgnoreCase, False)

        'Monta a linha
        If Me.printMode = NORRARA.Visual.ModosImpressao.Text Then

            'Insere a linha
            pageText = pageText & Replace(block, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))

        Else
            ' Outside Text mode the block keeps its line breaks, and those breaks are what
            ' lineCount counted just above; in Text mode the breaks are replaced before appending.
            pageText = pageText & block

        End If

    End Sub

    ''' <summary>
    ''' A double click outside any row opens TimeEntryForm with no values copied. For branch 0, both
    ''' values are taken from the grid's current Row property rather than the row argument: column 1
    ''' into ReferenceBox and column 0 into ReferenceCodeBox.
    ''' </summary>
    Private Sub DataGrid_DblClick(ByVal row As Int32, ByVal column As Int32) Handles DataGrid.DblClick

        ' Any error inside this handler is skipped so that a double click cannot raise; the last
        ' line restores normal error handling.
        On Error Resume Next

        'Nenhum registro selecionado
        If row < 0 Then

            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.TimeEntryForm, False, False, True, True, StringResources.GetCachedString(1276645926), DialogMode.Normal, System.Windows.Forms.DialogResult.None)

        Else

            Select Case Val(Me.BranchCombo.Text)

                'Clientes
                Case 0
                    ' The reference boxes are filled only when ShowOrActivateForm returns True.
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.TimeEntryForm, False, False, True, True, StringResources.GetCachedString(1276645926), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        AppHost.AppSession.TimeEntryForm.ReferenceBox.Text = Me.DataGrid.TextMatrix(Me.DataGrid.Row, 1)
                        AppHost.AppSession.TimeEntryForm.ReferenceCodeBox.Text = Me.DataGrid.TextMatrix(Me.DataGrid.Row, 0)
                    End If

                ' Every branch other than 0 only opens the form, the same as a click outside any
                ' row.
                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.TimeEntryForm, False, False, True, True, StringResources.GetCachedString(1276645926), DialogMode.Normal, System.Windows.Forms.DialogResult.None)

            End Select

        End If

        ' Turns off Resume Next so the setting does not stay in effect past this handler's logic.
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Uses the same criteria as the other builders but splices them three times into a query built
    ''' from several pieces. tablePrefix is empty in Text mode and a cached resource otherwise, and
    ''' is inserted twice into each of the first two pieces. Errors jump to L0; RunReport re-enables
    ''' the form afterwards.
    ''' </summary>
    Private Sub BuildOtherReport()
        On Error GoTo L0

        Dim sqlText, criteria As System.String
        Dim tablePrefix As System.String

        'Limpando a variável
        If Me.printMode = NORRARA.Visual.ModosImpressao.Text Then
            tablePrefix = String.Empty
        Else
            tablePrefix = StringResources.GetCachedString(1276833518)
        End If

        'Monta string de Criterios para Busca dos produtos
        criteria = (If(Val(Me.ClientCodeBox.Text) <> 0, StringResources.GetCachedString(1276828219) & Val(Me.ClientCodeBox.Text), String.Empty) &
              If(Val(Me.SalesmanCodeBox.Text) <> 0, StringResources.GetCachedString(1276828191) & Val(Me.SalesmanCodeBox.Text), String.Empty) &
              If(Val(Me.ProductCodeBox.Text) <> 0, StringResources.GetCachedString(1276828287) & Val(Me.ProductCodeBox.Text), String.Empty) &
              If(Me.StatusCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1276828252) & Val(Me.StatusCombo.Text), String.Empty) &
              StringResources.GetCachedString(1276828605) & AppSession.GetDatabase().CDataDB(CStr(Me.IssueStartDatePicker.Value), True) &
              StringResources.GetCachedString(1276828643) & AppSession.GetDatabase().CDataDB(CStr(Me.IssueEndDatePicker.Value), True) &
              StringResources.GetCachedString(1276828609) & AppSession.GetDatabase().CDataDB(CStr(Me.DeliveryStartDatePicker.Value), True) &
              StringResources.GetCachedString(1276828458) & AppSession.GetDatabase().CDataDB(CStr(Me.DeliveryEndDatePicker.Value), True))

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        'Executa o comando sql
        Dim orderBy As String

        'Monta a classificação
        orderBy = FormStateHelpers.JoinCheckedItemNames(Me.ReportList, False, String.Empty)

        ' A fixed ordering resource always comes first; the separator is added only when checked
        ' items exist, so with none checked the ordering is that resource alone. The False passed
        ' to JoinCheckedItemNames differs from the True the other builders pass.
        orderBy = StringResources.GetCachedString(1276833329) & (If(orderBy = String.Empty, String.Empty, StringResources.GetCachedString(1276644857))) & orderBy


        'Monta o sql
        sqlText = StringResources.GetCachedString(1276833384) & tablePrefix & StringResources.GetCachedString(1276833695) & tablePrefix & StringResources.GetCachedString(1276833565) & criteria & StringResources.GetCachedString(1276832831)

        ' The same joining fragment goes between the first and second pieces and between the
        ' second and the final query.
        sqlText = sqlText & StringResources.GetCachedString(1276776033)

        ' The second piece repeats the prefix and criteria layout of the first but has a different
        ' closing fragment.
        sqlText = sqlText & StringResources.GetCachedString(1276832884) & tablePrefix & StringResources.GetCachedString(1276833695) & tablePrefix & StringResources.GetCachedString(1276833565) & criteria & StringResources.GetCachedString(1276833236)

        ' Joins the second piece to the final query.
        sqlText = sqlText & StringResources.GetCachedString(1276776033)

        'Agora faz a consulta final
        sqlText = sqlText & StringResources.GetCachedString(1276833126) & criteria
        ' The ordering is placed at the very end, after the last copy of the criteria.
        sqlText = sqlText & StringResources.GetCachedString(1276644595) & orderBy

        'Chama a procedure que irá trazer os resultados
        If Me.previewMode Then

            ' The first three format entries are the Integer -1, which Option Strict Off converts
            ' to the string "-1" in this String array; preview and grid get the same title and
            ' array.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276832753),
                           sqlText,
                           New String() {-1, -1, -1, New System.String("@"c, 88) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), New System.String("@"c, 10) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276832721)}, String.Empty,
                           -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty
                          )

        Else

            ' Same arguments as the preview path, so the grid shows the same column layout.
            Me.gridBinder.Fill(StringResources.GetCachedString(1276832753),
                       sqlText,
                       New String() {-1, -1, -1, New System.String("@"c, 88) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), New System.String("@"c, 10) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276832721)}, True, True, Nothing)

        End If

        ' Keeps the normal path from falling into the error handler.
        Exit Sub

' Same reporting as BuildClientReport: the On Error state becomes an Exception and is shown by
' ExibeErros.
L0:
        'Exibe o erro e sai fora
        Dim errorObject As System.Exception = Err.GetException()
        ExibeErros(errorObject, String.Empty)

    End Sub

#End Region

End Class
