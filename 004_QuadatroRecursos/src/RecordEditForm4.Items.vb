' This partial form code keeps a grid of priced item rows in step with the database. Entering or
' appending a code looks the item up, fills its description, unit, status and customer fields, and
' reprices it. Repricing takes a customer price first, then the selected price table, then a
' default table. Each change then recomputes the row's derived price and amount and the form
' totals. The IsDirty flag is shared state: while it is True, RecalculatePercent does nothing, so
' bulk writes can fill several cells before one recomputation runs. A separate flow lets the user
' pick linked records in a selection dialog, writes an on/off flag for each marked one, then
' reloads the record and saves its total.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Numeros
Imports NORRARA.Visual
Imports NORRARA.Visual.Telas

Partial Public NotInheritable Class RecordEditForm4
    Inherits Form

#Region "Declaraão de variáveis"
    ''' <summary>
    ''' Shadows the inherited Control.CanSelect with a plain field. PickAndImportItems reads it
    ''' right after RefreshRecords runs, and stops before opening any dialog when it is False.
    ''' </summary>
    Public Shadows CanSelect As Boolean
#End Region


#Region "Rotinas relacionadas ao processo de impressão"
    ''' <summary>
    ''' The output mode is switched only for the length of the PrintDocument call, then set back to
    ''' vazio, so later prints use the normal mode.
    ''' </summary>
    Private Sub ExportClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.telaTotem
        PrintDocument(Me.PrintPreviewButton, New System.EventArgs)
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.vazio
    End Sub

