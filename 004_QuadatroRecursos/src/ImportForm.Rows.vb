' Manages the item grid of the form: it adds rows, fills product details and discount percentages
' as cells change, and offers lookups, editors and a run menu over the loaded record. Cell edits
' go through LoadRowDetails. It fetches product data, calls RecalculateRows for the unit value and
' RecalculatePercentage for the discount rate, and ends in ComputeTotals. The shared _isDirty flag
' suspends these recalculations while cells are filled in bulk, so every path that sets it must
' clear it again. ShowContextMenu sends menu choices to ApplySelection, RunImport or a maintenance
' form. ApplySelection first saves with _blockInsert set and goes on only if _isConfirmed is then
' true.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Numeros
Imports NORRARA.Objetos
Imports NORRARA.Visual

Partial Public NotInheritable Class ImportForm
    Inherits Form

#Region "Variaveis"
#End Region

    ''' <summary>
    ''' Appends one grid row from values already loaded elsewhere. The percentage written to column
    ''' 7 is provisional, because the closing RecalculatePercentage call replaces it with a rate
    ''' derived from columns 5, 6 and 8.
    ''' </summary>
    Public Sub AddRecord(ByRef NumeroPreVenda As String,
                         ByRef CodigoProduto As String,
                         ByRef CFOP As String,
                         ByRef VlrUnitario As Double,
                         ByRef Quantidade As Double,
                         ByRef PercDesconto As Double,
                         ByRef ValorDesconto As Double,
                         ByVal DetalhesProduto As String)

        ' Keeping _isDirty True while the cells are written makes RecalculatePercentage and
        ' RecalculateRows return at once, so no recalculation runs on a half-filled row.
        Me._isDirty = True

        ' Each row index written below comes from this one AddRow call, so the new row is the only
        ' one touched.
        Dim IndiceAtual As Integer = Me.ItemGrid.AddRow()

        Me.ItemGrid.SetValue(IndiceAtual, 0, NumeroPreVenda)
        Me.ItemGrid.SetValue(IndiceAtual, 2, CodigoProduto)
        Me.ItemGrid.SetValue(IndiceAtual, 4, CFOP)
        ' The unit value goes to column 6 and the quantity to column 5. RecalculatePercentage
        ' multiplies exactly these two columns.
        Me.ItemGrid.SetValue(IndiceAtual, 6, ReportHelper.FormatQuantityCell(CStr(VlrUnitario), String.Empty, False))
        Me.ItemGrid.SetValue(IndiceAtual, 5, ReportHelper.FormatUnitCell(CStr(Quantidade), String.Empty, False))
        Me.ItemGrid.SetValue(IndiceAtual, 7, ReportHelper.FormatTwoDecimals(CStr(PercDesconto), String.Empty))
        Me.ItemGrid.SetValue(IndiceAtual, 8, ReportHelper.FormatTwoDecimals(CStr(ValorDesconto), String.Empty))
        Me.ItemGrid.SetValue(IndiceAtual, 9, StringResources.GetCachedString(1276824889))

        ' Column 3 is written only when the details are not blank, so whitespace-only text leaves
        ' whatever the new row already holds.
        If Trim(DetalhesProduto) <> String.Empty Then
            Me.ItemGrid.SetValue(IndiceAtual, 3, DetalhesProduto)
        End If

        ' The flag must be cleared before the next call, or RecalculatePercentage would skip the
        ' row.
        Me._isDirty = False

        ' For example, quantity 2 and unit value 50 give a base of 100, which is passed to
        ' CalculaPercentual with the discount value from column 8.
        Me.RecalculatePercentage(IndiceAtual)

    End Sub

    ''' <summary>
    ''' Flags the items picked by the user with 1 or 0, according to EhVendaAVista, for the record
    ''' whose number is in FilterBox. It then reapplies the status rules, reloads the record and
    ''' writes the SearchText value back.
    ''' </summary>
    Private Sub ApplySelection(ByVal EhVendaAVista As Boolean)

        ' Any runtime error jumps to Erro, which re-enables the form, restores the cursor and
        ' clears _blockInsert before showing the error.
        On Error GoTo Erro

        ' Nothing happens on an empty grid or when the access check fails.
        If Me.ItemGrid.Rows <= 0 OrElse Not AccessControl.CheckAccess(StringResources.GetCachedString(1276646547), StringResources.GetCachedString(1276644140), DialogMode.InUse, True, String.Empty, False) Then Exit Sub

        Dim frm As Telas.frmSelecionar
        Dim TextoLabel As String
        Dim TextoBotao As String

        If EhVendaAVista Then
            TextoLabel = StringResources.GetCachedString(1276122564)
            TextoBotao = StringResources.GetCachedString(1276122587)
        Else
            TextoLabel = StringResources.GetCachedString(1276122490)
            TextoBotao = StringResources.GetCachedString(1276122452)
        End If

        ' _blockInsert is raised only for the duration of the Save call. Save's outcome is then
        ' read from _isConfirmed, and an unconfirmed save ends the method.
        Me._blockInsert = True

        Me.Save(SaveButton, New EventArgs())

        Me._blockInsert = False

        If Not Me._isConfirmed Then Exit Sub

        frm = New Telas.frmSelecionar()

        frm.Hide()

        ' The session database object is captured before PassarSQL and set back afterwards. This
        ' keeps the session pointing at the same object after the selection query runs.
        Dim BaseAtual As BaseDadosX = AppSession.GetDatabase()
        ' Val turns FilterBox text into a number, so "12abc" gives 12 and blank or non-numeric
        ' text gives 0 in the criteria.
        Dim SqlOk As Boolean = frm.PassarSQL(BaseAtual, StringResources.GetCachedString(1276121737) & AppSession.GetDatabase().MontaCriteriosSql(TextoBotao & StringResources.GetCachedString(1276121682) & CStr(Val(FilterBox.Text)), True) & StringResources.GetCachedString(1276120540), False)
        AppSession.SetDatabase(BaseAtual)

        ' If the query cannot be loaded, a warning naming the chosen label is shown, and the
        ' selection form is disposed before leaving.
        If Not SqlOk Then
            Geral.MsgBox(StringResources.GetCachedString(1276122044) & TextoLabel & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
            frm.Dispose()
            frm = Nothing
            Exit Sub
        End If

        frm.ConfiguraForm(TextoLabel & StringResources.GetCachedString(1276122080), StringResources.GetCachedString(1276122050), False, True)

        ' Every line is pre-marked, so the user only unmarks the ones to leave out.
        frm.cmdMarcarTodos_Click(Nothing, Nothing)
        frm.ShowDialog()

        If Not frm.Ok Then
            frm.Dispose()
            frm = Nothing
            Exit Sub
        End If

        ' The form is disabled and the wait cursor shown while one write per marked line runs.
        ' Both are undone below and again in Erro.
        Enabled = False

        Forms.Cursor(Cursors.WaitCursor, Nothing)

        ' Only marked lines are written. Each write uses column 1 of the selection data together
        ' with the FilterBox number as its criteria.
        For i As Integer = 0 To frm.TotalLinhas - 1
            If frm.LinhaMarcada(i) Then
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276120001), New String() {StringResources.GetCachedString(1276122800)}, New Integer() {If(EhVendaAVista, 1, 0)}, StringResources.GetCachedString(1276645115) & frm.DadosSelecao(i, 1) & StringResources.GetCachedString(1276870915) & CStr(Val(FilterBox.Text)), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
            End If
        Next

        ' Status changes are applied once, after all flag writes, so they see the final set of
        ' flags.
        AccountingRules.ApplyItemStatusChanges(CInt(Val(FilterBox.Text)), 0)

        frm.Dispose()
        frm = Nothing

        Enabled = True

        Forms.Cursor(Nothing, Nothing)

        Application.DoEvents()

        ' The record is reloaded before the SearchText value is written, so the grid shows the
        ' updated item flags.
        Me.LoadRecord()

        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276924898), New String() {StringResources.GetCachedString(1276893796)}, New Double() {ValEx(SearchText.Text, Nothing)}, StringResources.GetCachedString(1276823411) & CStr(Val(FilterBox.Text)), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)

        Exit Sub

