' Computes share percentages and group totals from the main grid, imports checked rows from a
' selection dialog into that grid, and handles lookups and navigation from the detail grid. Each
' row amount is read as grid text from columns 9 and 31 (plus 26 in the group sums), parsed with
' ValEx, and the three delayed-input text boxes are added once on top of each total.
' CalculateSharePercentages hands back three results: its return value, the ByRef second
' percentage, and RecordData.Value20. The import routine disables the form and turns grid redraw
' off while it fills rows, then calls RecalculateTotals once before restoring state. The
' detail-grid handlers read or write columns 0 to 3, where column 3 holds a link key used to
' reload the related record.
Imports NORRARA
Imports NORRARA.Numeros
Imports NORRARA.Geral
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms
Imports NORRARA.Dados

Partial Public NotInheritable Class ItemSelectionForm
    Inherits System.Windows.Forms.Form
#Region "Variáveis Formulário"


#End Region

#Region "Funções Formulário"

    ''' <summary>
    ''' Returns the main percentage, writes the second through secondPercent and the flagged one
    ''' into RecordData.Value20. All three are zeroed first, so a mainBase of zero or less leaves
    ''' every result at 0. For each row the amount from columns 9 and 31 goes into mainTotal when
    ''' ResolveFlagValue passes. It goes into both secondTotal and flaggedTotal when IsFlagEnabled
    ''' passes, and into secondTotal alone when only HasEnabledFlag passes. For example, a row worth
    ''' 15 with IsFlagEnabled true adds 15 to secondTotal and flaggedTotal, and also to mainTotal if
    ''' ResolveFlagValue is true.
    ''' </summary>
    Private Function CalculateSharePercentages(ByVal mainBase As Double, ByVal secondBase As Double, ByRef secondPercent As Double) As Double

        Dim flaggedTotal As Double
        Dim secondTotal As Double
        Dim mainTotal As Double
        Dim rowAmount As Double
        Dim row As Integer
        Dim rowCode As String = ""
        Dim extraAmount As Double

        CalculateSharePercentages = 0
        secondPercent = 0
        mainTotal = 0
        secondTotal = 0
        flaggedTotal = 0
        ' Value20 is reset here and added to only once below, so after the call it holds this
        ' call's flagged percentage and no sum from earlier calls.
        RecordData.Value20 = 0

        If mainBase > 0 Then
            For row = 0 To GetGrid01.Rows - 1
                rowAmount = ValEx(GetGrid01.TextMatrix(row, 9), TiposNumerosValEx.ConverterVirgulaEmPonto) + ValEx(GetGrid01.TextMatrix(row, 31), TiposNumerosValEx.ConverterVirgulaEmPonto)

                Dim rowLevel As Short
                FindRowCode(row, rowCode, rowLevel)

                If AccountingRules.ResolveFlagValue(rowCode, rowLevel, True) Then
                    mainTotal = mainTotal + rowAmount
                End If

                ' The ElseIf keeps a row that passes IsFlagEnabled from being added to secondTotal
                ' a second time through HasEnabledFlag.
                If AccountingRules.IsFlagEnabled(rowCode, rowLevel) Then
                    secondTotal = secondTotal + rowAmount
                    flaggedTotal = flaggedTotal + rowAmount
                ElseIf AccountingRules.HasEnabledFlag(rowCode, rowLevel, "") Then
                    secondTotal = secondTotal + rowAmount
                End If
            Next

            ' A positive filter value passes each total through CalculaPercentual before the extra
            ' amounts are added, so the extras are never scaled by it. mainTotal is scaled even
            ' when zero, while the other two totals are scaled only when positive.
            If ValEx(GetFilterInput.Text, TiposNumerosValEx.ConverterVirgulaEmPonto) > 0 Then
                mainTotal = CalculaPercentual(mainTotal, ValEx(GetFilterInput.Text, TiposNumerosValEx.ConverterVirgulaEmPonto), True, False)
                If secondTotal > 0 Then secondTotal = CalculaPercentual(secondTotal, ValEx(GetFilterInput.Text, TiposNumerosValEx.ConverterVirgulaEmPonto), True, False)
                If flaggedTotal > 0 Then flaggedTotal = CalculaPercentual(flaggedTotal, ValEx(GetFilterInput.Text, TiposNumerosValEx.ConverterVirgulaEmPonto), True, False)
            End If

            ' The extra amount is added only to totals that are already positive, so a total with
            ' no matching rows stays at 0 and its percentage is not computed.
            extraAmount = ValEx(GetDelayedCodeInput.Text, TiposNumerosValEx.ConverterVirgulaEmPonto) + ValEx(GetDelayedSearchInput.Text, TiposNumerosValEx.ConverterVirgulaEmPonto) + ValEx(GetDelayedFilterInput.Text, TiposNumerosValEx.ConverterVirgulaEmPonto)
            If mainTotal > 0 Then mainTotal = mainTotal + extraAmount
            If secondTotal > 0 Then
                secondTotal = secondTotal + extraAmount
                ' secondPercent is set only here, so it keeps its reset value of 0 when no row fed
                ' secondTotal.
                secondPercent = CalculaPercentual(secondTotal, secondBase, False, False)
            End If
            If flaggedTotal > 0 Then
                flaggedTotal = flaggedTotal + extraAmount
                RecordData.Value20 = RecordData.Value20 + CalculaPercentual(flaggedTotal, secondBase, False, False)
            End If

            ' The main percentage is computed whenever mainBase is positive, even if mainTotal is
            ' still zero.
            CalculateSharePercentages = CalculaPercentual(mainTotal, mainBase, False, False)
        End If

    End Function


#End Region

#Region "Rotinas Formulário"


    ''' <summary>
    ''' RefreshAll and RefreshGrid both end up in RecalculateGrid and do nothing else.
    ''' </summary>
    Private Sub RefreshAll()
        RefreshGrid()
    End Sub

    Private Sub RefreshGrid()

        RecalculateGrid()

    End Sub

    ''' <summary>
    ''' Totals are recalculated before OnCodeChanged runs, with the clear button as sender, so that
    ''' handler sees the updated totals.
    ''' </summary>
    Private Sub NotifyChanged()
        RecalculateTotals()
        OnCodeChanged(GetClearButton, New EventArgs())
    End Sub

