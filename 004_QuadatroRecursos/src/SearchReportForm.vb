' A Windows Forms screen that turns its filter controls into a two-part SQL query, loads the
' result into ResultsGrid, totals some columns, and acts on the rows the user checks. Changing any
' filter calls ShowStatus(True, False), which hides the grid and shows a retry message until the
' next search. SearchButton_Click builds the query through BuildSql, which uses BuildNameFilter
' and BuildCollectionFilter, then calls ShowStatus(False, False) to show the results again.
' Initialize must run first, because it defines the grid columns, menus and combo items.
' ProcessTitles, the grid menu and the totals loop all read columns by the positions Initialize
' sets. Printing, preview and a batch recalculation (ResetEmployeeData) work on the same screen.
Imports NORRARA.Dados
Imports NORRARA.Formatacao
Imports NORRARA.Geral
Imports NORRARA.Numeros
Imports NORRARA.Visual
Imports Microsoft.VisualBasic.CompilerServices
Imports StringResources

Partial Public NotInheritable Class SearchReportForm
    Inherits System.Windows.Forms.Form

    ' ////////////////////////////////////////////////////////////////////////////////////////////
    ' Código do Formulário
    ' Consultas de Leituras

    Private InitMe As Boolean

    ''' <summary>
    ''' On load the icon is set, the main form's window list is refreshed with this form's Text and
    ''' Name, and Initialize(False) runs; InitMe is still False at that point, so the full setup
    ''' runs once for this instance.
    ''' </summary>
    Private Sub Consulta_Leituras_Load(sender As Object, e As EventArgs) Handles Me.Load
        Icon = ResourceLoader.LoadIcon(GetCachedString(1276945963), 0)
        My.Forms.MainForm.RefreshAndSelectWindow(Text, Me.Name, False)
        Initialize(False)
    End Sub

    ''' <summary>
    ''' Makes the same main-form refresh call as Load, then disposes the form. FormClosing has
    ''' already saved the field values by the time this runs.
    ''' </summary>
    Private Sub Consulta_Leituras_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.RefreshAndSelectWindow(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Saves the current field values so that the LoadFormFields call in Initialize can restore
    ''' them the next time the form opens.
    ''' </summary>
    Private Sub Consulta_Leituras_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        FormStateHelpers.SaveFormFields(Me, String.Empty)
    End Sub

    ''' <summary>
    ''' Any change to a filter invalidates the grid. ShowStatus(True, False) hides the grid, the
    ''' totals and the action buttons and shows the red retry message until a new search is run. The
    ''' other combo, date and code-box handlers follow the same rule.
    ''' </summary>
    Private Sub CollectionCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CollectionCombo.SelectedIndexChanged
        ShowStatus(True, False)
    End Sub

    Private Sub StatusCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles StatusCombo.SelectedIndexChanged
        ShowStatus(True, False)
    End Sub

    Private Sub TypeCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TypeCombo.SelectedIndexChanged
        ShowStatus(True, False)
    End Sub

    Private Sub ScopeCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ScopeCombo.SelectedIndexChanged
        ShowStatus(True, False)
    End Sub

    ''' <summary>
    ''' PeriodCombo also decides which date condition and which ordering BuildSql uses, so a change
    ''' here changes both the row set and the row order.
    ''' </summary>
    Private Sub PeriodCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PeriodCombo.SelectedIndexChanged
        ShowStatus(True, False)
    End Sub

    ''' <summary>
    ''' The popup gets its single entry only for the access levels listed below. For any other level
    ''' the menu is empty and no action can run.
    ''' </summary>
    Private Sub ExportMenuButton_Click(sender As Object, e As EventArgs) Handles ExportMenuButton.Click
        Dim pi_DadosAImprimir As New PopUpMenu

        pi_DadosAImprimir.Title = "Funcionários"

        Select Case AppSession.Session.Logger.GetAccessLevel()
            Case UserRole.Mestre, UserRole.Revenda, UserRole.Suporte, UserRole.Coordenador, UserRole.Dba
                pi_DadosAImprimir.AddMenu("Dados do Funcionário", "dados do funcionário", False, False, True, True)
        End Select

        ' The answer is trimmed and lowercased before matching. It must equal the lowercase key
        ' given as the second AddMenu argument, or ResetEmployeeData is never reached.
        Dim Resposta As String = pi_DadosAImprimir.ShowPopupMenu(ExportMenuButton)
        Dim ModoImpressao = LCase(Trim(Resposta))

        Select Case ModoImpressao
            Case "dados do funcionário" : ResetEmployeeData()
        End Select

        pi_DadosAImprimir = Nothing
    End Sub

    ''' <summary>
    ''' True makes ProcessTitles ask for a processing date and apply it to every checked row.
    ''' ClearSelectionButton passes False, which asks for confirmation and clears the rows instead.
    ''' </summary>
    Private Sub SelectAllButton_Click(sender As Object, e As EventArgs) Handles SelectAllButton.Click
        ProcessTitles(True)
    End Sub

    Private Sub ClearSelectionButton_Click(sender As Object, e As EventArgs) Handles ClearSelectionButton.Click
        ProcessTitles(False)
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub SearchButton_Click(sender As Object, e As EventArgs) Handles SearchButton.Click
        ' Both totals are Doubles so that fractional amounts from column 10 add up without
        ' truncation.
        Dim TotalRegs As Double, TotalValor As Double
        ' The SQL is built from the controls before the form is disabled, so it reflects the
        ' filters exactly as they were when the button was clicked.
        Dim pc_WhereCampo = BuildSql()

        ' With vc_Banco True, ShowStatus shows the dark "Pesquisando...." message and hides the
        ' grid while the query runs.
        ShowStatus(False, True)
        Forms.Cursor(Cursors.WaitCursor)

        ' ///////////////////////////////////////////////////////////////////////////////////////
        ' MONTA O MATRIZ
        Me.Enabled = False
        ' The session database object is handed to AddSql and then stored back with SetDatabase.
        ' The session therefore keeps the same object the grid used for loading.
        Dim vl_BD As BaseDadosX = AppSession.GetDatabase()
        ResultsGrid.AddSql(vl_BD, pc_WhereCampo, False, True, False)
        AppSession.SetDatabase(vl_BD)
        Me.Enabled = True
        ' ///////////////////////////////////////////////////////////////////////////////////////


        TotalRegs = 0 : TotalValor = 0
        ' One pass over the loaded rows. Where column 8 (Valor Und.) is positive, column 4 is
        ' rewritten as its numeric value. Columns 8 and 10 are summed for the labels. For example,
        ' rows with column 8 values 2 and 3 and column 10 values 10.5 and -4 give TotalRegs 5 and
        ' TotalValor 6.5.
        For II As Integer = 0 To ResultsGrid.Rows - 1
            If ValEx(ResultsGrid.TextMatrix(II, 8)) > 0 Then
                ResultsGrid.SetValue(II, 4, ValEx(ResultsGrid.TextMatrix(II, 4)))
            End If
            TotalRegs += ValEx(ResultsGrid.TextMatrix(II, 8))
            TotalValor += ValEx(ResultsGrid.TextMatrix(II, 10))

            ' A value of zero or below in column 11 (Valor Pago) is replaced with the text "Em
            ' aberto" in the cell.
            If ValEx(ResultsGrid.TextMatrix(II, 11)) <= 0 Then ResultsGrid.SetValue(II, 11, "Em aberto")
        Next

        ' Both sums go through FormatTwoDecimals. The row count is shown as a raw integer.
        ' PrintPreviewButton_Click copies these label texts into the report header, so a report
        ' reflects the last search.
        TotalQuantityLabel.Text = "Tipos Dados Lidos: " & ReportHelper.FormatTwoDecimals(CStr(TotalRegs), String.Empty)
        RowCountLabel.Text = "Total Registros: " & ResultsGrid.Rows
        TotalAmountLabel.Text = "Valor Total: " & ReportHelper.FormatTwoDecimals(CStr(TotalValor), String.Empty)

        ' ------------------------------------------------------------------------------------------
        ' Só mostra a região "Repositor"
        If Val(ProductCodeBox.Text) > 0 Then
            ' Columns 14 and 15 (N. Cheque and Titular in Initialize's order) are hidden whenever
            ' a product code above zero is entered, and are shown again otherwise.
            ResultsGrid.ColVisible(14) = False
            ResultsGrid.ColVisible(15) = False
        Else
            ResultsGrid.ColVisible(14) = True
            ResultsGrid.ColVisible(15) = True
        End If
        ' ------------------------------------------------------------------------------------------

        ShowStatus(False, False)
        ' Restores the default cursor, re-enables the form and moves focus. Row and column are
        ' reset to 0 only when the grid has any, which avoids selecting a cell in an empty grid.
        Forms.Cursor()
        Me.Enabled = True
        Forms.Foco(Me, True, True)
        If ResultsGrid.Rows > 0 Then ResultsGrid.Row = 0
        If ResultsGrid.Cols > 0 Then ResultsGrid.Col = 0
    End Sub

    ''' <summary>
    ''' Returns a LIKE condition on Produto, ending in " and " so that BuildSql can append further
    ''' conditions, or an empty string. The text is trimmed, lowercased and passed through
    ''' Tira_Acentos, and single quotes are doubled. For example, "O'Neil" becomes o''neil between
    ''' two CarLike markers.
    ''' </summary>
    Private Function BuildNameFilter() As String
        ' ------------------------------------------------------------------------------------------
        ' Produto
        Dim Produto As String
        ' This is the same feature-flag test ShowStatus uses to decide whether NameFilterBox is
        ' shown. When the flag test fails, any typed name is ignored.
        If AppSession.Session.FeatureFlags.vvu() = "Vvall" Then
            Produto = Tira_Acentos(LCase(Trim(NameFilterBox.Text)), GetCachedString(1276653428))
            BuildNameFilter = If(Trim(Produto) = String.Empty, String.Empty, " Produto like '" & AppSession.GetDatabase().CarLike & Produto.Replace("'", "''") & AppSession.GetDatabase().CarLike & "' and ")
        Else
            BuildNameFilter = String.Empty
        End If
        ' ------------------------------------------------------------------------------------------
    End Function

    ''' <summary>
    ''' Builds two parallel WHERE fragments from the same controls. String_SQL uses one set of
    ''' column prefixes, and String_SQL1 uses another, including "lct.". Every piece ends ready for
    ''' the next piece to be appended. A nonzero customer code replaces the name filter entirely.
    ''' </summary>
    Private Function BuildSql() As String
        ' Scope rule: the shared first combo entry (the same cached string is the first item of
        ' each combo) adds no condition. Index 1 adds "Situacao = 0", and any other index adds
        ' "Situacao <> 0".
        Dim String_SQL As String = If(Val(CustomerCodeBox.Text) <> 0, GetCachedString(1276560619) & Val(CustomerCodeBox.Text), BuildNameFilter()) & _
                                   If(Val(ProductCodeBox.Text) <> 0, GetCachedString(1276606939) & Val(ProductCodeBox.Text), String.Empty) & _
                                   If(ScopeCombo.Text <> GetCachedString(1276644933), " Situacao" & If(ScopeCombo.SelectedIndex = 1, " = 0 ", " <> 0 ") & " and ", String.Empty) & _
                                   GetCachedString(1276606784) & BuildCollectionFilter(GetCachedString(1276708845))

        Dim String_SQL1 As String = If(Val(CustomerCodeBox.Text) <> 0, GetCachedString(1276589116) & Val(CustomerCodeBox.Text), BuildNameFilter()) & _
                                    If(Val(ProductCodeBox.Text) <> 0, GetCachedString(1276610218) & Val(ProductCodeBox.Text), String.Empty) & _
                                    If(ScopeCombo.Text <> GetCachedString(1276644933), " lct.Situacao" & If(ScopeCombo.SelectedIndex = 1, " = 0 ", " <> 0 ") & " and ", String.Empty) & _
                                    GetCachedString(1276610303) & BuildCollectionFilter(GetCachedString(1276710652))

        ' StatusCombo indexes 3, 4 and 5 each get their own fragment pair. Any other index appends
        ' the cached fragment followed by the index number itself, so index 2 appends "2" and
        ' index 6 appends "6". The shared first entry adds nothing.
        If StatusCombo.Text <> GetCachedString(1276644933) Then
            If StatusCombo.SelectedIndex = 3 Then
                String_SQL &= GetCachedString(1276580486)
                String_SQL1 &= GetCachedString(1276589373)
            ElseIf StatusCombo.SelectedIndex = 5 Then
                String_SQL &= GetCachedString(1276580572)
                String_SQL1 &= GetCachedString(1276588707)
            ElseIf StatusCombo.SelectedIndex = 4 Then
                String_SQL &= GetCachedString(1276610066)
                String_SQL1 &= GetCachedString(1276610140)
            Else
                String_SQL = String_SQL & GetCachedString(1276580707) & StatusCombo.SelectedIndex
                String_SQL1 = String_SQL1 & GetCachedString(1276588695) & StatusCombo.SelectedIndex
            End If
        End If

        ' Same scheme for TypeCombo: indexes 3 and 5 have dedicated fragments, and the remaining
        ' indexes (1, 2 and 4) are appended as their number.
        If TypeCombo.Text <> GetCachedString(1276644933) Then
            If TypeCombo.SelectedIndex = 3 Then
                String_SQL &= GetCachedString(1276560001)
                String_SQL1 &= GetCachedString(1276610449)
            ElseIf TypeCombo.SelectedIndex = 5 Then
                String_SQL &= GetCachedString(1276559923)
                String_SQL1 &= GetCachedString(1276610501)
            Else
                String_SQL = String_SQL & GetCachedString(1276559977) & TypeCombo.SelectedIndex
                String_SQL1 = String_SQL1 & GetCachedString(1276610360) & TypeCombo.SelectedIndex
            End If
        End If

        Dim vc_Ordem As String
        ' Val reads only the leading numeric part of the selected period text. A result of 0,
        ' which includes text with no leading digits, takes the first branch. A result of 2 takes
        ' the second branch, and any other value takes the third.
        Dim vc_Periodo As Double = Val(PeriodCombo.Text)

        ' Each branch appends a start/end date condition formatted by CDataDB to both fragments
        ' and picks the ordering text used at the end of the query.
        If vc_Periodo = 0 Then
            String_SQL = String_SQL & GetCachedString(1276580896) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & GetCachedString(1276580869) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)
            String_SQL1 = String_SQL1 & GetCachedString(1276595016) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & GetCachedString(1276594353) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)
            vc_Ordem = GetCachedString(1276186046)
        ElseIf vc_Periodo = 2 Then
            ' In this branch the first fragment receives the literal 1 and the second fragment the
            ' literal 2. The end date is written before the start date.
            String_SQL = String_SQL & GetCachedString(1276582147) & 1 & GetCachedString(1276545843) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & GetCachedString(1276545992) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & GetCachedString(1276297210)
            String_SQL1 = String_SQL1 & GetCachedString(1276610409) & 2 & GetCachedString(1276545843) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & GetCachedString(1276545992) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & GetCachedString(1276297210)
            vc_Ordem = GetCachedString(1276609586)
        Else
            String_SQL = String_SQL & GetCachedString(1276581012) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & GetCachedString(1276581118) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)
            String_SQL1 = String_SQL1 & GetCachedString(1276594996) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & GetCachedString(1276595042) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)
            vc_Ordem = GetCachedString(1276609536)
        End If

        ' MontaCriteriosSql runs on each fragment only after every condition has been appended, so
        ' it sees the complete criteria text.
        String_SQL = AppSession.GetDatabase().MontaCriteriosSql(String_SQL, True)
        String_SQL1 = AppSession.GetDatabase().MontaCriteriosSql(String_SQL1, True)

        ' The final text is made of a prefix, an address key from BuildKeyString for the principal
        ' client record, and String_SQL. A second section follows, built the same way with another
        ' key and String_SQL1. The ordering picked by the period branch goes last.
        Dim pcSql As String = GetCachedString(1276609558) & EnderecoService.BuildKeyString(GetCachedString(1276565155), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & GetCachedString(1276645201) & String_SQL
        pcSql = pcSql & GetCachedString(1276609431) & EnderecoService.BuildKeyString(GetCachedString(1276916749), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & GetCachedString(1276645201) & String_SQL1
        pcSql = pcSql & GetCachedString(1276903402) & vc_Ordem & GetCachedString(1276608976)

        Return pcSql
    End Function

    Private Sub EndDatePicker_TextChanged(sender As Object, e As EventArgs) Handles EndDatePicker.TextChanged
        ShowStatus(True, False)
    End Sub

    Private Sub StartDatePicker_TextChanged(sender As Object, e As EventArgs) Handles StartDatePicker.TextChanged
        ShowStatus(True, False)
    End Sub

    ''' <summary>
    ''' Runs the full setup only when called with True or when InitMe is still False. Load passes
    ''' False, so a form instance is set up once unless a caller forces a rebuild. The combos are
    ''' cleared before they are filled, so a forced rerun does not duplicate their items.
    ''' </summary>
    Public Sub Initialize(Optional Inicializado As Boolean = False)
        ' Se já foi inicializado não chama novamente o método de inicialização, apenas mostra novamente o formulário...
        If Inicializado = True OrElse InitMe = False Then

            ' Esta linha muda a seleção na opção do menu Visualizar se desejar imprimir...
            PrintButton.PermiteImprimir(True)
            PrintPreviewButton.PermiteImprimir(True)

            Dim vc_Data1 As Date

            ' The collection list gets the shared first "all" entry, which BuildCollectionFilter
            ' and the lookup link treat as "no filter".
            Forms.MontaListaColecao(CollectionCombo, AccountingRules.BuildNameListFromRecords(False, True, True, False, False), True, GetCachedString(1276644933))

            ' Three period entries are added, and index 0 is selected. BuildSql uses each entry's
            ' leading number to choose its date branch.
            PeriodCombo.Items.Clear()
            PeriodCombo.Items.Add(GetCachedString(1276608856))
            PeriodCombo.Items.Add(GetCachedString(1276612270))
            PeriodCombo.Items.Add(GetCachedString(1276612227))
            PeriodCombo.SelectedIndex = 0

            ResultsGrid.AllowMenus = True

            ' The second argument of each AddMenu call is the key that ResultsGrid_MenuClick
            ' matches after trimming and lowercasing, so the two must stay identical.
            ResultsGrid.AddMenu("Processar o seu título", "processar o seu título", String.Empty)
            ResultsGrid.AddMenu("Desmarcar o seu título", "desmarcar o seu título", String.Empty)
            ResultsGrid.AddMenuSep()
            ResultsGrid.AddMenu("Marca todo o vazio", "marca todo o vazio", String.Empty)
            ResultsGrid.AddMenu("Desmarca todo o seleção", "desmarca todo o seleção", String.Empty)

            ' --- TÍTULO DAS COLUNAS
            ResultsGrid.SetCol("Identificação", String.Empty, CType(-3, TiposDados), False, 0, False, Nothing, False)
            ' Column positions follow the call order: 0 check column, 1 Data, 2 Baixa, 3 Dv, 4
            ' Desc, 5 Vend., 6 Read, 7 Doc., 8 Valor Und., 9 Valor Nom., 10 Valor Recb., 11 Valor
            ' Pago, 12 Processada, 13 Tipo Dado, 14 N. Cheque, 15 Titular, 16 Banco, 17 Conta.
            ' Reordering these calls breaks every index used elsewhere.
            ResultsGrid.SetCol("Data.", "Data do título", TiposDados.Data, True, 0, False, Nothing, False)
            ResultsGrid.SetCol("Baixa", "Data do título", TiposDados.Data, True, 0, False, Nothing, False)
            ResultsGrid.SetCol("Dv", "Data do título", TiposDados.Data, True, 0, False, Nothing, False)
            ResultsGrid.SetCol("Desc", String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            ' Column 4 is right-aligned because SearchButton_Click may overwrite it with a numeric
            ' value.
            ResultsGrid.ColAlign(4) = HorizontalAlignment.Right
            ResultsGrid.SetCol("Vend.:", String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            ResultsGrid.SetCol("Read", String.Empty, TiposDados.Inteiro, True, 0, False, Nothing, False)
            ResultsGrid.SetCol("Doc.", String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            ResultsGrid.SetCol("Valor Und.", GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Monetario, True, 0, False, Nothing, False)
            ResultsGrid.SetCol("Valor Nom.", GetCachedString(1276480241) & ReportHelper.BuildDelimiterText(True), TiposDados.Monetario, True, 0, False, Nothing, False)
            ResultsGrid.SetCol("Valor Recb.", GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Monetario, True, 0, False, Nothing, False)
            ResultsGrid.SetCol("Valor Pago", GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), TiposDados.Monetario, True, 0, False, Nothing, False)
            ResultsGrid.SetCol("Processada", New String("@"c, 20) & GetCachedString(1276641638), TiposDados.Texto, True, 0, False, Nothing, False)
            ResultsGrid.SetCol("Tipo Dado:", New String("@"c, 20) & GetCachedString(1276641638), TiposDados.Texto, True, 0, False, Nothing, False)
            ResultsGrid.SetCol("N. Cheque", String.Empty, TiposDados.Inteiro, True, 0, False, Nothing, False)
            ResultsGrid.SetCol("Titular", String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            ResultsGrid.SetCol("Banco", String.Empty, TiposDados.Inteiro, True, 0, False, Nothing, False)
            ResultsGrid.SetCol("Conta", String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)

            ResultsGrid.AllowInsertRemoveRows = False

            ' ------------------------------------------------------------------------------------------
            ' Configura Campos Numéricos
            CustomerCodeBox.Configura(TiposDados.Inteiro, CustomerSearchButton, CustomerLookupLink, 0, False)
            ' Both code boxes are configured as integer fields and tied to their search button and
            ' lookup link.
            ProductCodeBox.Configura(TiposDados.Inteiro, ProductSearchButton, ProductLookupLink, 0, False)
            ' ------------------------------------------------------------------------------------------

            ClearSelectionButton.Image = ResourceLoader.LoadImage(GetCachedString(1276612113), 0)
            SelectAllButton.Image = ResourceLoader.LoadImage(GetCachedString(1276612195), 0)
            ' ------------------------------------------------------------------------------------------

            StartDatePicker.Value = DateAdd(DateInterval.Month, -1, Today)
            ' These first date values are replaced later in this method, once the defaults for the
            ' previous month have been computed.
            EndDatePicker.Value = Today

            ScopeCombo.Items.Clear()
            ScopeCombo.Items.Add(GetCachedString(1276644933))
            ScopeCombo.Items.Add("Vencido")
            ScopeCombo.Items.Add("À Vencer")
            ' Scope starts at index 1, and the later block sets it again after the other combos
            ' are filled.
            ScopeCombo.SelectedIndex = 1

            StatusCombo.Enabled = False
            StatusCombo.Items.Clear()
            StatusCombo.Items.Add(GetCachedString(1276644933))
            StatusCombo.Items.Add("Receita .")
            StatusCombo.Items.Add("Despesa .")
            StatusCombo.Items.Add("Vendas .")
            StatusCombo.Items.Add("Entrada")
            StatusCombo.Items.Add("Saída")
            StatusCombo.Items.Add("Faturamento")
            StatusCombo.Enabled = True
            StatusCombo.SelectedIndex = 0

            TypeCombo.Items.Clear()
            TypeCombo.Items.Add(GetCachedString(1276644933))
            TypeCombo.Items.Add("Receita .")
            TypeCombo.Items.Add("Despesa .")
            TypeCombo.Items.Add("Vendas .")
            TypeCombo.Items.Add("Entrada")
            TypeCombo.Items.Add("Saída")
            TypeCombo.SelectedIndex = 0
            ' Final defaults: scope 1, status 0, type 1. Each change of selection raises
            ' SelectedIndexChanged, which calls ShowStatus(True, False), so the form opens showing
            ' the retry message until a search runs.
            ScopeCombo.SelectedIndex = 1
            StatusCombo.SelectedIndex = 0
            TypeCombo.SelectedIndex = 1

            ' Both date pickers are set to the previous calendar month. The start is day 01, and
            ' the end is the day RetornaUltimoDiaMes returns for that month. The date strings are
            ' built day/month/year and parsed by CDate under the current culture.
            vc_Data1 = DateAdd(DateInterval.Month, -1, Today)
            StartDatePicker.Value = CDate("01" & "/" & Month(vc_Data1) & "/" & Year(vc_Data1))

            EndDatePicker.Value = CDate(NORRARA.DataHora.RetornaUltimoDiaMes(vc_Data1) & "/" & Month(vc_Data1) & "/" & Year(vc_Data1))

            ' Carrega os campos salvos do formulário.
            FormStateHelpers.LoadFormFields(Me, String.Empty)

            ' This check runs after the saved fields are loaded, so it overrides any restored
            ' product code. The box is locked, its search button is disabled, and its text is set
            ' to the value GetRowCount returns from the session logger.
            If AccessControl.HasFullAccess() = True Then
                Me.ProductCodeBox.ReadOnly = True
                Me.ProductSearchButton.Enabled = False
                Me.ProductCodeBox.Text = CStr(AppSession.Session.Logger.GetRowCount())
            End If

            ' Set last, so that later Initialize(False) calls skip the whole block.
            InitMe = True
        End If

    End Sub

    ''' <summary>
    ''' Both paths make the same call. They open the current row in RecordEditForm3 through the menu
    ''' handler, with column 4 and the "processar o seu título" key.
    ''' </summary>
    Private Sub ResultsGrid_DblClick(vc_Linha As Integer, vc_Col As Integer) Handles ResultsGrid.DblClick
        If ResultsGrid.Rows > 0 And ResultsGrid.Row >= 0 AndAlso ValEx(ResultsGrid.TextMatrix(ResultsGrid.Row, 8)) < 0 Then
            ResultsGrid_MenuClick(ResultsGrid.Row, 4, "processar o seu título")
            Exit Sub
        End If
        ResultsGrid_MenuClick(ResultsGrid.Row, 4, "processar o seu título")
    End Sub

    ''' <summary>
    ''' Wired to StatusLookupLink. Opens RecordEditForm17 in view mode. When the form opens and a
    ''' collection other than the "all" entry is selected, the code part of the collection text, cut
    ''' by TrimAtDelimiter, goes into that form's code box.
    ''' </summary>
    Public Sub OpenCustomerLookup(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles StatusLookupLink.LinkClicked
        Dim vl_Resultado As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm17, False, False, True, True, GetCachedString(1276646650), DialogMode.Consultar, vl_Resultado) AndAlso CollectionCombo.Text <> GetCachedString(1276644933) Then
            My.Forms.RecordEditForm17.GetCodeBox.Text = FormStateHelpers.TrimAtDelimiter(CollectionCombo.Text, True)
        End If
    End Sub

    ''' <summary>
    ''' Wired to CustomerLookupLink. Opens RecordEditorForm5 in view mode and copies the current
    ''' customer code into its key box.
    ''' </summary>
    Public Sub OpenCollectionLookup(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles CustomerLookupLink.LinkClicked
        Dim vl_Resultado As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, GetCachedString(1276646232), DialogMode.Consultar, vl_Resultado) Then
            My.Forms.RecordEditorForm5.RecordKeyBox.Text = CustomerCodeBox.Text
        End If
    End Sub

    ''' <summary>
    ''' The lookup dialog writes its choice into CustomerCodeBox, which raises TextChanged and
    ''' refreshes the name and the status.
    ''' </summary>
    Private Sub CustomerSearchButton_Click(sender As Object, e As EventArgs) Handles CustomerSearchButton.Click
        FormStateHelpers.ShowLookupDialog(GetCachedString(1276646232), CustomerCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)
    End Sub

    ''' <summary>
    ''' Reads a single field by customer code to fill the name box. Val turns an empty or
    ''' non-numeric code into 0 in the condition. The results are then invalidated, because the
    ''' customer filter changed.
    ''' </summary>
    Private Sub CustomerCodeBox_TextChanged(sender As Object, e As EventArgs) Handles CustomerCodeBox.TextChanged
        CustomerNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(GetCachedString(1276645214), GetCachedString(1276671940), GetCachedString(1276644309) & Val(CustomerCodeBox.Text), False)
        ShowStatus(True, False)
    End Sub

    ''' <summary>
    ''' Opens RecordEditForm19 in view mode and copies the current product code into its code box.
    ''' </summary>
    Public Sub OpenProductLookup(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ProductLookupLink.LinkClicked
        Dim vl_Resultado As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm19, False, False, True, True, GetCachedString(1276645988), DialogMode.Consultar, vl_Resultado) Then
            My.Forms.RecordEditForm19.CodeTextBox.Text = ProductCodeBox.Text
        End If
    End Sub

    Private Sub ProductSearchButton_Click(sender As Object, e As EventArgs) Handles ProductSearchButton.Click
        FormStateHelpers.ShowLookupDialog(GetCachedString(1276645988), ProductCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)
    End Sub

    Private Sub ProductCodeBox_TextChanged(sender As Object, e As EventArgs) Handles ProductCodeBox.TextChanged
        ' Same lookup pattern as CustomerCodeBox, but it reads the field literally named "N.
        ' Cheque" for the product name box.
        ProductNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(GetCachedString(1276645214), "N. Cheque", GetCachedString(1276644309) & Val(ProductCodeBox.Text), False)
        ShowStatus(True, False)
    End Sub

    ''' <summary>
    ''' Applies or clears processing on every checked row. The ByRef flag is only read. True asks
    ''' for a date and applies it, and False asks for confirmation and clears. Both paths save
    ''' through hidden editor forms and then run a new search.
    ''' </summary>
    Private Sub ProcessTitles(ByRef vc_Resposta As Boolean)
        Dim vc_DataProcessamento As Date

        ' All six checks must pass: two resources, each checked for Consultar, Imprimir and
        ' Exportar. AndAlso stops at the first failure, and the method then does nothing.
        If AccessControl.CheckAccess(GetCachedString(1276643613), GetCachedString(1276644140), DialogMode.Consultar, True, String.Empty, False) AndAlso _
           AccessControl.CheckAccess(GetCachedString(1276643613), GetCachedString(1276644140), DialogMode.Imprimir, True, String.Empty, False) AndAlso _
           AccessControl.CheckAccess(GetCachedString(1276643613), GetCachedString(1276644140), DialogMode.Exportar, True, String.Empty, False) AndAlso _
           AccessControl.CheckAccess(GetCachedString(1276643702), GetCachedString(1276644140), DialogMode.Consultar, True, String.Empty, False) AndAlso _
           AccessControl.CheckAccess(GetCachedString(1276643702), GetCachedString(1276644140), DialogMode.Imprimir, True, String.Empty, False) AndAlso _
           AccessControl.CheckAccess(GetCachedString(1276643702), GetCachedString(1276644140), DialogMode.Exportar, True, String.Empty, False) Then

            ' An empty grid stops the method here, before any editor form is created.
            If ResultsGrid.Rows <= 0 Then NORRARA.Geral.MsgBox("Não há dados para processar....", MsgBoxStyle.Exclamation) : Exit Sub

            Dim vr_CadTitulos As RecordEditForm3, vr_CadTitulosPagamento As RecordForm6
            Dim II As Integer, vc_TotalSelecionados As Integer

            ' ///////////////////////////////////////////////////////////////////////////////////////////
            ' Solicita a data do processamento...
            If vc_Resposta = True Then

                ' The prompt starts from today's date and repeats until the text parses as a date.
                ' Cancelling leaves the method with nothing changed.
                Dim vc_Data As String = CStr(Today)
                Do
                    If Forms.Digitar("Processamento?", "Diga necessita uma data:", vc_Data, 10, TiposDados.Data) = False Then Exit Sub
                Loop Until IsDate(vc_Data)

                vc_DataProcessamento = CDate(vc_Data)

            Else
                ' The clearing path asks for confirmation instead of a date. Answering no leaves
                ' the method before any editor is created.
                If MsgBox_Pergunta("Deseja apagar os títulos selecionados?") = False Then Exit Sub
            End If

            ' One hidden instance of each editor is created and reused for every checked row. They
            ' are separate from the visible My.Forms instances that the grid menu uses.
            vr_CadTitulos = New RecordEditForm3
            vr_CadTitulos.Initialize(False)
            vr_CadTitulos.Visible = False

            vr_CadTitulosPagamento = New RecordForm6
            vr_CadTitulosPagamento.Initialize(False)
            vr_CadTitulosPagamento.Visible = False

            vc_TotalSelecionados = 0
            ' Only rows whose column 0 is checked are handled. If no row is checked, the editors
            ' are still created and closed, and the search is still rerun.
            For II = 0 To ResultsGrid.Rows - 1

                ' ///////////////////////////////////////////////////////////////////////////////////////
                ' Verifica se o título está selecionado
                If ResultsGrid.CellChecked(II, 0) Then

                    vc_TotalSelecionados += 1

                    ' A negative column 10 (Valor Recb.) routes the row to the RecordForm6 editor.
                    ' Zero or positive values go to RecordEditForm3.
                    If ValEx(ResultsGrid.TextMatrix(II, 10)) < 0 Then

                        ' The key boxes are filled from columns 5, 6 and 4 while the lock button
                        ' is checked. The button is unchecked again before LoadRecord is called.
                        vr_CadTitulosPagamento.GetLockButton.Checked = True
                        vr_CadTitulosPagamento.GetNotesTextBox.Text = ResultsGrid.TextMatrix(II, 5)
                        vr_CadTitulosPagamento.GetSearchTextBox.Text = ResultsGrid.TextMatrix(II, 6)
                        vr_CadTitulosPagamento.GetDescriptionTextBox.Text = ResultsGrid.TextMatrix(II, 4)
                        vr_CadTitulosPagamento.GetLockButton.Checked = False
                        vr_CadTitulosPagamento.LoadRecord()
                        vr_CadTitulosPagamento.IsProcessing = True

                        ' Processing sets type index 1 and puts the chosen date in the expiry
                        ' picker. Clearing sets type index 0. SaveClick is then called directly,
                        ' with Nothing for both arguments.
                        If vc_Resposta = True Then
                            vr_CadTitulosPagamento.TypeComboBox.SelectedIndex = 1
                            vr_CadTitulosPagamento.GetExpiryDatePicker.Value = vc_DataProcessamento
                        Else
                            vr_CadTitulosPagamento.TypeComboBox.SelectedIndex = 0
                        End If

                        vr_CadTitulosPagamento.SaveClick(Nothing, Nothing)

                    Else

                        ' The same lock pattern fills the editor from column 5 and the numeric
                        ' value of column 4. Processing adds one grid row with the chosen date,
                        ' and clearing empties that grid before SaveRecord.
                        vr_CadTitulos.LoadLockCheck.Checked = True
                        vr_CadTitulos.GetProductCodeBox.Text = ResultsGrid.TextMatrix(II, 5)
                        vr_CadTitulos.MainCodeBox.Text = CStr(ValEx(ResultsGrid.TextMatrix(II, 4)))
                        vr_CadTitulos.LoadLockCheck.Checked = False
                        vr_CadTitulos.LoadRecord()
                        vr_CadTitulos.IsPreviewOn = True

                        If vc_Resposta = True Then
                            vr_CadTitulos.AddGridRow(vc_DataProcessamento)
                        Else
                            vr_CadTitulos.GetRecordGrid.ClearRows()
                        End If

                        vr_CadTitulos.SaveRecord(Nothing, Nothing)

                    End If
                End If
                ' ///////////////////////////////////////////////////////////////////////////////////////

            Next

            ' Both hidden editors are closed once the loop ends.
            vr_CadTitulos.Close() : vr_CadTitulos = Nothing
            vr_CadTitulosPagamento.Close() : vr_CadTitulosPagamento = Nothing

            ShowStatus(True, False)

            ' PerformClick reruns the search with the current filters, so the grid shows the rows
            ' as saved.
            SearchButton.PerformClick()

        End If
    End Sub

    ''' <summary>
    ''' Dispatches grid menu keys after trimming and lowercasing. The two view entries open the
    ''' shared My.Forms editors, and they load a record only when the form opens and vc_Linha is not
    ''' negative.
    ''' </summary>
    Private Sub ResultsGrid_MenuClick(vc_Linha As Integer, vc_Col As Integer, vc_Resposta As String) Handles ResultsGrid.MenuClick
        Dim ModoImpressao = LCase(Trim(vc_Resposta))
        Dim vl_Resultado As System.Windows.Forms.DialogResult

        Select Case ModoImpressao
            Case "processar o seu título"

                vl_Resultado = System.Windows.Forms.DialogResult.None

                ' Modo Consulta.
                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm3, False, False, True, True, GetCachedString(1276643613), DialogMode.Consultar, vl_Resultado) AndAlso vc_Linha >= 0 Then
                    ' Loads the record keyed by column 5 and the numeric value of column 4, the
                    ' same keys ProcessTitles uses for this editor.
                    My.Forms.RecordEditForm3.GetProductCodeBox.Text = ResultsGrid.TextMatrix(vc_Linha, 5)
                    My.Forms.RecordEditForm3.MainCodeBox.Text = CStr(ValEx(ResultsGrid.TextMatrix(vc_Linha, 4)))
                    My.Forms.RecordEditForm3.LoadRecord()
                End If

            Case "desmarcar o seu título"

                vl_Resultado = System.Windows.Forms.DialogResult.None

                ' Modo Consulta.
                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm6, False, False, True, True, GetCachedString(1276643702), DialogMode.Consultar, vl_Resultado) AndAlso vc_Linha >= 0 Then
                    ' Here columns 6 and 4 are converted with ValEx before being copied.
                    ' ProcessTitles copies the raw cell text into the same boxes.
                    My.Forms.RecordForm6.GetNotesTextBox.Text = ResultsGrid.TextMatrix(vc_Linha, 5)
                    My.Forms.RecordForm6.GetSearchTextBox.Text = CStr(ValEx(ResultsGrid.TextMatrix(vc_Linha, 6)))
                    My.Forms.RecordForm6.GetDescriptionTextBox.Text = CStr(ValEx(ResultsGrid.TextMatrix(vc_Linha, 4)))
                    My.Forms.RecordForm6.LoadRecord()
                End If

            Case "marca todo o vazio"

                ' CheckAll acts on column 0, the check column ProcessTitles reads with
                ' CellChecked.
                ResultsGrid.CheckAll(0, True)

            Case "desmarca todo o seleção"

                ResultsGrid.CheckAll(0, False)
        End Select
    End Sub

    ''' <summary>
    ''' Three states. (True, False) shows the red retry text. (False, True) shows the dark
    ''' "Pesquisando...." text. Both False shows the grid and the action controls. When vc_Banco is
    ''' True it wins the colour and text choice. The name-filter layout at the end is updated in
    ''' every case.
    ''' </summary>
    Private Sub ShowStatus(vc_MostraMsg As Boolean, vc_Banco As Boolean)

        If vc_Banco = True Or vc_MostraMsg = True Then

            EmptyStateLabel.Visible = True
            EmptyStateLabel.ForeColor = If(vc_Banco = True, Color.FromArgb(40, 40, 40), Color.Red)
            EmptyStateLabel.Text = If(vc_Banco, "Pesquisando....", "Não foram encontrados títulos com as variáveis selecionadas? Aperte a tecla F5 para tentar novamente!")

            ' ----------------------------------------------------------------------------------------------
            ' Esconde tudo que há no formulário para apresentar a mensagem...
            ResultsGrid.Visible = False
            ' The totals, print buttons, selection buttons and export menu are hidden together
            ' with the grid, so nothing can act on stale rows.
            TotalQuantityLabel.Visible = False
            RowCountLabel.Visible = False
            TotalAmountLabel.Visible = False
            PrintPreviewButton.Visible = False
            PrintButton.Visible = False
            SelectAllButton.Visible = False
            ClearSelectionButton.Visible = False
            ExportMenuButton.Visible = False
            ' ----------------------------------------------------------------------------------------------

        Else

            EmptyStateLabel.Visible = False
            ResultsGrid.Visible = True
            ' Focus moves to the grid as soon as it becomes visible.
            Forms.Foco(ResultsGrid, True, True)

            ' ----------------------------------------------------------------------------------------------
            ' Mostra todo o formulário...
            TotalQuantityLabel.Visible = True
            RowCountLabel.Visible = True
            TotalAmountLabel.Visible = True
            SelectAllButton.Visible = True
            ClearSelectionButton.Visible = True
            PrintPreviewButton.Visible = True
            PrintButton.Visible = True
            ' The selection buttons depend on the type filter. At index 1, Select is disabled and
            ' Clear is enabled. At indexes 2, 3 and 5, both are enabled. At index 4, or on the
            ' "all" entry, both are disabled.
            SelectAllButton.Enabled = TypeCombo.SelectedIndex <> 4 And TypeCombo.SelectedIndex <> 1 And TypeCombo.Text <> GetCachedString(1276644933)
            ClearSelectionButton.Enabled = TypeCombo.SelectedIndex <> 4 And TypeCombo.SelectedIndex <> 0 And TypeCombo.Text <> GetCachedString(1276644933)
            ExportMenuButton.Visible = True
            ' ----------------------------------------------------------------------------------------------

        End If

        ' The name filter is shown only when the feature flag matches and no customer code is
        ' entered, which is the same case in which BuildSql uses BuildNameFilter. The customer
        ' name box shrinks to 226 pixels to make room for it, and otherwise matches the product
        ' name box width.
        If AppSession.Session.FeatureFlags.vvu() = "Vvall" Then
            If Val(CustomerCodeBox.Text) > 0 Then
                NameFilterLabel.Visible = False
                NameFilterBox.Visible = False
                CustomerNameBox.Width = ProductNameBox.Width
            Else
                NameFilterLabel.Visible = True
                NameFilterBox.Visible = True
                CustomerNameBox.Width = 226
            End If
        Else
            NameFilterLabel.Visible = False
            NameFilterBox.Visible = False
            CustomerNameBox.Width = ProductNameBox.Width
        End If
    End Sub

    ''' <summary>
    ''' An empty grid shows a message and stops. Otherwise SelectPrintMode returns the chosen mode,
    ''' where -1 means cancelled.
    ''' </summary>
    Private Sub PrintPreviewButton_Click(sender As Object, e As EventArgs) Handles PrintPreviewButton.Click
        If ResultsGrid.Rows <= 0 Then
            NORRARA.Geral.MsgBox(GetCachedString(1276607073), MsgBoxStyle.Information)
            Exit Sub
        End If

        Dim vc_Html As String, vc_Colecao As String
        Dim vc_Selecao As Object = Nothing
        Dim vc_Modo As Integer = ReportHelper.SelectPrintMode(False, True, vc_Selecao, Me.Name, False, False)

        ' The mode is passed to PrintPreviewForm.Initialize and later to FinishPrintOutput. Only
        ' mode 1 builds and adds an HTML page in this method.
        If vc_Modo <> -1 Then
            Forms.Cursor(Cursors.WaitCursor)
            Me.Enabled = False
            My.Forms.PrintPreviewForm.Initialize(CType(vc_Modo, ModosImpressao), True)
            vc_Html = String.Empty

            If vc_Modo = 1 Then
                ' The filter summary uses the same collection fragment that BuildSql receives,
                ' built with the same field name.
                vc_Colecao = BuildCollectionFilter(GetCachedString(1276708845))
                Dim vc_Titulo As String = GetCachedString(1276611746)
                ' Describes the current filters: the date range, each combo (the "all" entry
                ' swapped for cached text), customer, name filter, collection and product. It ends
                ' with the current totals labels, which hold the figures from the last search.
                Dim vc_Filtros As String = GetCachedString(1276611673) & CStr(StartDatePicker.Value) & GetCachedString(1277059611) & CStr(EndDatePicker.Value) & _
                    GetCachedString(1276612020) & If(StatusCombo.Text = GetCachedString(1276644933), GetCachedString(1276611989), GetCachedString(1276171062) & StatusCombo.Text & GetCachedString(1276644207)) & _
                    GetCachedString(1276612071) & If(TypeCombo.Text = GetCachedString(1276644933), GetCachedString(1276612033), GetCachedString(1276171062) & TypeCombo.Text & GetCachedString(1276681075)) & _
                    If(ScopeCombo.Text = GetCachedString(1276644933), String.Empty, GetCachedString(1276612051) & ScopeCombo.Text & GetCachedString(1276681075)) & _
                    If(Val(CustomerCodeBox.Text) = 0, String.Empty, GetCachedString(1276484119) & CustomerCodeBox.Text & GetCachedString(1276681075) & CustomerNameBox.Text) & _
                    If(Trim(NameFilterBox.Text) = String.Empty, String.Empty, GetCachedString(1276611873) & NameFilterBox.Text & GetCachedString(1276681075)) & _
                    If(vc_Colecao = String.Empty, String.Empty, GetCachedString(1276611897) & vc_Colecao & GetCachedString(1276644207)) & _
                    GetCachedString(1276611856) & If(Val(ProductCodeBox.Text) = 0, GetCachedString(1276611989), GetCachedString(1276171062) & ProductCodeBox.Text & GetCachedString(1276681075) & ProductNameBox.Text) & _
                    GetCachedString(1276679749) & TotalQuantityLabel.Text & GetCachedString(1276641789) & RowCountLabel.Text & GetCachedString(1276641789) & TotalAmountLabel.Text
                Dim vl_Cabecalho As ReportHelper.ReportHeader = Nothing

                ' The grid is exported as HTML, with a header from BuildReportHeader that carries
                ' the filter summary and a separate title.
                vc_Html = ResultsGrid.ExportHtml(GetCachedString(1276611708), String.Empty, True, True, False, _
                                                 ReportHelper.BuildReportHeader(GetCachedString(1276611708), vc_Filtros, True, -1, True, True, True, False, False, vl_Cabecalho), _
                                                 8, String.Empty, vc_Titulo, String.Empty, True, False)

                Dim vc_Pagina As String = String.Empty
                Dim vc_Adicionar As Boolean = True
                ' The finished HTML becomes one page of the shared preview form, and the local
                ' copy is cleared afterwards.
                My.Forms.PrintPreviewForm.AddPage(vc_Html, vc_Pagina, vc_Adicionar, False)
                vc_Html = String.Empty
            End If

            Forms.Cursor()
            Me.Enabled = True
            ' Output is finished with the same mode after the form is re-enabled, and then this
            ' form is brought back to the front.
            ReportHelper.FinishPrintOutput(CType(vc_Modo, ModosImpressao), True, False, False, String.Empty, False)
            Me.BringToFront()
            Forms.Foco(Me, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The grid's progress events are forwarded to the session progress popup. The integer goes to
    ''' Show as its first argument, the same slot ResetEmployeeData fills with a record count.
    ''' </summary>
    Private Sub ResultsGrid_ProcessStarting(vc_Msg As Integer) Handles ResultsGrid.ProcessStarting
        AppSession.ProgressPopup.Show(vc_Msg, String.Empty, String.Empty, True, True)
    End Sub

    Private Sub ResultsGrid_ProcessFinished(vc_Msg As Integer) Handles ResultsGrid.ProcessFinished
        AppSession.ProgressPopup.Hide(True)
    End Sub

    ''' <summary>
    ''' -1 is passed as Update's first argument, as it is in ResetEmployeeData, and the grid's
    ''' message is shown as text.
    ''' </summary>
    Private Sub ResultsGrid_IsProcessing(vc_Msg As String) Handles ResultsGrid.IsProcessing
        AppSession.ProgressPopup.Update(-1, vc_Msg, False)
    End Sub

    ''' <summary>
    ''' Sets the session output mode to Imediato only for the length of a direct call to the preview
    ''' handler, then sets it back to Nenhum. If that call throws, the reset line is not reached.
    ''' </summary>
    Private Sub PrintButton_Click(sender As Object, e As EventArgs) Handles PrintButton.Click
        AppSession.OutputMode = TiposSaida.Imediato
        PrintPreviewButton_Click(PrintPreviewButton, New EventArgs)
        AppSession.OutputMode = TiposSaida.Nenhum
    End Sub

    ''' <summary>
    ''' Batch recalculation. After confirmation and a valid reference date, it walks the records
    ''' returned by the first query. For each record it rewrites every entry's stored amount, then
    ''' spreads that record's accumulated totals across the rows of a third query, in proportion to
    ''' each row's value.
    ''' </summary>
    Private Sub ResetEmployeeData()

        If MsgBox_Pergunta("Deseja limpar os dados do funcionário?") = True Then

            Dim vl_Funcionario As Recordset, vl_Valores As Recordset, vl_Lancamentos As Recordset
            Dim vl_NFuncionario As String = String.Empty

            ' The same variable first receives the typed date and is then replaced by a SQL
            ' condition built from it. An empty or invalid entry ends the method without changes.
            If Forms.Digitar("Limpar Dados", "Data Referência.", vl_NFuncionario, 10, TiposDados.Data) = True Then
                If vl_NFuncionario.Equals(String.Empty) = False AndAlso IsDate(vl_NFuncionario) = True Then

                    ' ///////////////////////////////////////////////////////////////////////////////////////////
                    ' Atribui a data que deverá ser trabalhada.
                    vl_NFuncionario = "lct.Reg = '1' and Movimento < " & AppSession.GetDatabase().CDataDB(vl_NFuncionario, True)
                    ' ///////////////////////////////////////////////////////////////////////////////////////////

                    Me.Enabled = False
                    ' Totals are reset for each record, while vl_TotalGeral and vl_Quantidade are
                    ' reset before each third-query pass.
                    Dim vl_TotalPercentual As Double, vl_TotalValor As Double, vl_TotalGeral As Double
                    Dim vl_Quantidade As Integer
                    Dim vl_Sql As String
                    Dim vl_Valor As Double, vl_Percentual As Double
                    Forms.Cursor(Cursors.WaitCursor)
                    vl_Funcionario = Nothing
                    ' The first query combines the date condition with cached text. Zero returned
                    ' rows skips the loop, but the success message is still shown below.
                    If AppSession.GetDatabase().TBExecutaSql(GetCachedString(1276611493) & vl_NFuncionario & GetCachedString(1276611376), vl_Funcionario) > 0 Then

                        ' Incremental...
                        AppSession.ProgressPopup.Show(vl_Funcionario.RecordCount, String.Empty, String.Empty, True, True)

                        ' The progress popup was sized to the record count, and it advances by one
                        ' at the end of each record.
                        While vl_Funcionario.EOF = False

                            vl_TotalPercentual = 0
                            vl_TotalValor = 0

                            ' ///////////////////////////////////////////////////////////////////////////////////////////
                            ' Busca os lançamentos do funcionário.
                            vl_Lancamentos = Nothing
                            ' The second query selects this record's entries by two of its fields,
                            ' a text key and a numeric one.
                            If AppSession.GetDatabase().TBExecutaSql(GetCachedString(1276610784) & vl_Funcionario.Value(GetCachedString(1276981206)) & GetCachedString(1276645316) & GetCachedString(1276611055) & Val(vl_Funcionario.Value(GetCachedString(1276650624))), vl_Lancamentos, , True) > 0 Then

                                While vl_Lancamentos.EOF = False

                                    ' ReadStoredAmount receives the record's code, an entry field,
                                    ' a numeric value and an integer field. A late-bound shared
                                    ' member of NORRARA.Numeros, named by a cached string,
                                    ' converts each field value to a number.
                                    vl_Valor = AccountingRules.ReadStoredAmount(CInt(Val(vl_Funcionario.Value(GetCachedString(1276645988)))), _
                                                                                CStr(vl_Lancamentos.Value(GetCachedString(1276978317))), _
                                                                                CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), GetCachedString(1276825081), New Object() {vl_Lancamentos.Value(GetCachedString(1276611031))}, Nothing, Nothing, Nothing)), _
                                                                                CInt(Val(vl_Lancamentos.Value(GetCachedString(1276893498)))))

                                    ' The computed amount is written back to a single column of
                                    ' the row matched by the record's keys and the entry's own
                                    ' numeric key.
                                    AppSession.GetDatabase().TBGravaRegistro(GetCachedString(1277118792), New String() {GetCachedString(1276610858)}, New Double() {vl_Valor}, _
                                                                              GetCachedString(1277127649) & vl_Funcionario.Value(GetCachedString(1276981206)) & GetCachedString(1277079195) & Val(vl_Funcionario.Value(GetCachedString(1276650624))) & GetCachedString(1277122220) & Val(vl_Lancamentos.Value(GetCachedString(1277025947))), _
                                                                              False, True, GetCachedString(1276648086), GetCachedString(1276648177), True, False, False, String.Empty)

                                    ' vl_TotalValor accumulates the entry's numeric field.
                                    ' vl_TotalPercentual accumulates CalculaPercentual of that
                                    ' same field against the newly computed amount.
                                    vl_TotalValor += NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), GetCachedString(1276825081), New Object() {vl_Lancamentos.Value(GetCachedString(1276610874))}, Nothing, Nothing, Nothing)
                                    vl_TotalPercentual += CalculaPercentual(CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), GetCachedString(1276825081), New Object() {vl_Lancamentos.Value(GetCachedString(1276610874))}, Nothing, Nothing, Nothing)), vl_Valor, False, False)

                                    vl_Lancamentos.MoveNext()
                                End While

                                vl_Quantidade = 0
                                vl_TotalGeral = 0
                                ' One query text is built and used for the two passes below. The
                                ' first pass only sums "Valor Und." into vl_TotalGeral, and the
                                ' second pass needs that finished total.
                                vl_Sql = GetCachedString(1276610825) & Val(vl_Funcionario.Value(GetCachedString(1276650624))) & GetCachedString(1276456957) & vl_Funcionario.Value(GetCachedString(1276981206)) & GetCachedString(1276645316)

                                vl_Valores = Nothing
                                If AppSession.GetDatabase().TBExecutaSql(vl_Sql, vl_Valores, , True) > 0 Then
                                    While vl_Valores.EOF = False
                                        vl_TotalGeral += NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), GetCachedString(1276825081), New Object() {vl_Valores.Value("Valor Und.")}, Nothing, Nothing, Nothing)
                                        vl_Quantidade += 1
                                        vl_Valores.MoveNext()
                                    End While
                                End If

                                ' The query is run a second time so that each row can be weighed
                                ' against the complete total.
                                vl_Valores = Nothing
                                If AppSession.GetDatabase().TBExecutaSql(vl_Sql, vl_Valores, , True) > 0 Then
                                    While vl_Valores.EOF = False
                                        ' Each row's factor is CalculaBasePercentual of the
                                        ' pass-one total and the row's own value, rounded to 4
                                        ' decimal places. The factor is applied to both
                                        ' accumulated totals, and each result is formatted to two
                                        ' decimals before being converted back to Double.
                                        vl_Percentual = Math.Round(CalculaBasePercentual(vl_TotalGeral, CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), GetCachedString(1276825081), New Object() {vl_Valores.Value(GetCachedString(1276895490))}, Nothing, Nothing, Nothing))), 4)

                                        ' ///////////////////////////////////////////////////////////////////////////////////////
                                        ' Grava os dados dos Lançamentos...
                                        Dim vl_NovoPercentual As Double = CDbl(ReportHelper.FormatTwoDecimals(CStr(CalculaPercentual(vl_TotalPercentual, vl_Percentual, False, False)), String.Empty))
                                        Dim vl_NovoValor As Double = CDbl(ReportHelper.FormatTwoDecimals(CStr(CalculaPercentual(vl_TotalValor, vl_Percentual, False, False)), String.Empty))

                                        ' Both adjusted figures are written to two columns of the
                                        ' row matched by its text key and its numeric key, which
                                        ' is formatted by ValExStr.
                                        AppSession.GetDatabase().TBGravaRegistro(GetCachedString(1276354655), New String() {GetCachedString(1276614395), GetCachedString(1276614348)}, New Double() {vl_NovoPercentual, vl_NovoValor}, _
                                                                                  GetCachedString(1277127649) & vl_Valores.Value(GetCachedString(1276981206)) & GetCachedString(1277079195) & ValExStr(CStr(vl_Valores.Value(GetCachedString(1276650624))), True), _
                                                                                  False, True, GetCachedString(1276648086), GetCachedString(1276648177), True, False, False, String.Empty)
                                        ' ///////////////////////////////////////////////////////////////////////////////////////

                                        vl_Valores.MoveNext()
                                    End While
                                End If
                                vl_Valores = Nothing
                            End If

                            vl_Lancamentos = Nothing

                            ' Incremental...
                            AppSession.ProgressPopup.Update(-1, String.Empty, False)

                            ' Advances to the next record after its entries and rows are processed
                            ' and the progress popup has been updated.
                            vl_Funcionario.MoveNext()
                        End While
                    End If

                    ' The form is re-enabled, the cursor is restored and the popup is hidden once
                    ' every record has been processed.
                    Me.Enabled = True
                    Forms.Cursor()

                    ' Apaga o objeto incremental que mostra o progresso...
                    AppSession.ProgressPopup.Hide(True)

                    vl_Funcionario = Nothing

                    ' This message is shown whenever a valid date was entered, including when the
                    ' first query returned no rows.
                    NORRARA.Geral.MsgBox("Dados processados com sucesso!", MsgBoxStyle.Information)

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns an equality condition on the given field for the selected collection code, ending in
    ''' "' and ", or an empty string. The "all" entry, or an empty code after TrimAtDelimiter, gives
    ''' an empty string.
    ''' </summary>
    Private Function BuildCollectionFilter(vc_Campo As String) As String
        Dim vc_Filtro As String = String.Empty

        ' Only the part of the combo text that TrimAtDelimiter keeps is used as the code, not the
        ' whole displayed text.
        If CollectionCombo.Text <> GetCachedString(1276644933) Then
            vc_Filtro = FormStateHelpers.TrimAtDelimiter(CollectionCombo.Text, True)
        End If

        If Trim(vc_Filtro) <> String.Empty Then
            ' Single quotes in the code are doubled. For example, a code of A'B is written as A''B
            ' inside the quoted value.
            vc_Filtro = GetCachedString(1276685770) & vc_Campo & GetCachedString(1276207006) & vc_Filtro.Replace("'", "''") & "' and "
        End If

        Return vc_Filtro
    End Function
End Class