Erro:
        Me._blockInsert = False
        frm = Nothing
        Enabled = True
        Forms.Cursor(Nothing, Nothing)

        ExibeErros(Err.GetException(), String.Empty)

    End Sub

    ''' <summary>
    ''' Opens or activates RecordEditorForm2 and, only when that succeeds, copies the NameText code
    ''' into its code box.
    ''' </summary>
    Public Sub OnLinkLabelClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles HelpLink.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm2, False, False, True, True, StringResources.GetCachedString(1276646528), DialogMode.Normal, DialogResult.None) Then
            My.Forms.RecordEditorForm2.CodeTextBox.Text = NameText.Text
        End If

    End Sub

    ''' <summary>
    ''' Fills CodeText with a table field for the numeric value of NameText. Text that is not
    ''' numeric is looked up as 0.
    ''' </summary>
    Private Sub RefreshCodeLabel(ByVal sender As Object, ByVal e As EventArgs) Handles NameText.TextChanged
        CodeText.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & CStr(Val(NameText.Text)), False)
    End Sub

    ''' <summary>
    ''' Runs on the SearchBox timer event. The button is copied to a local, passed to
    ''' SetAlertButtonIcon with the numeric SearchBox value, and assigned back to AlertButton.
    ''' </summary>
    Private Sub ConfigureAlertButton() Handles SearchBox.TextChangedTimer

        Dim btnG As ButtonAlerta

        btnG = AlertButton
        FormStateHelpers.SetAlertButtonIcon(btnG, CInt(Val(SearchBox.Text)))
        AlertButton = btnG

    End Sub

    ''' <summary>
    ''' Works the same way as RefreshCodeLabel, but reads a different table and field for LookupText
    ''' and writes NotesText.
    ''' </summary>
    Private Sub RefreshSecondLabel(ByVal sender As Object, ByVal e As EventArgs) Handles LookupText.TextChanged
        NotesText.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & CStr(Val(LookupText.Text)), False)
    End Sub

    ''' <summary>
    ''' Opens a lookup dialog bound to LookupText. Any change to that box then triggers
    ''' RefreshSecondLabel through its TextChanged handler.
    ''' </summary>
    Private Sub EditFirstField(ByVal sender As Object, ByVal e As EventArgs) Handles LookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645901), LookupText, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Opens a lookup dialog bound to NameText. Any change then triggers RefreshCodeLabel.
    ''' </summary>
    Private Sub EditSecondField(ByVal sender As Object, ByVal e As EventArgs) Handles QuickSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646528), NameText, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

#Region "Detalhes"

    ''' <summary>
    ''' Derives the discount percentage in column 7 from the discount value in column 8, measured
    ''' against quantity (column 5) times unit value (column 6). It does nothing while _isDirty is
    ''' set or when row is negative.
    ''' </summary>
    Private Sub RecalculatePercentage(ByVal row As Integer)

        If Not Me._isDirty AndAlso row >= 0 Then
            Dim Valor As Double = ValEx(Me.ItemGrid.TextMatrix(row, 5), Nothing) * ValEx(Me.ItemGrid.TextMatrix(row, 6), Nothing)

            Me.ItemGrid.SetValue(row, 7, ReportHelper.FormatTwoDecimals(CStr(CalculaPercentual(Valor, ValEx(Me.ItemGrid.TextMatrix(row, 8), Nothing), True, False)), String.Empty))
        End If

    End Sub

    ''' <summary>
    ''' Like OnReloadClick and OnClearClick, this handler only recomputes the totals.
    ''' </summary>
    Private Sub OnRefreshClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.ComputeTotals()
    End Sub

    Private Sub OnReloadClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.ComputeTotals()
    End Sub

    ''' <summary>
    ''' Runs on every grid change. A row of -1 with a column of -1 recomputes the totals only.
    ''' Otherwise column 0 reloads the product data, columns 5, 6 and 8 recompute the percentage and
    ''' totals, and column 7 recomputes totals only, so a percentage typed by hand is kept.
    ''' </summary>
    Private Sub LoadRowDetails(ByVal row As Integer, ByVal col As Integer, ByVal CalcularValorItemDevolucao As Boolean) Handles ItemGrid.Change

        Dim rst, rst1 As Recordset

        rst = Nothing
        rst1 = Nothing

        If row = -1 And col = -1 Then
            Me.ComputeTotals()
        End If

        If row >= 0 Then
            ' Single quotes in the code are doubled for the SQL text literals below, so O'Neil
            ' becomes O''Neil.
            Dim CodigoProduto As String = Replace(Me.ItemGrid.TextMatrix(row, 0), "'", "''")
            Dim Numero As String

            Select Case col
                Case 0
                    ' When the product lookup returns rows, columns 2, 3, 4 and 12 are filled from
                    ' it. Column 11 gets the status label for the numeric status code.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276121918) & CodigoProduto & StringResources.GetCachedString(1276645316), rst, String.Empty, True, String.Empty, False) > 0 Then
                        Me.ItemGrid.SetValue(row, 2, rst.Value(StringResources.GetCachedString(1276650351)))
                        Me.ItemGrid.SetValue(row, 3, rst.Value(StringResources.GetCachedString(1276648922)))
                        Me.ItemGrid.SetValue(row, 4, rst.Value(StringResources.GetCachedString(1276843879)))
                        Me.ItemGrid.SetValue(row, 12, rst.Value(StringResources.GetCachedString(1276842564)))
                        Me.ItemGrid.SetValue(row, 11, StatusCatalog.StatusLabel(CType(Val(rst.Value(StringResources.GetCachedString(1276843665))), StatusCode)))

                        ' The row index is narrowed to Short here, so it must be within Short
                        ' range. This call also fills the unit value in column 6 and recomputes
                        ' the percentage and totals.
                        Me.RecalculateRows(CShort(row))

                        ' Column 10 comes from a second query keyed by product code and the
                        ' numeric SearchBox value, and is cleared when that query returns nothing.
                        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277137740) & CodigoProduto & StringResources.GetCachedString(1276645067) & CStr(Val(SearchBox.Text)), rst1, String.Empty, True, String.Empty, False) > 0 Then
                            Me.ItemGrid.SetValue(row, 10, rst1.Value(StringResources.GetCachedString(1276645010)))
                        Else
                            Me.ItemGrid.SetValue(row, 10, String.Empty)
                        End If
                    Else
                        ' An unknown code clears the product-derived cells, including the unit
                        ' value. Quantity and discount cells are left as typed.
                        Me.ItemGrid.SetValue(row, 2, String.Empty)
                        Me.ItemGrid.SetValue(row, 3, String.Empty)
                        Me.ItemGrid.SetValue(row, 4, String.Empty)
                        Me.ItemGrid.SetValue(row, 6, String.Empty)
                        Me.ItemGrid.SetValue(row, 10, String.Empty)
                        Me.ItemGrid.SetValue(row, 12, String.Empty)
                        Me.ItemGrid.SetValue(row, 11, String.Empty)
                    End If

                    rst = Nothing
                    rst1 = Nothing

                    ' Column 9 gets a number read for this record and product, or the fallback
                    ' resource text when the read is blank.
                    Numero = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276879526), StringResources.GetCachedString(1276120001), StringResources.GetCachedString(1276823411) & CStr(Val(FilterBox.Text)) & StringResources.GetCachedString(1276857679) & CodigoProduto & StringResources.GetCachedString(1276645316), False))
                    If Numero = String.Empty Then Numero = StringResources.GetCachedString(1276824889)

                    Me.ItemGrid.SetValue(row, 9, Numero)

                    ' The recursive call with column 5 takes the quantity path, which recomputes
                    ' the percentage and totals after the reload.
                    Me.LoadRowDetails(row, 5, False)

                Case 5, 6, 8
                    Me.RecalculatePercentage(row)
                    Me.ComputeTotals()

                Case 7
                    Me.ComputeTotals()

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Handles the grid context menu. The clicked text is trimmed and lowercased before it is
    ''' compared, so a case matches only if its resource text is lowercase. Each case opens or
    ''' activates a form and, when a cell is selected, fills it from the row.
    ''' </summary>
    Private Sub OpenRowEditor(ByVal row As Integer, ByVal col As Integer, ByVal Texto As String) Handles ItemGrid.MenuClick

        Dim Desc As String

        Desc = LCase(Trim(Texto))

        Select Case Desc
            Case StringResources.GetCachedString(1276646325)

                If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) Then
                    If row >= 0 And col >= 0 Then
                        My.Forms.ProductForm.PhoneBox.Text = Me.ItemGrid.TextMatrix(row, 0)
                    End If
                End If

            Case StringResources.GetCachedString(1276646001)

                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm9, False, False, True, True, StringResources.GetCachedString(1276646001), DialogMode.Normal, DialogResult.None) Then
                    If row >= 0 And col >= 0 Then
                        My.Forms.RecordForm9.CodeBox.Text = Me.ItemGrid.TextMatrix(row, 12)
                    End If
                End If

            Case StringResources.GetCachedString(1276673354)

                ' This form also receives SearchBox, even when no cell is selected. The product
                ' code from column 0 is copied only when row and col are both non-negative.
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ItemEntryForm, False, False, True, True, StringResources.GetCachedString(1276646392), DialogMode.Normal, DialogResult.None) Then
                    My.Forms.ItemEntryForm.ItemCodeBox.Text = SearchBox.Text

                    If row >= 0 And col >= 0 Then
                        My.Forms.ItemEntryForm.CodeBox.Text = Me.ItemGrid.TextMatrix(row, 0)
                    End If

                End If

        End Select

    End Sub

    Private Sub OnClearClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.ComputeTotals()
    End Sub

#End Region

#Region "Seleção de Item"

    ''' <summary>
    ''' Handles the grid cell buttons: column 1 looks up a value into column 0, and column 13 into
    ''' column 12. A cancelled lookup sets Cancel, and negative rows are ignored.
    ''' </summary>
    Private Sub PromptCellText(ByVal row As Integer, ByVal col As Integer, ByRef Cancel As Boolean) Handles ItemGrid.ButtonClick

        If row < 0 Then Exit Sub

        Dim Item As ItemText

        Select Case col
            Case 1
                Item = New ItemText(String.Empty, String.Empty, String.Empty)

                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), Item, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                    ' Writing column 0 raises the grid Change event for that cell, which reloads
                    ' the product details through LoadRowDetails.
                    Me.ItemGrid.TextMatrix(row, 0) = Item.Text
                Else
                    Cancel = True
                End If

                Item = Nothing

            Case 13
                Item = New ItemText(String.Empty, String.Empty, String.Empty)

                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646001), Item, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                    Me.ItemGrid.TextMatrix(row, 12) = Item.Text
                Else
                    Cancel = True
                End If

                Item = Nothing

        End Select

    End Sub

#End Region

    ''' <summary>
    ''' Fills the unit value in column 6 for one row, or for every row when row is -1, and then
    ''' recomputes the totals. A row of -1 on an empty grid runs the loop from 0 to -1, so no row is
    ''' touched.
    ''' </summary>
    Private Sub RecalculateRows(ByVal row As Short)

        ' _isDirty works as a reentrancy guard here, so a call made while rows are being filled
        ' returns without changes.
        If Me._isDirty Then Exit Sub

        Dim ValorIpi As Double
        Dim ValorDoIPI As Double
        Dim AliquotaIPI As Integer = CInt(Val(SearchBox.Text))

        Me._isDirty = True

        Dim incLoop1 As Integer

        If row <> -1 Then
            incLoop1 = row
        Else
            incLoop1 = 0
        End If

        For i As Short = CShort(incLoop1) To CShort(If(row = -1, Me.ItemGrid.Rows - 1, row))
            ValorIpi = 0.0
            ' The first source is a per-product value for the rate in SearchBox. A zero or
            ' negative result falls back to a second table. For example, 0 or -3 from the first
            ' read both lead to the second read.
            ValorDoIPI = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277140681), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276121254) & Replace(Me.ItemGrid.TextMatrix(i, 0), "'", "''") & StringResources.GetCachedString(1276645067) & CStr(AliquotaIPI), False), Nothing)

            If ValorDoIPI <> 0 Then ValorIpi = ValorDoIPI
            If ValorIpi <= 0 Then ValorIpi = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277095414), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(Me.ItemGrid.TextMatrix(i, 0), "'", "''") & StringResources.GetCachedString(1276645316), False), Nothing)
            Me.ItemGrid.SetValue(i, 6, ValorIpi)
            ' The flag is cleared just long enough for RecalculatePercentage to run on this row,
            ' then raised again for the next iteration.
            Me._isDirty = False

            Me.RecalculatePercentage(i)
            Me._isDirty = True
        Next

        ' The flag is cleared before ComputeTotals so later grid edits recalculate normally.
        Me._isDirty = False

        Me.ComputeTotals()

    End Sub

