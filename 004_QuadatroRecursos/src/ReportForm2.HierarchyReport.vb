' Builds the queries, criteria and page content for a form's item-list and statement reports, all
' from the same set of filter controls. BuildReport, PreviewPaginatedReport and ShowReportDialog
' each assemble one criteria string from the Build*Filter helpers, the combos, the date pickers
' and GetCheckedItemsCriteria. BuildReport hands the query either to the print preview form or to
' _criteria. PreviewPaginatedReport walks the item tree through the recursive BuildHierarchyHtml
' and renders an HTML page. ShowReportDialog feeds the raw criteria to the record picker. The
' lookup handlers fill the code and description text boxes that BuildReport later reads when it
' writes its notes.
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Visual
Imports NORRARA.XHtml

Partial Public NotInheritable Class ReportForm2
    Inherits System.Windows.Forms.Form

#Region " Imprimir Relação de Itens "
#Region " Rotina Principal "
    ''' <summary>
    ''' Builds one query and its column layout, then sends them to the print preview when
    ''' _hasSearched is set, or to _criteria otherwise; withDetails switches the source table, the
    ''' title suffix and whether the two optional blocks can apply.
    ''' </summary>
    Private Sub BuildReport(ByVal withDetails As Boolean)
        ' Any runtime error jumps to trata_erro and is shown to the user; the Exit Sub before the
        ' label keeps normal runs from reaching it.
        On Error GoTo trata_erro

        Dim includeArchived As Boolean
        ' Archived rows are only added in detail mode; unchecking withDetails forces this False
        ' whatever the checkbox shows.
        includeArchived = IncludeArchivedCheckBox.Checked And withDetails

        Dim includeInactive As Boolean
        ' Same rule as includeArchived: the inactive block needs both the checkbox and detail
        ' mode.
        includeInactive = IncludeInactiveCheckBox.Checked And withDetails

        Dim fromClause As String

        Dim sourceTable As String
        ' Detail mode and summary mode read from different tables; every FROM variant below ends
        ' with this value.
        sourceTable = If(withDetails = True, StringResources.GetCachedString(1276843849), StringResources.GetCachedString(1277095414))

        '# Monta Criterios
        Dim criteria As String

        ' Category and sort filters are skipped while their combo still shows the sentinel text;
        ' otherwise only Val of the text is used, so "12 - Name" contributes 12 and a non-numeric
        ' entry contributes 0. The date range is added only when ExactMatchCheckBox is checked,
        ' with both dates converted by CDataDB.
        criteria = BuildFilterClause() + BuildTextFilter() + BuildCodeFilter() + If(CategoryCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654722) & Val(CategoryCombo.Text), String.Empty) + _
                   If(SortCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654750) & Val(SortCombo.Text), String.Empty) + _
                   If(ExactMatchCheckBox.Checked = False, String.Empty, StringResources.GetCachedString(1275655097) + AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) + StringResources.GetCachedString(1275655060) + AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)) + _
                   BuildNumericFilter() + GetCheckedItemsCriteria()

        '# Parcelado
        criteria = criteria + If(DocumentCheckBox.Checked = True, StringResources.GetCachedString(1275656880), String.Empty)
        ' The raw fragments are normalized into a criteria clause here, once, and the same result
        ' is inserted twice into the query below.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim checkedNames As String
        ' Joins the names checked in ResultsList; an empty result means no user ordering was
        ' chosen.
        checkedNames = FormStateHelpers.JoinCheckedItemNames(ResultsList, False, String.Empty)

        Dim orderBy As String
        orderBy = checkedNames
        ' The fixed ordering prefix is always present, and the separator is added only when names
        ' follow; for example, with nothing checked orderBy is just the prefix, with no trailing
        ' separator.
        orderBy = StringResources.GetCachedString(1277046412) + If(orderBy = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) + orderBy

        Dim customerJoin, productJoin As String

        customerJoin = String.Empty
        productJoin = String.Empty

        ' Val turns the ID text into a number, so an empty or non-numeric box counts as 0 and adds
        ' no customer join.
        If Val(CustomerIdTextBox.Text) <> 0D Then
            customerJoin = StringResources.GetCachedString(1275661450) & Val(CustomerIdTextBox.Text) & StringResources.GetCachedString(1275661362)
        End If
        ' The product join follows the same rule as the customer join, keyed on Val of
        ' ProductNameTextBox.
        If Val(ProductNameTextBox.Text) <> 0D Then
            productJoin = StringResources.GetCachedString(1275661412) & Val(ProductNameTextBox.Text) & StringResources.GetCachedString(1275661710)
        End If

        ' The FROM clause has four forms: customer only, product only, both (product joined first,
        ' then customer), or the plain source table. For example, customer ID "15" with an empty
        ' product box takes this first branch.
        If customerJoin <> String.Empty And productJoin = String.Empty Then
            fromClause = StringResources.GetCachedString(1277035578) + customerJoin + StringResources.GetCachedString(1275661767) + customerJoin + StringResources.GetCachedString(1275661776) + sourceTable + StringResources.GetCachedString(1276644857) + customerJoin + StringResources.GetCachedString(1276644587)
        ElseIf customerJoin = String.Empty And productJoin <> String.Empty Then
            fromClause = StringResources.GetCachedString(1277035578) + productJoin + StringResources.GetCachedString(1275661767) + productJoin + StringResources.GetCachedString(1275661776) + sourceTable + StringResources.GetCachedString(1276644857) + productJoin + StringResources.GetCachedString(1276644587)
        ElseIf customerJoin <> String.Empty And productJoin <> String.Empty Then
            fromClause = StringResources.GetCachedString(1277035578) + customerJoin + StringResources.GetCachedString(1275661767) + customerJoin + StringResources.GetCachedString(1275661609) + productJoin + StringResources.GetCachedString(1275661767) + productJoin + StringResources.GetCachedString(1275661776) + sourceTable + StringResources.GetCachedString(1276644857) + productJoin + StringResources.GetCachedString(1275661628) + customerJoin + StringResources.GetCachedString(1276644587)
        Else
            ' When neither filter is set, no join fragment is used at all.
            fromClause = StringResources.GetCachedString(1276180287) + sourceTable
        End If

        Dim sql As String

        ' The select list gains the inactive and archived fragments only when those flags are on,
        ' and the extra fragment for vertical-sheet printing only when _printMode is FolhaVertical
        ' and a search has run.
        sql = StringResources.GetCachedString(1275661573) + If(includeInactive = True, StringResources.GetCachedString(1275660966), String.Empty) + StringResources.GetCachedString(1275660943) + fromClause + StringResources.GetCachedString(1275660837) + If(withDetails = True, StringResources.GetCachedString(1275660859), StringResources.GetCachedString(1276886591)) + StringResources.GetCachedString(1275660807) + _
              If(_printMode = ModosImpressao.FolhaVertical And _hasSearched = True, StringResources.GetCachedString(1276679749), String.Empty) + StringResources.GetCachedString(1275661223) + If(includeArchived = True, StringResources.GetCachedString(1275661282), String.Empty) + StringResources.GetCachedString(1275661271)
        ' The first part of the query is filtered by criteria; the second part built below repeats
        ' the same criteria so both parts return matching rows.
        sql = sql + criteria
        sql = sql + StringResources.GetCachedString(1276776033)
        ' The second part mirrors the optional inactive and archived fragments, and only this
        ' final part carries the orderBy.
        sql = sql + StringResources.GetCachedString(1275660469) + If(includeInactive = True, StringResources.GetCachedString(1275660486), String.Empty) + StringResources.GetCachedString(1275660326) + If(includeArchived = True, StringResources.GetCachedString(1275660307), String.Empty) + StringResources.GetCachedString(1275660402) + criteria + StringResources.GetCachedString(1276178680) + orderBy

        '# Montando o campo de detalhes dos itens, que serão exibidos na impressão em branco
        Dim details As String()

        '# Todas as informações em folha Vertical
        If includeArchived = True Then
            '# Com boleto
            If includeInactive = True Then
                ' The layout has one entry per output column, so its length must match the select
                ' list: 14 entries with both blocks, 13 with only one of them, 12 with neither.
                ' The "@" runs fix widths of 40 and 15 characters.
                details = New String(13) {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276834912), New String("@"c, 40) + StringResources.GetCachedString(1276641638), New String("@"c, 15) + StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276175665) + ReportHelper.BuildPaddedQuantityText(withDetails, True), StringResources.GetCachedString(1276676991), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276845376), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276844944)}
                '# Dividindo as linhas entre os blocos
                sql = Replace(sql, StringResources.GetCachedString(1276177892), StringResources.GetCachedString(1275660703), 1, -1, CompareMethod.Text)
            Else
                '# Sem o boleto
                details = New String(12) {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String("@"c, 40) + StringResources.GetCachedString(1276641638), New String("@"c, 15) + StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276175665) + ReportHelper.BuildPaddedQuantityText(withDetails, True), StringResources.GetCachedString(1276676991), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276845376), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276844944)}
            End If
        Else
            '# Outros formatos que não seja em folha vertical
            If includeInactive = True Then
                '# Relação de itens e boleto
                details = New String(12) {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276834912), New String("@"c, 40) + StringResources.GetCachedString(1276641638), New String("@"c, 15) + StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276175665) + ReportHelper.BuildPaddedQuantityText(withDetails, True), StringResources.GetCachedString(1276676991), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276827962)}
                '# Dividindo as linhas entre os blocos
                sql = Replace(sql, StringResources.GetCachedString(1276177892), StringResources.GetCachedString(1275660703), 1, -1, CompareMethod.Text)
            Else
                ' The base layout with neither optional block has 12 entries; in every branch the
                ' Replace of the block separator is done only when includeInactive is set.
                details = New String(11) {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String("@"c, 40) + StringResources.GetCachedString(1276641638), New String("@"c, 15) + StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276175665) + ReportHelper.BuildPaddedQuantityText(withDetails, True), StringResources.GetCachedString(1276676991), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276834912), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276827962)}
            End If
        End If

        '# Monta campo de observação
        Dim notes As String
        ' The notes are only built from the lookup boxes when ActiveCheckBox is unchecked;
        ' otherwise they fall through to the default text.
        notes = String.Empty
        If ActiveCheckBox.Checked = False Then
            ' The customer code text filled by LoadCodeFromDatabase is added whenever a nonzero
            ' customer ID is typed.
            If Val(CustomerIdTextBox.Text) <> 0 Then notes = notes + StringResources.GetCachedString(1275660787) + CustomerCodeTextBox.Text + StringResources.GetCachedString(1276839911)
            ' This reads as (product set AndAlso code differs from filter text) Or no customer. So
            ' with customer ID 0 the filter text is always appended, and with both set it is
            ' skipped when the two texts match, ignoring case and surrounding spaces.
            If (Val(ProductNameTextBox.Text) <> 0 AndAlso LCase(Trim(CustomerCodeTextBox.Text)) <> LCase(Trim(FilterTextBox.Text))) Or Val(CustomerIdTextBox.Text) = 0 Then notes = notes + StringResources.GetCachedString(1275660737) + FilterTextBox.Text + StringResources.GetCachedString(1276644207)
        End If
        ' This guarantees the report never receives empty notes.
        If notes = String.Empty Then notes = StringResources.GetCachedString(1276644595)

        ' After a search the query goes straight to the shared preview form; before one, it is
        ' stored through _criteria.Fill with the same title and layout.
        If _hasSearched Then
            Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm
            Dim title As String
            ' Summary mode appends a suffix to the base title; detail mode uses the base title
            ' unchanged.
            title = StringResources.GetCachedString(1276693586) + If(withDetails = True, String.Empty, StringResources.GetCachedString(1275660766))
            preview.ConfigureSource(title, sql, details, notes, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else
            '# Formata o campo EXTRA
            _criteria.Fill(StringResources.GetCachedString(1276693586) + If(withDetails = True, String.Empty, StringResources.GetCachedString(1275660766)), sql, details, True, True, Nothing)
        End If

        Exit Sub

        '# Trata o erro
trata_erro:
        ' Err.GetException wraps the current On Error state so the shared error display can show
        ' it.
        ExibeErros(Err.GetException, String.Empty)
    End Sub
    ''' <summary>
    ''' Returns an OR-style group over every checked entry in OptionsList, or an empty string when
    ''' nothing is checked, so callers can always concatenate the result.
    ''' </summary>
    Private Function GetCheckedItemsCriteria() As String
        '# Verifica se foi selecionado algum tipo de documento de origem para emissão do recibo
        If OptionsList.CheckedIndices.Count <= 0 Then Return String.Empty

        Dim criteria As String = String.Empty
        ' Checked state is tested by index across all items rather than by iterating
        ' CheckedIndices.
        For index As Integer = 0 To OptionsList.Items.Count - 1
            '# Verifica se o item está selecionado
            If OptionsList.GetItemChecked(index) = True Then
                ' The separator is added only from the second match onward; for example, checked
                ' items "3" and "7" give prefix3suffix, separator, prefix7suffix. An item whose
                ' text is not numeric contributes 0.
                criteria += If(criteria = String.Empty, String.Empty, StringResources.GetCachedString(1276944465)) + StringResources.GetCachedString(1276178530) & Val(OptionsList.Items.Item(index)) & StringResources.GetCachedString(1276644595)
            End If
        Next

        ' The joined conditions are wrapped as one group so they combine with the other criteria
        ' as a single term.
        criteria = StringResources.GetCachedString(1276835723) + criteria + StringResources.GetCachedString(1276644587)

        Return criteria
    End Function
    ''' <summary>
    ''' Opens the product form for the clicked row; a negative rowIndex, such as a header click,
    ''' only opens it.
    ''' </summary>
    Private Sub ShowTemplateDialog(ByVal rowIndex As Integer, ByVal columnIndex As Integer)
        ' Errors are ignored step by step until On Error GoTo 0, so a failed open or text copy
        ' stops nothing after it.
        On Error Resume Next
        If rowIndex < 0 Then
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            ' The copy depends on the numeric value of SortOrderCombo: the listed values copy the
            ' first column of the grid's current row, and any other value, including 3, only opens
            ' the form.
            Select Case Val(SortOrderCombo.Text)
                Case 0, 1, 2, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14
                    Dim opened As Boolean
                    opened = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
                    If opened = True Then
                        ' Uses ResultsGrid.Row, the grid's current row, not the rowIndex argument,
                        ' and copies only when the form was actually shown or activated.
                        AppHost.AppSession.ProductForm.PhoneBox.Text = ResultsGrid.TextMatrix(ResultsGrid.Row, 0)
                    End If

                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub
#End Region
#Region " Em Branco "
    ''' <summary>
    ''' Produces the paginated HTML tree report: it selects the root items matching the filters,
    ''' expands each one through BuildHierarchyHtml, wraps the rows in a header and page, and adds
    ''' the page to the print preview.
    ''' </summary>
    Private Sub PreviewPaginatedReport()
        On Error GoTo trata_erro

        '# Monta Criterios
        Dim criteria As String

        ' The criteria match BuildReport's, plus one trailing fixed fragment; the Parcelado
        ' fragment below also differs from BuildReport's.
        criteria = BuildFilterClause() + BuildTextFilter() + BuildCodeFilter() + If(CategoryCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654722) & Val(CategoryCombo.Text), String.Empty) + _
                   If(SortCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654750) & Val(SortCombo.Text), String.Empty) + _
                   If(ExactMatchCheckBox.Checked = False, String.Empty, StringResources.GetCachedString(1275655097) + AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) + StringResources.GetCachedString(1275655060) + AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)) + _
                   BuildNumericFilter() + GetCheckedItemsCriteria() + StringResources.GetCachedString(1275636877)

        '# Parcelado
        criteria = criteria + If(DocumentCheckBox.Checked = True, StringResources.GetCachedString(1275655134), String.Empty)
        ' This normalized criteria is passed through MontaCriteriosSql a second time when it is
        ' placed into the root query below.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        '# Traz a informação da Ordem Dinamica
        Dim checkedNames As String
        ' The True argument makes the joined names differ in form from BuildReport's call; the
        ' result is used as-is as the ordering for the root query and for every child query.
        checkedNames = FormStateHelpers.JoinCheckedItemNames(ResultsList, True, String.Empty)

        Dim orderBy As String
        orderBy = checkedNames

        Dim rowsHtml As String = String.Empty


        ' Passed ByRef to every root call; BuildHierarchyHtml raises it before children and lowers
        ' it after, so it is back to 0 before the next root row.
        Dim level As Integer = 0
        Dim rs As Recordset = Nothing
        Dim errorMessage As String = String.Empty

        ' The row loop runs only when the execution reports more than zero rows; otherwise
        ' rowsHtml stays empty.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275660591) + AppSession.GetDatabase().MontaCriteriosSql(criteria, True) + StringResources.GetCachedString(1276644595) + orderBy, rs, errorMessage, True, String.Empty, False) > 0 Then
            Do While rs.EOF = False
                ' Each root row passes its code, name and info fields, with highlighted fixed to
                ' False, so root rows never get the highlight fragment.
                rowsHtml += BuildHierarchyHtml(rs.Value(StringResources.GetCachedString(1276644844)), level, rs.Value(StringResources.GetCachedString(1276650351)), orderBy, rs.Value(StringResources.GetCachedString(1276843879)), False)
                rs.MoveNext()
            Loop
        End If

        ' Releases the recordset reference before rendering.
        rs = Nothing

        '#********************* DEFINE AS CLÁUSULAS XHtml ***********************
        Dim page As String
        ' The author shown on the page comes from the second value box.
        Dim author As String = SecondValueTextBox.Text
        Dim title As String = StringResources.GetCachedString(1275664051)

        Dim header As String
        ' Builds the table header that GeraHtmlPaginadoTabela places at the top of the page.
        header = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1275660612), String.Empty, True, -1, True, True, True, False, False, Nothing)

        '# Renderiza Página
        page = GeraHtmlPaginadoTabela(StringResources.GetCachedString(1275660612), author, title, rowsHtml, header, 4, True, False, String.Empty, 8, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), String.Empty)

        ' If rendering produced only whitespace, nothing is sent to the preview.
        If Trim(page) = String.Empty Then Exit Sub

        '# Envia a página para exibir
        Dim pageMessage As String = String.Empty
        Dim showPreview As Boolean = True
        ' showPreview is True, so the page is added with the preview requested.
        AppHost.AppSession.PrintPreviewForm.AddPage(page, pageMessage, showPreview, False)

        Exit Sub

        '#Trata o erro