#End Region

#Region "Rotinas Acão"


    ''' <summary>
    ''' Walks the grid while tracking which group each row belongs to. Type 1 rows are group
    ''' headers: their column 2 becomes the current code and the current number drops to 0. Type 0
    ''' rows are summed from columns 9, 31 and 26 only when the current group differs from the one
    ''' in text boxes 03 and 02, and other row types are skipped. With text boxes "A" and "0", rows
    ''' before the first header count as the current group. A header coded "B" makes the rows after
    ''' it count here, and a later header "A" stops them counting again.
    ''' </summary>
    Private Function SumOtherGroupsTotal() As Double

        Dim row As Integer
        Dim groupCode As String
        Dim groupNumber As Short
        Dim currentCode As String
        Dim rowType As Short
        Dim currentNumber As Short

        ' Rows before any header are treated as belonging to the group typed in the text boxes,
        ' because the tracking values start from them.
        groupCode = Trim(GetVisualTextBox03.Text)
        groupNumber = CShort(Val(GetVisualTextBox02.Text))
        currentCode = groupCode
        currentNumber = groupNumber

        SumOtherGroupsTotal = 0
        For row = 0 To GetGrid01.Rows - 1
            rowType = CShort(Val(GetGrid01.TextMatrix(row, 1)))
            If rowType = 0 And (groupNumber <> currentNumber Or groupCode <> currentCode) Then
                SumOtherGroupsTotal += ValEx(GetGrid01.TextMatrix(row, 9), TiposNumerosValEx.ConverterVirgulaEmPonto) + ValEx(GetGrid01.TextMatrix(row, 31), TiposNumerosValEx.ConverterVirgulaEmPonto) + ValEx(GetGrid01.TextMatrix(row, 26), TiposNumerosValEx.ConverterVirgulaEmPonto)
            ElseIf rowType = 1 Then
                currentCode = GetGrid01.TextMatrix(row, 2)
                currentNumber = 0
            End If
        Next

        ' The delayed inputs are added whatever the rows hold, so SumCurrentGroupTotal includes
        ' them as well.
        SumOtherGroupsTotal = SumOtherGroupsTotal + ValEx(GetDelayedCodeInput.Text, TiposNumerosValEx.ConverterVirgulaEmPonto) + ValEx(GetDelayedSearchInput.Text, TiposNumerosValEx.ConverterVirgulaEmPonto) + ValEx(GetDelayedFilterInput.Text, TiposNumerosValEx.ConverterVirgulaEmPonto)

    End Function

    ''' <summary>
    ''' Uses the same walk as SumOtherGroupsTotal with the opposite test, so each type 0 row lands
    ''' in exactly one of the two sums. It then adds the same three delayed inputs.
    ''' </summary>
    Private Function SumCurrentGroupTotal() As Double

        Dim row As Integer
        Dim groupCode As String
        Dim groupNumber As Short
        Dim currentCode As String
        Dim rowType As Short
        Dim currentNumber As Short

        groupCode = Trim(GetVisualTextBox03.Text)
        groupNumber = CShort(Val(GetVisualTextBox02.Text))
        currentCode = groupCode
        currentNumber = groupNumber

        SumCurrentGroupTotal = 0
        For row = 0 To GetGrid01.Rows - 1
            rowType = CShort(Val(GetGrid01.TextMatrix(row, 1)))
            If rowType = 0 And groupNumber = currentNumber And groupCode = currentCode Then
                SumCurrentGroupTotal += ValEx(GetGrid01.TextMatrix(row, 9), TiposNumerosValEx.ConverterVirgulaEmPonto) + ValEx(GetGrid01.TextMatrix(row, 31), TiposNumerosValEx.ConverterVirgulaEmPonto) + ValEx(GetGrid01.TextMatrix(row, 26), TiposNumerosValEx.ConverterVirgulaEmPonto)
            ElseIf rowType = 1 Then
                currentCode = GetGrid01.TextMatrix(row, 2)
                currentNumber = 0
            End If
        Next

        SumCurrentGroupTotal = SumCurrentGroupTotal + ValEx(GetDelayedCodeInput.Text, TiposNumerosValEx.ConverterVirgulaEmPonto) + ValEx(GetDelayedSearchInput.Text, TiposNumerosValEx.ConverterVirgulaEmPonto) + ValEx(GetDelayedFilterInput.Text, TiposNumerosValEx.ConverterVirgulaEmPonto)

    End Function

    ''' <summary>
    ''' Checks that the record for the code in text box 01 exists, then loads a selection query into
    ''' a hidden selection form and shows it with every row pre-marked. If the user confirms, marked
    ''' rows with a positive amount in selection column 5 are appended to the grid through
    ''' AddGridRow.
    ''' </summary>
    Private Sub ImportSelectedItems()

        Dim selectionForm As NORRARA.Visual.Telas.frmSelecionar
        Dim rowIndex As Integer
        Dim pass As Short
        Dim includeRow, hasHeader As Boolean
        Dim cursorForm As System.Windows.Forms.Form
        Dim wasLoading As Boolean
        Dim focusControl As System.Windows.Forms.Control
        Dim database As BaseDadosX
        Dim sqlLoaded As Boolean

        ' When the record is missing, the method warns, moves focus back to text box 01 and
        ' returns before any form state is changed. wasLoading is captured only on the path that
        ' goes on, and it is restored near the end.
        If Not AppSession.GetDatabase.TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(GetVisualTextBox01.Text), True, StringResources.GetCachedString(1276682617)) Then
            Geral.MsgBox(StringResources.GetCachedString(1276825518), vbExclamation, "")
            focusControl = GetVisualTextBox01
            Foco(focusControl, True, True)
            SetTextBox01(CType(focusControl, NORRARA.Visual.TextBox))
            Exit Sub
        Else
            wasLoading = _isLoading
        End If

        selectionForm = New NORRARA.Visual.Telas.frmSelecionar
        selectionForm.Hide()
        database = AppSession.GetDatabase
        ' The session's database object is passed to PassarSQL and stored back into the session
        ' afterwards. A failed load disposes the selection form and exits before it is shown.
        sqlLoaded = selectionForm.PassarSQL(database, StringResources.GetCachedString(1276118306) & Val(GetVisualTextBox01.Text) & StringResources.GetCachedString(1276117732), False)
        AppSession.SetDatabase(database)
        If Not sqlLoaded Then
            Geral.MsgBox(StringResources.GetCachedString(1277106637), vbExclamation, "")
            selectionForm.Dispose()
            selectionForm = Nothing
            Exit Sub
        Else
            selectionForm.ConfiguraForm(StringResources.GetCachedString(1277106550), StringResources.GetCachedString(1277106517), False, True)
            ' Every row is marked before the dialog opens, so the user starts from a full
            ' selection and unchecks what is not wanted.
            selectionForm.cmdMarcarTodos_Click(Nothing, Nothing)
            selectionForm.ShowDialog()
        End If

        ' A cancelled dialog disposes the selection form and leaves the grid untouched.
        If Not selectionForm.Ok Then
            selectionForm.Dispose()
            selectionForm = Nothing
            Exit Sub
        Else
            ' Loading is switched off, the form is disabled, the wait cursor is shown, a progress
            ' popup sized to the selection's row count is opened and grid redraw is stopped. All
            ' of these are reversed after the rows are added.
            _isLoading = False
            Enabled = False
            cursorForm = Nothing
            NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, cursorForm)
            AppSession.ProgressPopup.Show(selectionForm.TotalLinhas, "", "", True, True)
            GetGrid01.AutoRedraw = False

            IsDirty = True
            hasHeader = False
            ' Both branches leave the loop on its first step, so only the last grid row is
            ' examined. hasHeader is true only when that row has type 1.
            For rowIndex = GetGrid01.Rows - 1 To 0 Step -1
                If Val(GetGrid01.TextMatrix(rowIndex, 1)) <> 1 Then Exit For
                hasHeader = True
                Exit For
            Next
            ' When the grid is empty or its last row is not a header, the user is asked, and a
            ' positive answer clears every grid row before the import.
            If Not hasHeader Then If MsgBox_Pergunta(StringResources.GetCachedString(1277109787), vbOKOnly, "") Then GetGrid01.ClearRows()

            For pass = 1 To 0 Step -1
                For rowIndex = 0 To selectionForm.TotalLinhas - 1
                    If selectionForm.LinhaMarcada(rowIndex) Then
                        ' Only marked rows whose column 5 value, formatted by FormatUnitCell and
                        ' parsed, is above zero are added.
                        If ValEx(ReportHelper.FormatUnitCell(selectionForm.DadosSelecao(rowIndex, 5), "", True), TiposNumerosValEx.ConverterVirgulaEmPonto) > 0 Then

                            includeRow = True

                            If includeRow And pass = 1 Or Not includeRow And pass = 0 Then
                                AddGridRow(selectionForm.DadosSelecao(rowIndex, 1), selectionForm.DadosSelecao(rowIndex, 2), selectionForm.DadosSelecao(rowIndex, 3), 0, ValEx(ReportHelper.FormatUnitCell(selectionForm.DadosSelecao(rowIndex, 5), "", True), TiposNumerosValEx.ConverterVirgulaEmPonto), 0, "", StringResources.GetCachedString(1276644140), "")
                            End If

                        End If

                    End If
                    ' Progress advances once for every selection row on each pass, marked or not.
                    AppSession.ProgressPopup.Update(-1, "", False)
                Next
            Next

            ' IsDirty stays true while rows are appended and is cleared before the single
            ' RecalculateTotals call that follows the bulk add.
            IsDirty = False
            RecalculateTotals()
            GetGrid01.AutoRedraw = True
            selectionForm.Dispose()
            selectionForm = Nothing
            AppSession.ProgressPopup.Hide(True)
            cursorForm = Nothing
            NORRARA.Visual.Forms.Cursor(Nothing, cursorForm)
            Enabled = True
            ' The loading flag gets back the value saved before the dialog, and the completion
            ' message appears only after the form is enabled again.
            _isLoading = wasLoading
            Geral.MsgBox(StringResources.GetCachedString(1277110154), vbInformation, "")
            cursorForm = Nothing
            NORRARA.Visual.Forms.Cursor(Nothing, cursorForm)
            Enabled = True
        End If

    End Sub