#Region "Botão GE"

    ''' <summary>
    ''' Acts only when the AlertButton Tag reads as 1. It opens ReportForm3, resets its category and
    ''' filters, seeds the minimum value from SearchBox, and refreshes its layout.
    ''' </summary>
    Private Sub ShowTabPanel() Handles AlertButton.Click

        If Val(Me.AlertButton.Tag) = 1 Then

            If FormStateHelpers.ShowOrActivateForm(My.Forms.ReportForm3, False, False, True, True, StringResources.GetCachedString(1276643613), DialogMode.Modal, DialogResult.None) Then

                ' DoEvents processes pending window messages before and after the report controls
                ' are set.
                Application.DoEvents()

                My.Forms.ReportForm3.GetCategoryComboBox.SelectedIndex = 0
                My.Forms.ReportForm3.ResetFilters(True, True)

                My.Forms.ReportForm3.GetMinValueTextBox.Text = SearchBox.Text

                Application.DoEvents()

                My.Forms.ReportForm3.RefreshLayout()

            End If

        End If

    End Sub

#End Region

    ''' <summary>
    ''' A SetTypeCombo value of 9 clears and disables DocumentText and disables StateLabel. Any
    ''' other value enables both again without restoring the cleared text.
    ''' </summary>
    Private Sub ToggleFieldEnabled(ByVal sender As Object, ByVal e As EventArgs) Handles SetTypeCombo.SelectedIndexChanged

        If Val(SetTypeCombo.Text) = 9 Then
            DocumentText.Enabled = False
            DocumentText.Text = String.Empty
            StateLabel.Enabled = False
        Else
            DocumentText.Enabled = True
            StateLabel.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Builds a popup menu whose entries depend on whether a record exists for the FilterBox
    ''' number. The chosen key is trimmed and lowercased, then dispatched to ApplySelection,
    ''' RunImport or the maintenance form.
    ''' </summary>
    Private Sub ShowContextMenu(ByVal sender As Object, ByVal e As EventArgs) Handles GetRunButton.Click

        Dim Menu As New PopUpMenu

        Menu.Title = StringResources.GetCachedString(1276121275)

        Dim Existe As Boolean = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276924898), StringResources.GetCachedString(1276823411) & CStr(Val(FilterBox.Text)), True, StringResources.GetCachedString(1276682617))

        ' The two selection entries need an existing record and at least one grid row, matching
        ' the row check that ApplySelection makes itself.
        If Existe AndAlso Me.ItemGrid.Rows > 0 Then
            Menu.AddMenu(StringResources.GetCachedString(1276121241), StringResources.GetCachedString(1276121331), False, False, True, True, Nothing)
            Menu.AddMenu(StringResources.GetCachedString(1276121282), StringResources.GetCachedString(1276121130), False, False, True, True, Nothing)
        End If

        If Existe Then

            Dim rst As Recordset = Nothing

            Menu.AddSep()

            ' When the query returns rows, one submenu entry is added per row, with a key made of
            ' a fixed prefix and that row's integer. Otherwise a single entry that leads to
            ' RunImport is added.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276121088) & CStr(Val(FilterBox.Text)), rst, String.Empty, True, String.Empty, False) > 0 Then

                Dim Cores As New PopUpMenu
                Dim ICor As Integer

                Cores.Title = StringResources.GetCachedString(1276934490)

                Do While Not rst.EOF
                    ICor = rst.ValueInteger(StringResources.GetCachedString(1276650624))

                    Cores.AddMenu(StringResources.GetCachedString(1276121167) & CStr(ICor), StringResources.GetCachedString(1276121178) & CStr(ICor), False, False, True, True, Nothing)
                    rst.MoveNext()
                Loop

                Menu.AddMenu(StringResources.GetCachedString(1276934490), StringResources.GetCachedString(1276121178), False, False, True, True, Cores)
            Else
                Menu.AddMenu(StringResources.GetCachedString(1276121509), StringResources.GetCachedString(1276121473), False, False, True, True, Nothing)

            End If

            rst = Nothing

        End If

        Dim selecionado As String = LCase(Trim(Menu.ShowPopupMenu(GetRunButton)))
        Dim Indice As Integer

        Menu = Nothing

        Select Case selecionado
            Case StringResources.GetCachedString(1276121331)
                ApplySelection(True)
            Case StringResources.GetCachedString(1276121130)
                ApplySelection(False)
            Case StringResources.GetCachedString(1276121473)
                RunImport()
            Case Else
                ' Keys with the prefix carry a number. For example, prefix followed by "3" opens
                ' RecordMaintenanceForm3 with BranchBox set to 3. The submenu's parent key is the
                ' bare prefix, which yields 0 and is ignored by the check below.
                If selecionado.StartsWith(StringResources.GetCachedString(1276121178)) Then
                    Indice = CInt(Val(selecionado.Replace(StringResources.GetCachedString(1276121178), String.Empty)))

                    If Indice > 0 Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm3, False, False, True, True, StringResources.GetCachedString(1276646625), DialogMode.Normal, DialogResult.None) Then
                            My.Forms.RecordMaintenanceForm3.BranchBox.Text = CStr(Indice)
                        End If
                    End If
                End If
        End Select

    End Sub

End Class