#End Region

    ''' <summary>
    ''' Columns are written in a set order. The code goes in first, and UpdateRowFromDatabase fills
    ''' the row from the database. The caller's description and unit then overwrite what the lookup
    ''' put in columns 2 and 4. The parameters are ByRef but are never reassigned here.
    ''' </summary>
    Public Sub AppendRow(ByRef code As String, ByRef description As String, ByRef unit As String, ByRef price As Double, ByRef quantity As Double, ByRef amount As Double, ByRef percent As Double, ByVal reference As String)
        IsDirty = True
        Dim row As Integer = ItemsGrid.AddRow
        ItemsGrid.SetValue(row, 0, CType(code, Object))
        UpdateRowFromDatabase(row, 0, False)
        ItemsGrid.SetValue(row, 2, CType(description, Object))
        ItemsGrid.SetValue(row, 4, CType(unit, Object))
        ' A price of zero or less is not written, so the row keeps the price that the lookup's
        ' repricing loaded into column 6.
        If price > 0 Then
            ItemsGrid.SetValue(row, 6, ReportHelper.FormatQuantityCell(CType(price, String), String.Empty, False))
        End If
        ItemsGrid.SetValue(row, 5, ReportHelper.FormatUnitCell(CType(quantity, String), String.Empty, False))
        ItemsGrid.SetValue(row, 8, ReportHelper.FormatTwoDecimals(CType(amount, String), String.Empty))
        ItemsGrid.SetValue(row, 9, ReportHelper.FormatFourDecimals(CType(percent, String), String.Empty))
        ' Column 11 is always reset to this default here, replacing any value that
        ' UpdateRowFromDatabase read for the code.
        ItemsGrid.SetValue(row, 11, StringResources.GetCachedString(1276824889))
        ' Column 3 is replaced only by a non-blank reference. Otherwise the value from the code
        ' lookup stays.
        If Trim(reference) <> String.Empty Then
            ItemsGrid.SetValue(row, 3, reference)
        End If
        ' IsDirty must be False before this call, or RecalculatePercent exits at once. That call
        ' rewrites columns 7 and 8 from columns 5, 6 and 9, so the amount written into column 8
        ' above is replaced by the computed one.
        IsDirty = False
        RecalculatePercent(row)
    End Sub

#Region "Rotinas saindo do módulo comum e incorporadas ao form para conseguir um procedimento mais moderno de desenvolvimento"
    ''' <summary>
    ''' The enable argument picks the title and field name shown in the dialog, and the flag value
    ''' written (1 or 0). Nothing happens on an empty grid or when the access check fails.
    ''' </summary>
    Private Sub PickAndImportItems(ByVal enable As Boolean)
        On Error GoTo ErrorHandler

        If ItemsGrid.Rows <= 0 Then Exit Sub
        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276647384), StringResources.GetCachedString(1276644140), DialogMode.Insert, True, String.Empty, False) Then Exit Sub

        Dim selector As frmSelecionar
        Dim rowIndex As Integer
        Dim title As String, fieldName As String

        If enable Then
            title = StringResources.GetCachedString(1276122564)
            fieldName = StringResources.GetCachedString(1276125651)
        Else
            title = StringResources.GetCachedString(1276122490)
            fieldName = StringResources.GetCachedString(1276125548)
        End If
        ' IsLoaded is True only while RefreshRecords runs. RefreshRecords is expected to set
        ' CanSelect, which is checked next.
        IsLoaded = True
        RefreshRecords(Me.cmdEscolherProduto, New System.EventArgs)
        IsLoaded = False
        If CanSelect = False Then Exit Sub
        selector = New frmSelecionar
        selector.Hide()
        ' The selection query is scoped by Val(IdTextBox.Text), so a blank or non-numeric id
        ' becomes 0. If the query fails, a message is shown and the selector is disposed before
        ' leaving.
        If selector.PassarSQL(AppSession.GetDatabase(), StringResources.GetCachedString(1276128928) & AppSession.GetDatabase().MontaCriteriosSql(fieldName & StringResources.GetCachedString(1276128883) & Val(IdTextBox.Text), True) & StringResources.GetCachedString(1276124954), False) = False Then
            Geral.MsgBox(StringResources.GetCachedString(1276122044) & title & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
            selector.Dispose()
            selector = Nothing
            Exit Sub
        End If
        selector.ConfiguraForm(title & StringResources.GetCachedString(1276122080), StringResources.GetCachedString(1276122050), False, True)
        ' All rows start marked, so the user unmarks the ones to skip. Ok is False when the dialog
        ' is dismissed without confirming, and nothing is written then.
        selector.cmdMarcarTodos_Click(Nothing, Nothing)
        selector.ShowDialog()
        If selector.Ok = False Then
            selector.Dispose()
            selector = Nothing
            Exit Sub
        End If
        ' The form stays disabled with a wait cursor for the whole write loop. The error handler
        ' restores both if any step throws.
        Me.Enabled = False

        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)

        For rowIndex = 0 To selector.TotalLinhas - 1
            If selector.LinhaMarcada(rowIndex) Then

                ' Each marked row gets one update. Its key is the text in selector column 2
                ' (single quotes doubled), the form id, and the numeric value of selector column
                ' 1. The value written is 1 when enabling and 0 when disabling.
                AppSession.GetDatabase().TBGravaRegistro( _
                        StringResources.GetCachedString(1276124438), _
                        New String() {StringResources.GetCachedString(1276122800)}, _
                        New Integer() {If(enable, 1, 0)}, _
                        StringResources.GetCachedString(1276645115) & Replace(selector.DadosSelecao(rowIndex, 2), "'", "''") & StringResources.GetCachedString(1276870915) & Val(IdTextBox.Text) & StringResources.GetCachedString(1276989803) & Val(selector.DadosSelecao(rowIndex, 1)), False, True, _
                        StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
            End If
        Next rowIndex
        ' Unit status changes are applied once, after all rows are written, rather than once per
        ' row.
        AccountingRules.ApplyUnitStatusChanges(CInt(Val(IdTextBox.Text)), 0)
        selector.Dispose()
        selector = Nothing
        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        System.Windows.Forms.Application.DoEvents()
        ' The record is reloaded before the total is saved, so the value read from
        ' TotalValueTextBox is the one the reload produced.
        LoadRecord()

        AppSession.GetDatabase().TBGravaRegistro( _
            StringResources.GetCachedString(1276124616), _
            New String() {StringResources.GetCachedString(1276893796)}, _
            New Double() {ValEx(Me.TotalValueTextBox.Text, TiposNumerosValEx.Normal)}, _
            StringResources.GetCachedString(1276823411) & Val(IdTextBox.Text), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)

        Exit Sub
' The handler undoes the state changed above: it disposes the selector, clears IsLoaded,
' re-enables the form and resets the cursor, then shows the error.
ErrorHandler:
        If selector IsNot Nothing Then selector.Dispose()
        selector = Nothing
        IsLoaded = False
        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' The target form's code box is filled only when ShowOrActivateForm reports success.
    ''' </summary>
    Public Sub OnFirstLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm2, False, False, True, True, StringResources.GetCachedString(1276646528), DialogMode.None, DialogResult.None) Then
            My.Forms.RecordEditorForm2.CodeTextBox.Text = Me.txt_numero.Text
        End If
    End Sub

    ''' <summary>
    ''' Val turns non-numeric text in txt_numero into 0, so the lookup still runs with key 0.
    ''' </summary>
    Private Sub LoadFirstDescription(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.lblCliente1.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(Me.txt_numero.Text), False)
    End Sub

    ''' <summary>
    ''' Sets the alert icon from the numeric customer code, then refreshes the form fields.
    ''' </summary>
    Private Sub ApplyAlertButton()
        FormStateHelpers.SetAlertButtonIcon(Me.AlertButton, CInt(Val(Me.txt_cod_cliente.Text)))
        Call RefreshFields(False, True, False)
    End Sub

    ''' <summary>
    ''' The key comes from Val of DescriptionTextBox, so text that does not start with a number
    ''' looks up key 0.
    ''' </summary>
    Private Sub LoadSecondLabel(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.lblProduto.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & Val(Me.DescriptionTextBox.Text), False)
    End Sub

    ''' <summary>
    ''' The lookup dialog is given DescriptionTextBox as its target control.
    ''' </summary>
    Private Sub OnFirstLookupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645901), Me.DescriptionTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub OnSecondLookupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646528), Me.txt_numero, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Computes the row's adjusted unit price from the price in column 6 and the percent in column
    ''' 9. It writes that price to column 7, and writes quantity (column 5) times that price to
    ''' column 8. It does nothing while IsDirty is set or for a negative row. The price is formatted
    ''' and parsed back first, so the amount is multiplied by the same rounded value that column 7
    ''' shows.
    ''' </summary>
    Private Sub RecalculatePercent(ByVal row As Integer)
        If IsDirty Then Exit Sub
        If row < 0 Then Exit Sub
        Dim percent As Double
        percent = ValEx(ReportHelper.FormatQuantityCell(CType(CalculaPercentual(ValEx(Me.ItemsGrid.TextMatrix(row, 6), TiposNumerosValEx.Normal), ValEx(Me.ItemsGrid.TextMatrix(row, 9), TiposNumerosValEx.Normal), True, False), String), String.Empty, True), TiposNumerosValEx.Normal)

        Me.ItemsGrid.SetValue(row, 8, ReportHelper.FormatTwoDecimals(CType(ValEx(Me.ItemsGrid.TextMatrix(row, 5), TiposNumerosValEx.Normal) * percent, String), String.Empty))
        Me.ItemsGrid.SetValue(row, 7, ReportHelper.FormatQuantityCell(CType(percent, String), String.Empty, True))
    End Sub

    Private Sub OnRowsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call RecalculateTotals()
    End Sub

    Private Sub OnCellsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RecalculateTotals()
    End Sub

    ''' <summary>
    ''' Columns 1 and 15 work as lookup buttons for the cells next to them (0 and 14). A confirmed
    ''' lookup writes the chosen text there. A declined one sets cancel so the edit is dropped. Any
    ''' other column leaves cancel unchanged.
    ''' </summary>
    Private Sub EditItemCell(ByVal row As Integer, ByVal col As Integer, ByRef cancel As Boolean)
        If row < 0 Then Exit Sub

        Dim item As ItemText
        Select Case col
            Case 1
                item = New ItemText(String.Empty, String.Empty, String.Empty)
                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), item, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                    Me.ItemsGrid.TextMatrix(row, 0) = item.Text
                Else
                    cancel = True
                End If
                item = Nothing
                Exit Sub
            Case 15
                item = New ItemText(String.Empty, String.Empty, String.Empty)
                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646001), item, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                    Me.ItemsGrid.TextMatrix(row, 14) = item.Text
                Else
                    cancel = True
                End If
                item = Nothing
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Maps the leading number of the price-table combo text to the table label used in the item
    ''' queries. Val reads only the leading digits, so "5 - x" gives 5, and empty text gives 0,
    ''' which takes the first branch. The value 3, and any number above 8, falls to the final Else.
    ''' </summary>
    Private Function ResolveTypeLabel() As String
        Dim selected As Double
        selected = Val(Me.cmb_Tabela_de_preco.Text)
        If selected = 0 Then
            ResolveTypeLabel = StringResources.GetCachedString(1277095414)
        ElseIf selected = 1 Then
            ResolveTypeLabel = StringResources.GetCachedString(1277140707)
        ElseIf selected = 2 Then
            ResolveTypeLabel = StringResources.GetCachedString(1277140728)
        ElseIf selected = 4 Then
            ResolveTypeLabel = StringResources.GetCachedString(1276989496)
        ElseIf selected = 5 Then
            ResolveTypeLabel = StringResources.GetCachedString(1276989445)
        ElseIf selected = 6 Then
            ResolveTypeLabel = StringResources.GetCachedString(1276989462)
        ElseIf selected = 7 Then
            ResolveTypeLabel = StringResources.GetCachedString(1276989539)
        ElseIf selected = 8 Then
            ResolveTypeLabel = StringResources.GetCachedString(1276989548)
        Else
            ResolveTypeLabel = StringResources.GetCachedString(1276843849)
        End If
    End Function

    ''' <summary>
    ''' This is the per-cell change handler for the grid, dispatched by column. Row and col both -1
    ''' only recompute totals. Any other negative row exits without work.
    ''' </summary>
    Private Sub UpdateRowFromDatabase(ByVal row As Integer, ByVal col As Integer, ByVal force As Boolean)
        Dim rs As Recordset = Nothing
        Dim code As String
        Dim basePercent As Double
        Dim defaultValue As String
        Dim customerRs As Recordset = Nothing

        If row = -1 And col = -1 Then
            Call RecalculateTotals()
        End If

        If row < 0 Then Exit Sub
        code = Me.ItemsGrid.TextMatrix(row, 0)

        Select Case col
            Case 0
                ' On a hit, the lookup fills description, reference, unit, column 14 and the
                ' status label. ReloadRowValues then reprices only this row, and a second query
                ' keyed by code and customer fills column 12. The query text uses the label from
                ' ResolveTypeLabel, so the price-table combo affects which data is found.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276128860) & ResolveTypeLabel() & StringResources.GetCachedString(1276129160) & Replace(code, "'", "''") & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
                    Me.ItemsGrid.SetValue(row, 2, rs.Value(StringResources.GetCachedString(1276650351)))
                    Me.ItemsGrid.SetValue(row, 3, rs.Value(StringResources.GetCachedString(1276648922)))
                    Me.ItemsGrid.SetValue(row, 4, rs.Value(StringResources.GetCachedString(1276843879)))
                    Me.ItemsGrid.SetValue(row, 14, rs.Value(StringResources.GetCachedString(1276842564)))

                    Me.ItemsGrid.SetValue(row, 13, StatusCatalog.StatusLabel(CType(Val(rs.Value(StringResources.GetCachedString(1276843665))), StatusCode)))
                    ReloadRowValues(CShort(row))
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277137740) & Replace(code, "'", "''") & StringResources.GetCachedString(1276645067) & Val(Me.txt_cod_cliente.Text), customerRs, String.Empty, True, String.Empty, False) > 0 Then
                        Me.ItemsGrid.SetValue(row, 12, customerRs.Value(StringResources.GetCachedString(1276645010)))
                    Else
                        Me.ItemsGrid.SetValue(row, 12, CType(String.Empty, Object))
                    End If
                Else
                    ' On a miss, the looked-up columns and the price are cleared. Column 4 gets a
                    ' preset value, and column 13 a preset label, only for the two special codes.
                    ' The match is exact here, while SetRowReadOnlyState trims and lowercases
                    ' before comparing.
                    Me.ItemsGrid.SetValue(row, 2, CType(String.Empty, Object))
                    Me.ItemsGrid.SetValue(row, 3, CType(String.Empty, Object))
                    Me.ItemsGrid.SetValue(row, 6, CType(String.Empty, Object))
                    Me.ItemsGrid.SetValue(row, 12, CType(String.Empty, Object))
                    Me.ItemsGrid.SetValue(row, 14, CType(String.Empty, Object))
                    If code = StringResources.GetCachedString(1277117186) Then
                        Me.ItemsGrid.SetValue(row, 13, CType(StringResources.GetCachedString(1276684478), Object))
                        Me.ItemsGrid.SetValue(row, 4, CType(StringResources.GetCachedString(1276894417), Object))
                    ElseIf code = StringResources.GetCachedString(1277117206) Then
                        Me.ItemsGrid.SetValue(row, 13, CType(StringResources.GetCachedString(1276843576), Object))
                        Me.ItemsGrid.SetValue(row, 4, CType(StringResources.GetCachedString(1276894417), Object))
                    Else
                        Me.ItemsGrid.SetValue(row, 13, CType(String.Empty, Object))
                        Me.ItemsGrid.SetValue(row, 4, CType(String.Empty, Object))
                    End If
                End If
                rs = Nothing
                customerRs = Nothing

                ' Column 11 takes a stored value for this id and code when one exists, and
                ' otherwise the same default that AppendRow uses.
                defaultValue = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276879526), StringResources.GetCachedString(1276124438), StringResources.GetCachedString(1276823411) & Val(Me.IdTextBox.Text) & StringResources.GetCachedString(1276857679) & Replace(code, "'", "''") & StringResources.GetCachedString(1276645316), False))
                If defaultValue = String.Empty Then defaultValue = StringResources.GetCachedString(1276824889)
                Me.ItemsGrid.SetValue(row, 11, CType(defaultValue, Object))

                ' Reuses the column-5 branch to recompute the row's price and the totals after the
                ' lookup. Read-only flags are set last, once column 0 holds its final code.
                Call UpdateRowFromDatabase(row, 5, False)

                SetRowReadOnlyState(row)
            Case 7
                ' With discount rules on, the two special codes use the value typed in column 7 as
                ' their price and clear column 9, so the percent below is derived from that price
                ' alone.
                If _discountRulesEnabled = True AndAlso (Me.ItemsGrid.TextMatrix(row, 0) = StringResources.GetCachedString(1277117186) Or Me.ItemsGrid.TextMatrix(row, 0) = StringResources.GetCachedString(1277117206)) Then
                    Me.ItemsGrid.SetValue(row, 6, CType(Me.ItemsGrid.TextMatrix(row, 7), Object))
                    Me.ItemsGrid.SetValue(row, 9, CType(String.Empty, Object))
                End If

                ' Column 9 is set back from the edited column 7 as 100 minus the base percent. It
                ' is written only when it differs from the current value.
                basePercent = CalculaBasePercentual(ValEx(Me.ItemsGrid.TextMatrix(row, 6), TiposNumerosValEx.Normal), ValEx(Me.ItemsGrid.TextMatrix(row, 7), TiposNumerosValEx.Normal))

                basePercent = 100 - basePercent
                If basePercent <> ValEx(Me.ItemsGrid.TextMatrix(row, 9), TiposNumerosValEx.Normal) Then
                    Me.ItemsGrid.SetValue(row, 9, CType(basePercent, Object))
                End If
                Call ValidateRow(row, True, True, True)
                Call RecalculatePercent(row)
                RecalculateTotals()
            Case 6
                ' Same as the column-7 path, except that ValidateRow gets False as its first flag.
                Call ValidateRow(row, False, True, True)
                Call RecalculatePercent(row)
                RecalculateTotals()
            Case 5
                Call RecalculatePercent(row)
                RecalculateTotals()
            Case 8
                RecalculateTotals()
            Case 9
                ' Columns 9 and 10 are two ways to enter the same discount. Editing column 9
                ' clears column 10. Editing column 10 recomputes column 9 from its text and the
                ' row price, or clears it when the text is blank.
                ItemsGrid.SetValue(row, 10, CType(String.Empty, Object))
                ValidateRow(row, True, True, True)
                RecalculatePercent(row)
                RecalculateTotals()
            Case 10
                If Trim(ItemsGrid.TextMatrix(row, 10)) = String.Empty Then
                    ItemsGrid.SetValue(row, 9, CType(String.Empty, Object))
                Else
                    ItemsGrid.SetValue(row, 9, CType(CalculaPercDescEquivalente(CType(Me.ItemsGrid.TextMatrix(row, 10), String), ValEx(Me.ItemsGrid.TextMatrix(row, 6), TiposNumerosValEx.Normal)), Object))
                End If
                RecalculatePercent(row)
                RecalculateTotals()
        End Select
    End Sub

    ''' <summary>
    ''' The screen name is trimmed and lowercased before it is matched. Each branch opens or
    ''' activates a form and copies the row's grid value into it only when row and col are both
    ''' non-negative. An unmatched name does nothing.
    ''' </summary>
    Private Sub OpenSelectionDialog(ByVal row As Integer, ByVal col As Integer, ByVal screenName As String)
        Dim key As String
        key = LCase(Trim(screenName))
        If key = StringResources.GetCachedString(1276646325) Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.None, DialogResult.None) AndAlso (row >= 0 And col >= 0) Then
                My.Forms.ProductForm.PhoneBox.Text = Me.ItemsGrid.TextMatrix(row, 0)
            End If
            Exit Sub
        ElseIf key = StringResources.GetCachedString(1276646001) Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm9, False, False, True, True, StringResources.GetCachedString(1276646001), DialogMode.None, DialogResult.None) AndAlso (row >= 0 And col >= 0) Then
                My.Forms.RecordForm9.CodeBox.Text = Me.ItemsGrid.TextMatrix(row, 14)
            End If
            Exit Sub
        ElseIf key = StringResources.GetCachedString(1276673354) Then
            ' This branch always passes the customer code, and adds the item code only when a
            ' valid cell was given.
            If FormStateHelpers.ShowOrActivateForm(My.Forms.ItemEntryForm, False, False, True, True, StringResources.GetCachedString(1276646392), DialogMode.None, DialogResult.None) Then
                My.Forms.ItemEntryForm.ItemCodeBox.Text = Me.txt_cod_cliente.Text
                If row >= 0 And col >= 0 Then
                    My.Forms.ItemEntryForm.CodeBox.Text = Me.ItemsGrid.TextMatrix(row, 0)
                End If
            End If
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' A startRow of -1 reprices every row. Any other value reprices only that row.
    ''' </summary>
    Private Sub ReloadRowValues(ByVal startRow As Short)
        Dim rowIndex As Short
        Dim price As Double
        Dim priceTable As Integer, customerPrice As Double, customerCode As Integer
        Dim tableName As String, hasPriceTable As Boolean, useCustomerPrice As Boolean

        priceTable = 0
        ' A price table is used only when the selected combo item's data is non-zero. Otherwise
        ' prices come from the default table named by ResolveTypeLabel.
        If Val(NORRARA.Visual.Forms.ItemData(Me.cmb_Tabela_de_preco, -1)) <> 0 Then
            priceTable = Val(NORRARA.Visual.Forms.ItemData(Me.cmb_Tabela_de_preco, -1))
        End If
        hasPriceTable = (priceTable <> 0)

        customerCode = CInt(Val(Me.txt_cod_cliente.Text))
        tableName = ResolveTypeLabel()

        useCustomerPrice = Me.EnableCheck.Checked
        ' IsDirty stays True while column 6 is written. It drops to False only around each row's
        ' RecalculatePercent call, and ends False so the totals are computed once after the loop.
        IsDirty = True
        For rowIndex = If(startRow <> -1, startRow, 0) To If(startRow = -1, ItemsGrid.Rows - 1, startRow)
            price = 0
            ' The customer-specific price wins only when the check box is on and that price is
            ' non-zero. A negative customer price, for example -5, still fails the price <= 0 test
            ' below and falls through to the table lookup.
            If useCustomerPrice = True Then
                customerPrice = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277140681), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & Replace(ItemsGrid.TextMatrix(rowIndex, 0), "'", "''") & StringResources.GetCachedString(1276645067) & customerCode, False), TiposNumerosValEx.Normal)
                If customerPrice <> 0 Then price = customerPrice
            End If
            If price <= 0 Then
                If hasPriceTable = True Then
                    price = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277095145), StringResources.GetCachedString(1276684451), StringResources.GetCachedString(1276645115) & Replace(ItemsGrid.TextMatrix(rowIndex, 0), "'", "''") & StringResources.GetCachedString(1276870915) & priceTable, False), TiposNumerosValEx.Normal)
                Else

                    price = ValEx(AppSession.GetDatabase().TBLerCampoTabela(tableName, StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(ItemsGrid.TextMatrix(rowIndex, 0), "'", "''") & StringResources.GetCachedString(1276645316), False), TiposNumerosValEx.Normal)
                End If
            End If
            Me.ItemsGrid.SetValue(rowIndex, 6, CType(price, Object))
            IsDirty = False
            RecalculatePercent(rowIndex)
            IsDirty = True
        Next
        IsDirty = False
        RecalculateTotals()
    End Sub


    ''' <summary>
    ''' The lookup dialog is given txt_componente as its target control.
    ''' </summary>
    Private Sub OnThirdLookupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645988), Me.txt_componente, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' The component code is copied only when the target form was shown or activated.
    ''' </summary>
    Public Sub OnSecondLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm19, False, False, True, True, StringResources.GetCachedString(1276645988), DialogMode.None, DialogResult.None) Then
            My.Forms.RecordEditForm19.CodeTextBox.Text = Me.txt_componente.Text
        End If
    End Sub

    ''' <summary>
    ''' Val of txt_componente is the key, so non-numeric text looks up key 0.
    ''' </summary>
    Private Sub LoadThirdDescription(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.lblProduto1.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & Val(Me.txt_componente.Text), False)
    End Sub

    ''' <summary>
    ''' Only the two special codes can edit description (column 2) and unit (column 4). The second
    ''' one also clears column 14. Every other code, blank included, has both cells locked. The code
    ''' is trimmed and lowercased before it is compared.
    ''' </summary>
    Private Sub SetRowReadOnlyState(ByVal row As Integer)
        Select Case LCase(Trim(Me.ItemsGrid.TextMatrix(row, 0)))
            Case StringResources.GetCachedString(1277117186)
                Me.ItemsGrid.CellReadOnly(row, 2) = False
                Me.ItemsGrid.CellReadOnly(row, 4) = False
            Case StringResources.GetCachedString(1277117206)
                Me.ItemsGrid.CellReadOnly(row, 2) = False
                Me.ItemsGrid.CellReadOnly(row, 4) = False
                Me.ItemsGrid.TextMatrix(row, 14) = String.Empty
            Case Else
                Me.ItemsGrid.CellReadOnly(row, 2) = True
                Me.ItemsGrid.CellReadOnly(row, 4) = True
        End Select
    End Sub

    ''' <summary>
    ''' The col argument is not used. Read-only state is applied only once the grid reports IsReady.
    ''' </summary>
    Private Sub RefreshRowIfReady(ByVal row As Integer, ByVal col As Integer)
        If ItemsGrid.IsReady Then Call SetRowReadOnlyState(row)
    End Sub
    ''' <summary>
    ''' Acts only when the numeric value of AlertButton.Tag is 1. It opens the report form in search
    ''' mode and resets its category and filters. It then sets the customer code as the minimum
    ''' value and refreshes the layout. DoEvents runs between opening the form and setting its
    ''' fields, and again before the layout refresh.
    ''' </summary>
    Private Sub PromptRestoreSummary()
        If Val(Me.AlertButton.Tag) = 1 Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.ReportForm3, False, False, True, True, StringResources.GetCachedString(1276643613), DialogMode.Search, DialogResult.None) Then
                System.Windows.Forms.Application.DoEvents()
                My.Forms.ReportForm3.GetCategoryComboBox().SelectedIndex = 0
                My.Forms.ReportForm3.ResetFilters(True, True)
                My.Forms.ReportForm3.GetMinValueTextBox().Text = Me.txt_cod_cliente.Text
                System.Windows.Forms.Application.DoEvents()
                Call My.Forms.ReportForm3.RefreshLayout()
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Category 9 disables the reference box and clears its text. Any other category re-enables the
    ''' box and button but does not restore the cleared text.
    ''' </summary>
    Private Sub UpdateEnabledState(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Val(Me.CategoryComboBox.Text) = 9 Then
            Me.ReferenceTextBox.Enabled = False
            Me.ReferenceTextBox.Text = String.Empty
            Me.ReferenceButton.Enabled = False
        Else
            Me.ReferenceTextBox.Enabled = True
            Me.ReferenceButton.Enabled = True
        End If
    End Sub

End Class