#End Region

#Region "Rotinas _Change"

    ''' <summary>
    ''' Type code 9 disables and empties the delayed filter input, so it adds 0 to the extra amounts
    ''' used by the percentage and group-total calculations.
    ''' </summary>
    Private Sub OnTypeCodeChanged(sender As Object, e As EventArgs)
        If Val(GetTypeCodeInput.Text) = 9 Then
            GetDelayedFilterInput.Enabled = False
            GetDelayedFilterInput.Text = ""
            GetInfoLabel4.Enabled = False
        Else
            GetDelayedFilterInput.Enabled = True
            GetInfoLabel4.Enabled = True
        End If
    End Sub

#End Region

#Region "Rotinas _MouseDown"

    ''' <summary>
    ''' The lookup dialog receives the lookup code box as an Object, and whatever it hands back is
    ''' stored through SetSearchCodeInput.
    ''' </summary>
    Private Sub OpenCodeLookup(sender As Object, e As EventArgs)
        Dim lookupControl As Object = GetLookupCodeInput
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646155), lookupControl, "", "", AddressSearchForm.FieldSlot.None, "")
        SetSearchCodeInput(CType(lookupControl, NORRARA.Visual.TextBox))
    End Sub


#End Region

#Region "Rotinas _Validating"

    ''' <summary>
    ''' The name is read from the database using Val of the code, so a non-numeric code is looked up
    ''' as 0.
    ''' </summary>
    Private Sub OnLookupCodeValidated(sender As Object, e As EventArgs)
        GetLookupNameInput.Text = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & Val(GetLookupCodeInput.Text), False)
    End Sub