trata_erro:
        ' Same handler pattern as BuildReport: errors are shown, and the Exit Sub above keeps
        ' normal runs out of it.
        ExibeErros(Err.GetException, String.Empty)
    End Sub
    ''' <summary>
    ''' Returns the HTML for one item followed by all its descendants. It queries the children of
    ''' code and recurses into each, then prepends this item's own row. level is shared ByRef so
    ''' depth is tracked across the recursion: a root is drawn at level 0, its children at 1 with
    ''' ".", and grandchildren at 2 with "..".
    ''' </summary>
    Private Function BuildHierarchyHtml(ByVal code As String, ByRef level As Integer, ByVal itemName As String, ByVal orderBy As String, ByVal info As String, ByVal highlighted As Boolean) As String
        Dim html As String = String.Empty
        Dim rowClass As String
        rowClass = String.Empty

        Dim rs As Recordset = Nothing
        Dim hasChildren As Boolean
        Dim errorMessage As String = String.Empty

        ' The same orderBy applies at every depth, so siblings are sorted alike throughout the
        ' tree.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275663991) + code + StringResources.GetCachedString(1275664170) + orderBy, rs, errorMessage, True, String.Empty, False) > 0 Then
            ' Raised once before the children loop so every child sees the parent's depth plus
            ' one.
            level += 1

            Do While rs.EOF = False
                ' Children take their code from a different field than root rows, and are
                ' highlighted when that integer field equals 1.
                html += BuildHierarchyHtml(rs.Value(StringResources.GetCachedString(1276843739)), level, rs.Value(StringResources.GetCachedString(1276650351)), orderBy, rs.Value(StringResources.GetCachedString(1276843879)), rs.ValueInteger(StringResources.GetCachedString(1276639102)) = 1)
                rs.MoveNext()
            Loop
            ' Restores the caller's depth; without this, later siblings would indent deeper and
            ' deeper.
            level -= 1

            hasChildren = True
        Else
            hasChildren = False
        End If

        ' Only root items that have children get the parent row class and the closing fragment
        ' after their children; a root with no children keeps an empty class.
        If level <= 0 Then
            '# Verifica se existe item para associar
            If hasChildren = True Then
                '#** Campos do Item **
                rowClass = StringResources.GetCachedString(1275664177)

                '#** Exibe itens se houver **
                html = html + StringResources.GetCachedString(1275664131)
            End If
        Else
            ' Every nested row, leaf or not, uses the child row class.
            rowClass = StringResources.GetCachedString(1275663529)
        End If

        Dim balance As Double
        ' The balance is fetched per item with fixed arguments and goes through FormatUnitCell
        ' into the row's last cell.
        balance = AccountingRules.GetBalance(code, False, True, #1/1/1753#, False, 0)

        If level <= 0 Then
            ' Root rows have no indentation; the row is placed before the accumulated child HTML
            ' so parents appear above their descendants.
            html = StringResources.GetCachedString(1275663541) + rowClass + StringResources.GetCachedString(1275663496) + itemName + StringResources.GetCachedString(1276641789) + code + If(highlighted = True, StringResources.GetCachedString(1276845644), String.Empty) + StringResources.GetCachedString(1275663574) + info + StringResources.GetCachedString(1275663389) + ReportHelper.FormatUnitCell(CStr(balance), String.Empty, False) + StringResources.GetCachedString(1276681040) + html
        Else
            ' Nested rows are indented by one dot per level ahead of the name, for example "..."
            ' at depth 3.
            html = StringResources.GetCachedString(1275663541) + rowClass + StringResources.GetCachedString(1275663787) + New String("."c, level) + StringResources.GetCachedString(1276645201) + itemName + StringResources.GetCachedString(1276641789) + code + If(highlighted = True, StringResources.GetCachedString(1276845644), String.Empty) + StringResources.GetCachedString(1275663574) + info + StringResources.GetCachedString(1275663389) + ReportHelper.FormatUnitCell(CStr(balance), String.Empty, False) + StringResources.GetCachedString(1276681040) + html
        End If

        '#Fecha Recordsets
        rs = Nothing

        ' On return, level equals its value on entry, as the children loop restores it.
        Return html
    End Function
#End Region

#Region " Manutenção "

    ''' <summary>
    ''' Opens the code table editor and, if it was shown, seeds its code box with the current
    ''' customer ID text.
    ''' </summary>
    Public Sub ChooseStartValue(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        '# Carrega Tabela Código
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, System.Windows.Forms.DialogResult.None) = True Then
            ' The text is copied as typed, without Val, unlike the lookups that use Val.
            AppHost.AppSession.RecordEditorForm5.CodeBox.Text = CustomerIdTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Fills FilterTextBox with a field read for the item whose key is Val of ProductNameTextBox;
    ''' BuildReport later compares this text with CustomerCodeTextBox when writing notes.
    ''' </summary>
    Private Sub LoadDescriptionFromDatabase(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '# Carrega COMBO
        FilterTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276684334), StringResources.GetCachedString(1276823411) & Val(ProductNameTextBox.Text), False)
    End Sub
    ''' <summary>
    ''' Fills CustomerCodeTextBox from the record keyed by Val of CustomerIdTextBox; an empty or
    ''' non-numeric ID searches with key 0.
    ''' </summary>
    Private Sub LoadCodeFromDatabase(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '# Carrega Combo
        CustomerCodeTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(CustomerIdTextBox.Text), False)

    End Sub

    ''' <summary>
    ''' Counterpart of ChooseStartValue for the product side: opens the entry form and copies
    ''' ProductNameTextBox into its code box when shown.
    ''' </summary>
    Public Sub ChooseEndValue(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        '# Carrega Tabela Código
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEntryForm, False, False, True, True, StringResources.GetCachedString(1276647365), DialogMode.Normal, System.Windows.Forms.DialogResult.None) = True Then
            ' Assigned only when ShowOrActivateForm returns True.
            AppHost.AppSession.RecordEntryForm.CodeBox.Text = ProductNameTextBox.Text
        End If

    End Sub
