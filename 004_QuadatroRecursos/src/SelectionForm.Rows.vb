' Imports or releases quotation and purchase-order lines into the current order through a
' hidden-then-modal selection dialog. It also adds or merges product lines in the results grid,
' recomputes each line's net price and total, recomputes the order totals, opens lookups when a
' grid cell is edited, and locks or unlocks the expense-account cells. The IsLoading flag links
' these steps: while it is True, RecalculateRow and RecalculateTotals return at once.
' AddOrUpdateRow sets it before filling a line and clears it just before calling RecalculateRow.
' The number in GetReferenceTextBox, read with Val, is the order key in every SQL condition built
' here.
Partial Public NotInheritable Class SelectionForm
    Inherits System.Windows.Forms.Form

    '' quando true, o NUMERO DO PEDIDO ja existe
    '' quando true, deshabilita o evento change para poder fazer o colar e o deletar sem executar o change
    '' quando true, esta sendo executado uma filtragem no grid

    ''' <summary>
    ''' Cria itens do pedido a partir de cotações ou pedidos de compra
    ''' </summary>
    ''' <param name="kind"></param>
    ''' <remarks></remarks>
    Private Sub RunSelectionAction(ByVal kind As ActionKind)
        Dim row As Integer
        ' Once created, the dialog is disposed on every exit: a failed SQL load, a cancelled
        ' dialog, the normal end, or the error handler at L0.
        Dim selectionDialog As NORRARA.Visual.Telas.frmSelecionar
        Dim title As String
        Dim filter As String

        ' Any runtime error jumps to L0, which disposes the dialog, re-enables the form, restores
        ' the cursor and shows the exception.
        On Error GoTo L0

        ' An empty results grid means there is nothing to import or release, so the method returns
        ' without a message.
        If GetResultsGrid.Rows <= 0 Then Exit Sub
        ' The access check runs before anything is saved or shown; when it fails, the method stops
        ' here.
        If Not (AccessControl.CheckAccess(StringResources.GetCachedString(1276647189), StringResources.GetCachedString(1276644140), DialogMode.ussVerdadeiro, True, String.Empty, False)) Then Exit Sub

        ' Each action kind supplies a dialog title and a SQL filter fragment appended to the
        ' selection query. Any other kind gets a critical message and no further work.
        Select Case kind
            Case ActionKind.ImportQuotation
                title = StringResources.GetCachedString(1276122564)
                filter = StringResources.GetCachedString(1276153808)
            Case ActionKind.ImportPurchaseOrder
                title = StringResources.GetCachedString(1277096568)
                filter = StringResources.GetCachedString(1276153690)
            Case ActionKind.ReleasePurchaseOrder
                title = StringResources.GetCachedString(1276132103)
                filter = StringResources.GetCachedString(1276153045)
            Case ActionKind.ReleaseQuotation
                title = StringResources.GetCachedString(1276122490)
                filter = StringResources.GetCachedString(1276152842)
            Case Else
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276152949), MsgBoxStyle.Critical, String.Empty)
                Exit Sub
        End Select

        ' The order is saved first through the save button's add handler, with IsNewRecord raised
        ' only for that call. Work continues only if IsConfirmed is set afterwards.
        IsNewRecord = True
        OnAddClick(SaveButton, New System.EventArgs)
        IsNewRecord = False

        If Not (IsConfirmed) Then Exit Sub

        '' inicializacao da tela de selecao
        selectionDialog = New NORRARA.Visual.Telas.frmSelecionar
        ' The dialog stays hidden while its SQL is loaded and configured, and is shown modally
        ' only at ShowDialog.
        selectionDialog.Hide()

        ' The session database is taken into a local, passed to PassarSQL and stored back
        ' afterwards. The query condition joins fixed pieces, the order number and the kind's
        ' filter. Val turns the reference text into a number, so "105" gives 105 and empty or
        ' non-numeric text gives 0.
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sqlLoaded As Boolean = selectionDialog.PassarSQL(database, StringResources.GetCachedString(1276153220) & AppSession.GetDatabase().MontaCriteriosSql(StringResources.GetCachedString(1276153172) & Val(GetReferenceTextBox.Text) & StringResources.GetCachedString(1276644595) & filter, True) & StringResources.GetCachedString(1276152450), False)
        AppSession.SetDatabase(database)

        ' When PassarSQL reports failure, the user is warned with the action title and the dialog
        ' is released before leaving.
        If Not (sqlLoaded) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276122044) & title & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
            selectionDialog.Dispose()
            selectionDialog = Nothing
            Exit Sub
        End If

        ' Every row is marked before the dialog opens, so the user only unticks the lines that
        ' should not be processed.
        selectionDialog.ConfiguraForm(title & StringResources.GetCachedString(1276152523), StringResources.GetCachedString(1276122050), False, True)
        selectionDialog.cmdMarcarTodos_Click(Nothing, Nothing)

        selectionDialog.ShowDialog()

        ' Ok is False when the user leaves the dialog without confirming; nothing is written in
        ' that case.
        If selectionDialog.Ok = False Then
            selectionDialog.Dispose()
            selectionDialog = Nothing
            Exit Sub
        End If

        ' The form is disabled and the wait cursor shown while records are written. Both are
        ' restored after the loop or in L0.
        Me.Enabled = False
        NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)

        ' Purchase-order kinds update one column and quotation kinds another. Import kinds write 1
        ' and release kinds write 0. For example, ReleaseQuotation writes 0 into the quotation
        ' column.
        Dim columnName As String =
            If(kind = ActionKind.ImportPurchaseOrder Or kind = ActionKind.ReleasePurchaseOrder, StringResources.GetCachedString(1277158681), StringResources.GetCachedString(1276122800))
        Dim flagValue As Short = If(kind = ActionKind.ImportPurchaseOrder Or kind = ActionKind.ImportQuotation, 1, 0)

        ' Only marked rows are written. Each update is keyed by the row's column 2 text, the Val
        ' of its column 1 and the order number.
        For row = 0 To selectionDialog.TotalLinhas - 1
            If selectionDialog.LinhaMarcada(row) Then
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1277014104), New String() {columnName}, New Short() {flagValue}, StringResources.GetCachedString(1276645115) & selectionDialog.DadosSelecao(row, 2) & StringResources.GetCachedString(1277074578) & Val(selectionDialog.DadosSelecao(row, 1)) & StringResources.GetCachedString(1276824829) & Val(GetReferenceTextBox.Text), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
            End If
        Next

        ' The order and notice numbers go through CInt(Val(...)), so text whose value falls
        ' outside the Integer range raises an overflow, which is handled at L0.
        AccountingRules.ProcessDatedItems(CInt(Val(GetReferenceTextBox.Text)), True, CInt(Val(GetNoticeTextBox.Text)))
        AccountingRules.RebuildEntryLog(CInt(Val(GetReferenceTextBox.Text)), String.Empty, 0)

        '' atualiza o plano de contas
        If (AppSession.Session.FeatureFlags.UsesChartOfAccounts() = True) Then
            ' This extra update runs only when the chart of accounts is in use.
            AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276152367),
                                    StringResources.GetCachedString(1276823411) & Val(GetReferenceTextBox.Text) & StringResources.GetCachedString(1276152321),
                                    True, String.Empty)
        End If

        ' Cleanup on the success path mirrors L0. DoEvents lets the re-enabled form and the normal
        ' cursor take effect before the data is reloaded.
        selectionDialog.Dispose()
        selectionDialog = Nothing
        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        System.Windows.Forms.Application.DoEvents()

        ' The order total written next is read from GetCodeTextBox2 after this reload, converted
        ' with ValEx to a Double.
        LoadCustomerData()

        '' atualizando o total do pedido, para nao dar diferenca
        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276936124),
                               New String() {StringResources.GetCachedString(1276893796)},
                               New Double() {NORRARA.Numeros.ValEx(GetCodeTextBox2.Text)},
                               StringResources.GetCachedString(1276823411) & Val(GetReferenceTextBox.Text), False, True, StringResources.GetCachedString(1276648086),
                               StringResources.GetCachedString(1276648177),
                               True, False, False, String.Empty, String.Empty)

        ' Exit Sub keeps the success path from falling into the error handler below.
        Exit Sub

' The error path needs the IsNot Nothing check because the error may occur before the dialog is
' created.
L0:
        '' fecha a tela de selecao
        If selectionDialog IsNot Nothing Then selectionDialog.Dispose()
        selectionDialog = Nothing

        Me.Enabled = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

        ' The message is shown only after the form is usable again.
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
    End Sub

    ''' <summary>
    ''' Inclui item no pedido
    ''' </summary>
    ''' <param name="productCode">Codigo do produto</param>
    ''' <param name="referenceCode">Codigo de referencia do produto</param>
    ''' <param name="description">Descricao do Produto</param>
    ''' <param name="unitPrice">valor unitario do produto</param>
    ''' <param name="quantity">quantidade vendida</param>
    ''' <param name="markupPercent">percentual de acrescimo</param>
    ''' <param name="warehouseCode">codigo do almoxarifado</param>
    ''' <param name="notes">observacoes (normalmente "fornecedor xxxxxxxxxx")</param>
    ''' <param name="otherExpenses">outras despesas</param>
    ''' <param name="replaceQuantity">true = ao invés de somar na quantidade digitada, apenas substitui</param>
    ''' <param name="taxCode">codigo do imposto (normalmente ipi)</param>
    ''' <param name="taxValue">valor do imposto (normalmente ipi)</param>
    ''' <remarks></remarks>
    Public Function AddOrUpdateRow(ByVal productCode As String,
                        ByVal referenceCode As String,
                        ByVal description As String,
                        ByVal unitPrice As Double,
                        ByVal quantity As Double,
                        ByVal markupPercent As Double,
                        ByVal warehouseCode As Integer,
                        ByVal lineType As Short,
                        ByVal notes As String,
                        ByVal priceReference As String,
                        ByVal otherExpenses As Double,
                        ByVal replaceQuantity As Boolean,
                        ByVal mergeExisting As Boolean,
                        ByVal packaging As String, ByVal taxCode As String, ByVal taxValue As Double, ByVal expenseAccount As Integer) As Integer
        Dim i As Integer
        Dim rowIndex As Integer

        ' IsLoading suppresses RecalculateRow, and the RecalculateTotals guard, while cells are
        ' filled, including the ApplyRowRules calls below. It is cleared before RecalculateRow
        ' runs near the end, so the line total is computed once with all values in place.
        IsLoading = True

        '' determina o numero total de linhas
        rowIndex = -1
        ' With mergeExisting, the first row with the same product code (column 0), warehouse
        ' (column 19) and line type (column 21) is reused. Otherwise a new row is always added.
        If (mergeExisting = True) Then
            For i = 0 To GetResultsGrid.Rows - 1
                If GetResultsGrid.TextMatrix(i, 0) = productCode And
                    Val(GetResultsGrid.TextMatrix(i, 19)) = warehouseCode And
                    Val(GetResultsGrid.TextMatrix(i, 21)) = lineType Then
                    rowIndex = i : Exit For
                End If
            Next
        End If

        ' A new row takes the quantity as given. A merged row either replaces its quantity or adds
        ' to it: for an existing 2 and an incoming 3, the result is 3 with replaceQuantity and 5
        ' without. The incoming value passes through FormatUnitCell and ValEx, so that cell's
        ' rounding applies before the sum.
        If rowIndex = -1 Then
            rowIndex = GetResultsGrid.AddRow()
            GetResultsGrid.SetValue(rowIndex, 5,
                                    NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(CStr(quantity), String.Empty, False)))

        Else
            If replaceQuantity = True Then
                GetResultsGrid.SetValue(rowIndex, 5,
                                        NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(CStr(quantity), String.Empty, False)))
            Else
                GetResultsGrid.SetValue(rowIndex, 5,
                                        NORRARA.Numeros.ValEx(GetResultsGrid.TextMatrix(rowIndex, 5)) +
                                        NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(CStr(quantity), String.Empty, False)))
            End If
        End If

        ' Code, reference and description are always overwritten, even on a merged row.
        GetResultsGrid.SetValue(rowIndex, 0, productCode)
        GetResultsGrid.SetValue(rowIndex, 2, referenceCode)
        GetResultsGrid.SetValue(rowIndex, 4, description)

        ' A zero or negative unit price leaves column 6 untouched, keeping a merged row's price or
        ' leaving a new row's price blank.
        If unitPrice > 0 Then
            GetResultsGrid.SetValue(rowIndex, 6, ReportHelper.FormatQuantityCell(CStr(unitPrice), String.Empty, True))
        End If

        ' Only one of the two is written: a non-blank price reference goes to column 10, otherwise
        ' the markup percent goes to column 9 with four decimals. The same choice is written again
        ' after RecalculateRow.
        If Trim(priceReference) <> String.Empty Then
            GetResultsGrid.SetValue(rowIndex, 10, Trim(priceReference))
        Else
            GetResultsGrid.SetValue(rowIndex, 9, ReportHelper.FormatFourDecimals(CStr(markupPercent), String.Empty))
        End If

        GetResultsGrid.SetValue(rowIndex, 19, warehouseCode)
        GetResultsGrid.SetValue(rowIndex, 21, lineType)
        ' Column 12 always receives the same fixed resource text.
        GetResultsGrid.SetValue(rowIndex, 12, StringResources.GetCachedString(1276824889))

        ' Notes are appended only when the current text does not already contain them, compared
        ' case-insensitively, and the result is cut to 40 characters. Empty notes are never
        ' appended, because InStr finds an empty string at position 1.
        If GetResultsGrid.TextMatrix(rowIndex, 3) <> String.Empty Then
            If InStr(1, GetResultsGrid.TextMatrix(rowIndex, 3), notes, CompareMethod.Text) = 0 Then
                GetResultsGrid.SetValue(rowIndex, 3, Strings.Left(GetResultsGrid.TextMatrix(rowIndex, 3) & StringResources.GetCachedString(1276647805) & notes, 40))
            End If
        Else
            GetResultsGrid.SetValue(rowIndex, 3, Strings.Left(notes, 40))
        End If

        ' Other expenses are written only when positive; otherwise column 11 keeps whatever it
        ' had.
        If otherExpenses > 0 Then
            GetResultsGrid.SetValue(rowIndex, 11, ReportHelper.FormatTwoDecimalsMasked(CStr(otherExpenses), String.Empty))
        End If

        ' Blank or whitespace-only packaging leaves column 22 unchanged.
        packaging = Trim(packaging)
        If Not (packaging.Equals(String.Empty)) Then GetResultsGrid.SetValue(rowIndex, 22, packaging)

        ' When ComputeLotCost returns True, the tax code and tax value are placed in columns 29
        ' and 33. Each write is followed by ApplyRowRules for that column, so dependent cells are
        ' filled as they would be on a manual edit.
        If AccountingRules.ComputeLotCost(productCode, quantity, description, taxCode, taxValue, 0, False) Then
            GetResultsGrid.SetValue(rowIndex, 29, taxCode)

            '' preenche o conteudo da linha para aparecer o valor tambem. a celula em si nao passa por este evento...
            ApplyRowRules(rowIndex, 29, False)

            GetResultsGrid.SetValue(rowIndex, 33, taxValue)
            ApplyRowRules(rowIndex, 33, False)

        End If
        IsLoading = False

        ' The expense account is stored only when it is positive and the chart of accounts is in
        ' use.
        If expenseAccount > 0 Then
            If AppSession.Session.FeatureFlags.UsesChartOfAccounts() = True Then
                GetResultsGrid.SetValue(rowIndex, 25, expenseAccount)
            End If
        End If

        ' RecalculateRow takes a Short, so the row index must fit within 32767 for the conversion
        ' to succeed.
        RecalculateRow(CShort(rowIndex))

        If Trim(priceReference) <> String.Empty Then
            GetResultsGrid.SetValue(rowIndex, 10, Trim(priceReference))
        Else
            GetResultsGrid.SetValue(rowIndex, 9, ReportHelper.FormatFourDecimals(CStr(markupPercent), String.Empty))
        End If

        ' Returns the index of the row written, whether new or merged, so callers can address that
        ' line afterwards.
        Return rowIndex
    End Function

    ''' <summary>
    ''' Chamado quando alguma funcao podera incluir linhas em branco no grid
    ''' </summary>
    Private Sub ClearRowFlags(ByVal row As Integer)
    End Sub

    ''' <summary>
    ''' The shared address form is hidden, loaded from _address and shown modally over this form.
    ''' Only a confirmed dialog copies its fields back, but the active client is cleared in either
    ''' case.
    ''' </summary>
    Public Sub EditAddressLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        AppHost.AppSession.AddressForm.Hide()
        AppHost.AppSession.AddressForm.LoadAddress(_address.Rua,
                             _address.Numero,
                             _address.Complemento,
                             _address.Bairro,
                             _address.Cidade,
                             _address.CEP,
                             _address.UF,
                             _address.Pais,
                             _address.Obs,
                             _address.CodigoIBGE,
                             StringResources.GetCachedString(1276939663))
        AppHost.AppSession.AddressForm.ShowDialog(Me)

        If (AppHost.AppSession.AddressForm.Confirmed) Then
            _address.Rua = AppHost.AppSession.AddressForm.Street
            _address.Numero = AppHost.AppSession.AddressForm.Number
            _address.Complemento = AppHost.AppSession.AddressForm.Complement
            _address.Bairro = AppHost.AppSession.AddressForm.District
            _address.Cidade = AppHost.AppSession.AddressForm.City
            _address.CEP = AppHost.AppSession.AddressForm.PostalCode
            _address.UF = AppHost.AppSession.AddressForm.State
            _address.Pais = AppHost.AppSession.AddressForm.Country
            _address.Obs = AppHost.AppSession.AddressForm.Notes
            ' The formatted address text shown in GetEmailTextBox is rebuilt from the updated
            ' _address structure.
            Me.GetEmailTextBox.Text =
                NORRARA.Enderecos.MontaEnderecoTelas(_address, String.Empty, String.Empty, False)
            _address.CodigoIBGE = AppHost.AppSession.AddressForm.IbgeCode
        End If

        AppHost.AppSession.SetActiveClient(Nothing)
    End Sub

    ''' <summary>
    ''' Atualiza os totais do pedido
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RecalculateTotals()

        Dim otherExpenses As Double
        Dim totalAmount As Double
        Dim row As Integer

        ' Totals are not recomputed while AddOrUpdateRow is filling a line.
        If IsLoading = True Then Exit Sub

        With MainGrid
            Dim database As NORRARA.Dados.BaseDadosX

            database = AppSession.GetDatabase()
            ' MainGrid is reloaded from the database for the current order number before summing,
            ' using the same take-and-store-back pattern for the session database.
            .AddSql(database, StringResources.GetCachedString(1276152344) & Val(GetReferenceTextBox.Text) & StringResources.GetCachedString(1276152675), True, True, False)
            AppSession.SetDatabase(database)
        End With

        ' The order total is the plain sum of MainGrid column 3 over every loaded row; an empty
        ' result gives 0.
        totalAmount = 0
        For row = 0 To Me.MainGrid.Rows - 1
            totalAmount = totalAmount + NORRARA.Numeros.ValEx(MainGrid.TextMatrix(row, 3))
        Next

        ' Only rows with a positive column 13 contribute. Each contribution is the percentage from
        ' column 9 applied to column 13 times column 6, rounded to two decimals per row before it
        ' is added.
        otherExpenses = 0
        For row = 0 To GetResultsGrid.Rows - 1
            If NORRARA.Numeros.ValEx(GetResultsGrid.TextMatrix(row, 13)) > 0 Then
                otherExpenses =
                    otherExpenses +
                    ReportHelper.FormatTwoDecimals(
                        NORRARA.Numeros.CalculaPercentual(
                            NORRARA.Numeros.ValEx(GetResultsGrid.TextMatrix(row, 13)) *
                            NORRARA.Numeros.ValEx(GetResultsGrid.TextMatrix(row, 6)),
                            NORRARA.Numeros.ValEx(GetResultsGrid.TextMatrix(row, 9)), True, False), String.Empty)
            End If
        Next
        ' Both totals are shown with two decimals.
        Me.ThirdTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(totalAmount), String.Empty)
        Me.SecondTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(otherExpenses), String.Empty)
    End Sub

    ''' <summary>
    ''' Calcula os dados que estao exibidos no grid
    ''' </summary>
    ''' <param name="row"></param>
    ''' <remarks></remarks>
    Private Sub RecalculateRow(Optional ByVal row As Short = -2)
        '' calcula o total e exibe na tela
        If IsLoading = True Then Exit Sub

        Dim netPrice As Double

        ' The default of -2, or any negative value, means the grid's current row. If the grid has
        ' no current row either, nothing is computed.
        If row < 0 Then row = GetResultsGrid.Row

        If row >= 0 Then
            ' The net price applies the column 9 percentage to the column 6 unit price. It is
            ' formatted and parsed back, so the displayed rounding is what gets multiplied.
            netPrice = NORRARA.Numeros.ValEx(
                ReportHelper.FormatQuantityCell(
                    NORRARA.Numeros.CalculaPercentual(
                        NORRARA.Numeros.ValEx(GetResultsGrid.TextMatrix(row, 6)),
                        NORRARA.Numeros.ValEx(GetResultsGrid.TextMatrix(row, 9)), True, False), String.Empty, True))
            ' The line total is quantity (column 5) times net price, with two decimals: a net
            ' price of 12.5 and a quantity of 4 give 50. The net price itself is shown in column
            ' 7.
            GetResultsGrid.SetValue(row, 8, ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValEx(GetResultsGrid.TextMatrix(row, 5)) * netPrice, String.Empty))
            GetResultsGrid.SetValue(row, 7, ReportHelper.FormatQuantityCell(netPrice, String.Empty, True))
        End If
    End Sub

    ''' <summary>
    ''' Somente para chamar a outra subrotina
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RefreshItemsOnClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' RefreshTotalsOnClick and RefreshGridOnClick make the same single call, so all three
        ' events give the same refresh.
        RefreshTotals()
    End Sub

    ''' <summary>
    ''' chama update pre formatado
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RefreshTotalsOnClick(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshTotals()
    End Sub

    ''' <summary>
    ''' chama update pre formatado
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RefreshGridOnClick(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshTotals()
    End Sub

    ''' <summary>
    ''' Setting cancel to True tells the grid to abandon the edit when a lookup dialog is dismissed.
    ''' Most lookups write their result into the column just before the edited one (1→0, 18→17,
    ''' 20→19, 26→25, 30→29). A negative row does nothing.
    ''' </summary>
    Private Sub EditCell(ByVal row As Integer, ByVal column As Integer, ByRef cancel As Boolean)
        If row >= 0 Then


            Select Case column
                Case 1
                    '' senha
                    Dim codeItem As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), codeItem, String.Empty, String.Empty,
                                          AddressSearchForm.FieldSlot.None, String.Empty) Then
                        GetResultsGrid.TextMatrix(row, 0) = codeItem.Text
                    Else
                        cancel = True
                    End If
                    codeItem = Nothing

                Case 18
                    '' vendedor
                    Dim sellerItem As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646001), sellerItem, String.Empty, String.Empty,
                                          AddressSearchForm.FieldSlot.None, String.Empty) Then
                        GetResultsGrid.TextMatrix(row, 17) = sellerItem.Text
                    Else
                        cancel = True
                    End If
                    sellerItem = Nothing

                Case 20
                    '' almoxarifado
                    Dim warehouseItem As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647384), warehouseItem, String.Empty, String.Empty,
                                          AddressSearchForm.FieldSlot.None, String.Empty) Then
                        GetResultsGrid.TextMatrix(row, 19) = warehouseItem.Text
                        ' Choosing a warehouse also reloads the row's price for that warehouse.
                        LookupRowPrice(row, CInt(Val(warehouseItem.Text)), String.Empty)
                    Else
                        cancel = True
                    End If
                    warehouseItem = Nothing

                Case 26
                    '' conta despesa
                    Dim accountItem As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    ' The lookup depends on the account type in column 24: type 2 uses the group
                    ' lookup and types 1 or 3 another lookup, both filtered by the complement
                    ' number. Any other type opens no dialog and leaves cancel False.
                    Select Case Val(GetResultsGrid.TextMatrix(row, 24))
                        Case 2
                            '' grupo
                            If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276902611), accountItem, StringResources.GetCachedString(1276152641) & Val(GetComplementTextBox.Text), String.Empty,
                                                  AddressSearchForm.FieldSlot.None, String.Empty) Then
                                GetResultsGrid.TextMatrix(row, 25) = accountItem.Text
                            Else
                                cancel = True
                            End If
                        Case 1, 3
                            If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276902538), accountItem, StringResources.GetCachedString(1277079860) & Val(GetComplementTextBox.Text), StringResources.GetCachedString(1277079824) & Val(GetComplementTextBox.Text),
                                                  AddressSearchForm.FieldSlot.None, String.Empty) Then
                                GetResultsGrid.TextMatrix(row, 25) = accountItem.Text
                            Else
                                cancel = True
                            End If
                    End Select
                    accountItem = Nothing

                Case 23
                    '' embalagem
                    If FormStateHelpers.ShowTextEditorDialog(StringResources.GetCachedString(1276672639),
                                   GetResultsGrid.TextMatrix(row, 22), OutputTarget.InputOptions.None) Then
                    Else
                        cancel = True
                    End If

                Case 30
                    '' senha
                    Dim taxItem As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276902428), taxItem, String.Empty, String.Empty,
                                          AddressSearchForm.FieldSlot.None, String.Empty) Then
                        GetResultsGrid.TextMatrix(row, 29) = taxItem.Text
                    Else
                        cancel = True
                    End If
                    taxItem = Nothing


            End Select
        End If
    End Sub

    ''' <summary>
    ''' Applies only when the chart of accounts is in use. Account types 1, 2 and 3, the same ones
    ''' EditCell handles, unlock columns 25 and 27. Any other type, including an empty cell that Val
    ''' reads as 0, locks them and clears columns 25, 27 and 28.
    ''' </summary>
    Private Sub ApplyRowEditState(ByVal row As Integer)
        Dim accountType As Double

        If AppSession.Session.FeatureFlags.UsesChartOfAccounts() Then

            accountType = Val(GetResultsGrid.TextMatrix(row, 24))
            If accountType = 1 OrElse accountType = 2 OrElse accountType = 3 Then
                GetResultsGrid.CellReadOnly(row, 25) = False
                GetResultsGrid.CellReadOnly(row, 27) = False
                GetResultsGrid.CellBackColor(row, 25) = SystemColors.Window
                GetResultsGrid.CellBackColor(row, 27) = SystemColors.Window
                ' Column 28 only has its colour changed here; its read-only state is never set in
                ' this method.
                GetResultsGrid.CellBackColor(row, 28) = SystemColors.Window

            Else
                GetResultsGrid.CellReadOnly(row, 25) = True
                GetResultsGrid.CellReadOnly(row, 27) = True

                ' Clearing the values keeps account data from lingering on a row whose type no
                ' longer allows it.
                GetResultsGrid.TextMatrix(row, 25) = String.Empty
                GetResultsGrid.TextMatrix(row, 27) = String.Empty
                GetResultsGrid.TextMatrix(row, 28) = String.Empty

                GetResultsGrid.CellBackColor(row, 25) = SystemColors.Control
                GetResultsGrid.CellBackColor(row, 27) = SystemColors.Control
                GetResultsGrid.CellBackColor(row, 28) = SystemColors.Control
            End If

        End If

    End Sub


End Class