#End Region


#Region "Rotinas _LinkClicked"


    ''' <summary>
    ''' Opens or activates the host's shared record edit form and stores the returned instance back
    ''' on the host. The lookup code is copied into that form only when ShowOrActivateForm reports
    ''' it as shown.
    ''' </summary>
    Public Sub OnCodeLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Dim host As AppHost.FormHost = AppHost.AppSession
        Dim editForm As System.Windows.Forms.Form = host.GetRecordEditForm7
        Dim answer As DialogResult = DialogResult.None
        Dim shown As Boolean = FormStateHelpers.ShowOrActivateForm(editForm, False, False, True, True, StringResources.GetCachedString(1276646155), DialogMode.Normal, answer)
        host.SetRecordEditForm7(CType(editForm, RecordEditForm7))
        If shown Then AppHost.AppSession.GetRecordEditForm7.GetCodeTextBox.Text = GetLookupCodeInput.Text
    End Sub


#End Region

#Region "Rotinas _QueryCancel"

    ''' <summary>
    ''' A negative row is ignored. The yes/no question picks between two lookup dialogs, and the
    ''' first one is filtered by the value in text box 01. Both dialogs fill the same three ItemText
    ''' objects passed in an array, and the results go into detail columns 0 to 3 as type name,
    ''' name, code and link code. Cancelling either dialog sets cancel to True and leaves the row
    ''' unchanged.
    ''' </summary>
    Private Sub PickDetailRow(row As Integer, col As Integer, ByRef cancel As Boolean)

        Dim lookupItems As Object

        If row < 0 Then Exit Sub

        If MsgBox_Pergunta(StringResources.GetCachedString(1276117624), vbOKOnly, "") Then
            Dim codeItem As New ItemText("", "", "")
            Dim nameItem As New ItemText("", "", "")
            Dim typeItem As New ItemText("", "", "")
            lookupItems = New ItemText() {codeItem, nameItem, typeItem}
            If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646449), lookupItems, StringResources.GetCachedString(1276117901) & Val(GetVisualTextBox01.Text), "", AddressSearchForm.FieldSlot.None, "") Then
                Dim typeName As String = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276893536), StringResources.GetCachedString(1276646232), StringResources.GetCachedString(1277005263) & Val(typeItem.Text), False)
                Dim linkCode As String
                ' Single quotes in the picked name are doubled before it is joined into the
                ' condition text, and numeric parts go through Val.
                linkCode = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1277156158), StringResources.GetCachedString(1276118011), StringResources.GetCachedString(1277005198) & Val(typeItem.Text) & StringResources.GetCachedString(1276117978) & Val(codeItem.Text) & StringResources.GetCachedString(1277079172) & Replace(nameItem.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)
                GetDetailGrid.SetValue(row, 0, typeName)
                GetDetailGrid.SetValue(row, 1, nameItem.Text)
                GetDetailGrid.SetValue(row, 2, codeItem.Text)
                GetDetailGrid.SetValue(row, 3, linkCode)
            Else
                cancel = True
            End If

            codeItem = Nothing
            nameItem = Nothing
            typeItem = Nothing
        Else
            Dim codeItem As New ItemText("", "", "")
            Dim nameItem As New ItemText("", "", "")
            Dim typeItem As New ItemText("", "", "")
            lookupItems = New ItemText() {codeItem, nameItem, typeItem}
            If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646610), lookupItems, "", "", AddressSearchForm.FieldSlot.None, "") Then
                Dim typeName As String = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276893536), StringResources.GetCachedString(1276646232), StringResources.GetCachedString(1277005263) & Val(typeItem.Text), False)
                Dim linkCode As String
                ' This branch builds the link key from the code and name only, without the type
                ' used in the other branch.
                linkCode = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1277156158), StringResources.GetCachedString(1277145114), StringResources.GetCachedString(1277011569) & Val(codeItem.Text) & StringResources.GetCachedString(1277079172) & Replace(nameItem.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)
                GetDetailGrid.SetValue(row, 0, typeName)
                GetDetailGrid.SetValue(row, 1, nameItem.Text)
                GetDetailGrid.SetValue(row, 2, codeItem.Text)
                GetDetailGrid.SetValue(row, 3, linkCode)
            Else
                cancel = True
            End If

            codeItem = Nothing
            nameItem = Nothing
            typeItem = Nothing
        End If

    End Sub