#End Region
#End Region
#Region " Imprimir Extrato "
    ''' <summary>
    ''' Opens the statement record picker for the current filters, after an access check, and shows
    ''' a message instead when nothing matches.
    ''' </summary>
    Private Sub ShowReportDialog()
        On Error GoTo trata_erro

        '# Monta Criterios

        Dim criteria As String

        ' Built like BuildReport's criteria, but it is not passed through MontaCriteriosSql;
        ' LoadItems receives the raw fragments.
        criteria = BuildFilterClause() + BuildTextFilter() + BuildCodeFilter() + If(CategoryCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654722) & Val(CategoryCombo.Text), String.Empty) + _
                   If(SortCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654750) & Val(SortCombo.Text), String.Empty) + _
                   If(ExactMatchCheckBox.Checked = False, String.Empty, StringResources.GetCachedString(1275655097) + AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) + StringResources.GetCachedString(1275655060) + AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)) + _
                   BuildNumericFilter() + GetCheckedItemsCriteria()

        '# Parcelado
        criteria = criteria + If(DocumentCheckBox.Checked = True, StringResources.GetCachedString(1275656880), String.Empty)

        ' If access is denied, the method leaves before the picker is touched.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643575), StringResources.GetCachedString(1276644140), DialogMode.Normal, True, String.Empty, False) = False Then Exit Sub

        ' The picker is reset before LoadItems loads the matching records.
        AppHost.AppSession.RecordPickerForm.Initialize(False)

        '#Consulta Dados
        If AppHost.AppSession.RecordPickerForm.LoadItems(ReportEngine.ReportKind.Ficha, criteria, 1) <= 0 Then
            ' When no records load, the session's picker reference is cleared before the message,
            ' so the next access through AppSession gets whatever that property then supplies.
            AppHost.AppSession.RecordPickerForm = Nothing
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275663853), MsgBoxStyle.Exclamation, String.Empty)

            Exit Sub
        End If

        ' Shown modally, so this method returns only after the picker closes.
        AppHost.AppSession.RecordPickerForm.ShowDialog()

        Exit Sub

' Errors here go through the fully qualified ExibeErros, with the same Exit Sub guard above the
' label.
trata_erro:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub
#End Region

End Class