#End Region

#Region "Rotinas _QueryDblClick"

    ''' <summary>
    ''' The trimmed, lower-cased command is compared with two cached strings, and any other command
    ''' does nothing. The first opens the host's shared search form and the second opens a new
    ''' ItemSelectionForm. Both fill fields from the clicked row and call LoadRecord, but only for a
    ''' non-negative row and column.
    ''' </summary>
    Private Sub OpenDetailRow(row As Integer, col As Integer, command As String)

        Dim itemForm As ItemSelectionForm
        Dim itemCode As String
        Dim itemName As String
        Dim itemRecords As Recordset
        Dim screen As System.Windows.Forms.Form
        Dim tagCode, tagName As String
        Dim tagRecords As Recordset
        Dim stageCode As String
        Dim host As AppHost.FormHost
        Dim answer As DialogResult
        Dim errorText As String
        Dim shown As Boolean
        Dim action As String = LCase(Trim(command))

        If action = StringResources.GetCachedString(1277157786) Then
            host = AppHost.AppSession
            screen = host.GetSearchForm4
            answer = DialogResult.None
            shown = FormStateHelpers.ShowOrActivateForm(screen, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.Normal, answer)
            host.SetSearchForm4(CType(screen, SearchForm4))
            If shown Then
                If row >= 0 And col >= 0 Then
                    tagCode = ""
                    tagName = ""
                    ' A non-empty link key in column 3 is used to query the related record.
                    ' Without one, columns 1 and 2 are used directly.
                    If GetDetailGrid.TextMatrix(row, 3) <> "" Then
                        tagRecords = Nothing
                        errorText = ""
                        ' Values are read only when the query reports at least one row, so
                        ' otherwise the search fields are set to empty strings.
                        If AppSession.GetDatabase.TBExecutaSql(StringResources.GetCachedString(1276117801) & Replace(GetDetailGrid.TextMatrix(row, 3), "'", "''") & StringResources.GetCachedString(1276645316), tagRecords, errorText, True, "", False) > 0 Then
                            tagCode = tagRecords.ValueStr(StringResources.GetCachedString(1276981206))
                            tagName = tagRecords.ValueStr(StringResources.GetCachedString(1276650624))
                        End If
                        tagRecords = Nothing
                    Else
                        tagCode = GetDetailGrid.TextMatrix(row, 1)
                        tagName = GetDetailGrid.TextMatrix(row, 2)
                    End If

                    AppHost.AppSession.GetSearchForm4.SearchKeyTextBox.Text = tagCode
                    AppHost.AppSession.GetSearchForm4.ValueTextBox.Text = tagName
                    AppHost.AppSession.GetSearchForm4.LoadRecord()
                End If
            End If
        ElseIf action = StringResources.GetCachedString(1277157836) Then
            ' A fresh form is created on each call and is disposed here if ShowOrActivateForm does
            ' not report it as shown. The search branch instead reuses the host's instance.
            itemForm = New ItemSelectionForm
            screen = itemForm
            answer = DialogResult.None
            shown = FormStateHelpers.ShowOrActivateForm(screen, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Normal, answer)
            itemForm = CType(screen, ItemSelectionForm)
            If shown Then
                If row >= 0 And col >= 0 Then
                    stageCode = ""
                    itemCode = ""
                    itemName = ""
                    If GetDetailGrid.TextMatrix(row, 3) <> "" Then
                        itemRecords = Nothing
                        errorText = ""
                        If AppSession.GetDatabase.TBExecutaSql(StringResources.GetCachedString(1276117874) & Replace(GetDetailGrid.TextMatrix(row, 3), "'", "''") & StringResources.GetCachedString(1276645316), itemRecords, errorText, True, "", False) > 0 Then
                            stageCode = itemRecords.ValueStr(StringResources.GetCachedString(1276893498))
                            itemCode = itemRecords.ValueStr(StringResources.GetCachedString(1276981206))
                            itemName = itemRecords.ValueStr(StringResources.GetCachedString(1276650624))
                        End If
                        itemRecords = Nothing
                    Else
                        itemCode = GetDetailGrid.TextMatrix(row, 1)
                        itemName = GetDetailGrid.TextMatrix(row, 2)
                        ' Without a link key the stage code is looked up from column 0 and the
                        ' item code, and the item name is passed through Val.
                        stageCode = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276893498), StringResources.GetCachedString(1276118011), StringResources.GetCachedString(1276117120) & Replace(GetDetailGrid.TextMatrix(row, 0), "'", "''") & StringResources.GetCachedString(1277155666) & Replace(itemCode, "'", "''") & StringResources.GetCachedString(1277079195) & Val(itemName), False)
                    End If

                    itemForm.GetVisualTextBox01.Text = stageCode
                    itemForm.GetVisualTextBox04.Text = itemCode
                    itemForm.GetVisualTextBox05.Text = itemName

                    ' LoadRecord runs only after all three key fields are set, so it sees the
                    ' complete key.
                    itemForm.LoadRecord()
                End If
            Else
                itemForm.Dispose()
                itemForm = Nothing
            End If
        End If
    End Sub

#End Region

End Class
