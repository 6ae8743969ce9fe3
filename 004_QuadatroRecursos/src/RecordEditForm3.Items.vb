' Adds item handling to the record edit form: saving one extra item with a looked-up default
' amount, clearing items, showing or hiding the detail controls, and filling rows of the general
' grid from lookups and database reads. SaveItem and ClearItems commit the same way: they set
' IsPreviewOn to True and IsConfirmed to False, call SaveRecord, restore IsPreviewOn, and return
' IsConfirmed. Their result therefore depends on SaveRecord setting IsConfirmed. In the general
' grid, column 0 holds a code, column 1 a number, column 3 a date text and column 4 an amount, as
' AddItemRow writes them.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Numeros
Imports NORRARA.Visual

Partial Public NotInheritable Class RecordEditForm3
    Inherits Form

    ''' <summary>
    ''' Adds one item to the grid and then commits the record, returning True only when SaveRecord
    ''' sets IsConfirmed.
    ''' </summary>
    Public Function SaveItem(entryDate As Date, askConfirmation As Boolean, _
                             keepNote As Boolean, description As String, itemCode As Integer, _
                             amount As Double) As Boolean

        Dim result As Boolean
        Dim defaultAmount As Double

        result = False
        ' A declined confirmation returns False before any grid change or save.
        If askConfirmation = True Then
            If MsgBox_Pergunta(StringResources.GetCachedString(1276529529), _
                               MsgBoxStyle.OkOnly, String.Empty) = False Then Return False
        End If
        ' The default amount comes from the plan code and product code boxes and is used both as a
        ' fallback and as a floor for the period note adjustment.
        defaultAmount = BillingCalculator.LookupNumericValue(GetPlanCodeBox().Text, GetProductCodeBox().Text, 0, True)
        ' A zero or negative amount is replaced by the default. For example, with a default of 100
        ' and an amount of 80, the period note gains 20, unless keepNote is True.
        If amount <= 0 Then
            amount = defaultAmount
        Else
            If ValEx(amount) < ValEx(defaultAmount) Then
                If keepNote = False Then GetPeriodNoteBox().Text = ReportHelper.FormatTwoDecimals(ValEx(GetPeriodNoteBox().Text) + (defaultAmount - amount), _
                                                     String.Empty)
            End If
        End If
        ' A non-positive item code is replaced by a pending count filtered by the numeric class
        ' code.
        If itemCode <= 0 Then itemCode = BillingCalculator.GetPendingCount(True, Val(GetClassCodeBox().Text))
        ' When both the given amount and the default are zero or less, no row is added, but the
        ' record is still saved below.
        If amount > 0 Then grd1_AdicionaOutros(entryDate, amount, description, itemCode, ChoiceMode.None)
        ' IsConfirmed is reset before the save so that a stale True from an earlier commit cannot
        ' leak into this result.
        IsPreviewOn = True
        IsConfirmed = False
        SaveRecord(Nothing, Nothing)
        IsPreviewOn = False
        result = IsConfirmed
        Return result

    End Function

    ''' <summary>
    ''' Returns True when there is nothing to clear or the clearing save is confirmed, and returns
    ''' False when the user declines.
    ''' </summary>
    Public Function ClearItems(askConfirmation As Boolean) As Boolean
        Dim result As Boolean
        Dim foundCode As String

        result = False
        ' Reads a single field from a row matched by product code and plan code. Single quotes in
        ' the product code are doubled to keep the SQL literal intact.
        foundCode = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), _
                                        StringResources.GetCachedString(1276735917), _
                                        StringResources.GetCachedString(1276870961) & _
                                        Replace(GetProductCodeBox().Text, "'", "''") & _
                                        StringResources.GetCachedString(1277097338) & _
                                        ValExStr(GetPlanCodeBox().Text, True), _
                                        False)
        ' A missing or zero value means nothing is stored, so the method succeeds without saving.
        If Val(foundCode) = 0 Then
            result = True
        Else
            If askConfirmation = False OrElse MsgBox_Pergunta(StringResources.GetCachedString(1276528827), _
                                                 MsgBoxStyle.OkOnly, _
                                                 String.Empty) Then
                ' Only the search results grid is emptied before the commit, so the save writes
                ' the record with no items.
                GetSearchResultsGrid().ClearRows()
                IsPreviewOn = True
                IsConfirmed = False
                SaveRecord(Nothing, Nothing)
                IsPreviewOn = False
                result = IsConfirmed
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Shows the detail controls only when the remarks box holds a positive number. Text that does
    ''' not parse as a number counts as zero.
    ''' </summary>
    Private Sub UpdateControlsVisibility(sender As Object, e As EventArgs)

        If ValEx(GetRemarksTextBox().Text) <= 0 Then
            CType(GetRecordGrid(), Control).Visible = False
            ' Hiding also empties the record grid, so rows from an earlier value do not return
            ' when the controls reappear.
            GetRecordGrid().ClearRows()
            GetDetailLabel2().Visible = False
            GetDescriptionTextBox().Visible = False
            GetDetailTotalBox().Visible = False
            GetCodeTextBox().Visible = False
            GetDetailLabel4().Visible = False
            GetDetailOptionBox().Visible = False
            CType(GetDetailActionControl(), Control).Visible = False
        Else
            CType(GetRecordGrid(), Control).Visible = True
            GetDetailLabel2().Visible = True
            GetDescriptionTextBox().Visible = True
            GetDetailTotalBox().Visible = True
            GetCodeTextBox().Visible = True
            GetDetailLabel4().Visible = True
            GetDetailOptionBox().Visible = True
            CType(GetDetailActionControl(), Control).Visible = True
        End If
        ' Lets the form repaint the visibility changes at once.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Runs before a cell edit. Only column 2 is handled, and setting cancel to True blocks the
    ''' edit when the lookup is dismissed.
    ''' </summary>
    Private Sub EditItemRow(rowIndex As Integer, columnIndex As Integer, ByRef _
                     cancel As Boolean)

        Dim item As ItemText

        If rowIndex >= 0 Then
            Select Case columnIndex

                Case 2
                    item = New NORRARA.Visual.ItemText(String.Empty, _
                                                  String.Empty, _
                                                  String.Empty)
                    ' The lookup is filtered by the product code and by the numeric value of the
                    ' supplier name box.
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646610), item, _
                                          StringResources.GetCachedString(1276528882) & Replace(GetProductCodeBox().Text, "'", "''") & _
                                          StringResources.GetCachedString(1276528854) & _
                                          Val(GetSupplierNameBox().Text), _
                                          String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        ' A chosen entry writes its text to column 1 and stamps column 0 with the
                        ' current product code.
                        GetGeneralGrid().TextMatrix(rowIndex, 1) = item.Text
                        GetGeneralGrid().TextMatrix(rowIndex, 0) = GetProductCodeBox().Text
                    Else
                        cancel = True
                    End If
                    item = Nothing

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Refreshes columns 3 and 4 of a row after its code or number changes, reading the first
    ''' record that matches them.
    ''' </summary>
    Private Sub LoadItemDetails(rowIndex As Integer, columnIndex As Integer, force As Boolean)

        Dim records As Recordset

        records = Nothing

        If rowIndex >= 0 Then
            Select Case columnIndex

                Case 0, 1
                    With AppSession.GetDatabase()
                        ' A blank code in column 0 falls back to the product code box. Column 1 is
                        ' converted with Val, so non-numeric text becomes 0.
                        If .TBExecutaSql(StringResources.GetCachedString(1276528701) & _
                                         Replace(If(GetGeneralGrid().TextMatrix(rowIndex, 0) = String.Empty, _
                                             GetProductCodeBox().Text, _
                                             GetGeneralGrid().TextMatrix(rowIndex, 0)), "'", "''") & _
                                         StringResources.GetCachedString(1277097338) & Val(GetGeneralGrid().TextMatrix(rowIndex, 1)), _
                                         records, String.Empty, True, String.Empty, False) > 0 Then
                            GetGeneralGrid().TextMatrix(rowIndex, 3) = CStr(records.Value(StringResources.GetCachedString(1276822729)))
                            GetGeneralGrid().TextMatrix(rowIndex, 4) = CStr(records.Value(StringResources.GetCachedString(1277124178)))
                        Else
                            ' When no record matches, the dependent columns are blanked rather
                            ' than left stale.
                            GetGeneralGrid().TextMatrix(rowIndex, 3) = String.Empty
                            GetGeneralGrid().TextMatrix(rowIndex, 4) = String.Empty
                        End If
                    End With

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Opens the search form for the row only when the trimmed, lowercased action equals the
    ''' expected command text.
    ''' </summary>
    Private Sub SelectItem(rowIndex As Integer, columnIndex As Integer, _
                     action As String)

        Dim command As String

        command = LCase(Trim(action))
        If command = StringResources.GetCachedString(1276442442) Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.SearchForm4, False, False, True, True, _
                                                   StringResources.GetCachedString(1276646610), _
                                                   DialogMode.Normal, DialogResult.None) = True Then
                ' With a valid row, the search form is given the row's code (or the product code
                ' when it is blank) and its number, and then it loads that record.
                If rowIndex >= 0 Then
                    My.Forms.SearchForm4.SearchKeyTextBox.Text = If(Trim(GetGeneralGrid().TextMatrix(rowIndex, 0)) = String.Empty, GetProductCodeBox().Text, GetGeneralGrid().TextMatrix(rowIndex, 0))
                    My.Forms.SearchForm4.ValueTextBox.Text = Val(GetGeneralGrid().TextMatrix(rowIndex, 1))
                    My.Forms.SearchForm4.LoadRecord()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The date 1/1/1753 acts as the marker for "no due date given". A non-positive amount means
    ''' the value should be read from the table.
    ''' </summary>
    Public Sub AddItemRow(conditionCode As String, accountCode As Integer, amount As Double, Optional dueDate As Date = #1/1/1753#)
        Dim dateText As String
        Dim newRow As Integer
        ' The amount and the due date are both read from the same table row, keyed by condition
        ' code and account code.
        If amount <= 0 Then amount = ValEx(AppSession.GetDatabase().TBLerCampoTabela( _
                                               StringResources.GetCachedString(1277124178), _
                                               StringResources.GetCachedString(1276718919), _
                                               StringResources.GetCachedString(1276870961) & Replace(conditionCode, "'", "''") & _
                                               StringResources.GetCachedString(1276870915) & accountCode, _
                                               False))
        If dueDate <= #1/1/1753# Then
            dateText = AppSession.GetDatabase().TBLerCampoTabela( _
                                               StringResources.GetCachedString(1276822729), _
                                               StringResources.GetCachedString(1276718919), _
                                               StringResources.GetCachedString(1276870961) & Replace(conditionCode, "'", "''") & _
                                               StringResources.GetCachedString(1276870915) & accountCode, _
                                               False)
            ' When the stored text is not a date, dueDate keeps the marker value, and that value
            ' is written to the grid.
            If IsDate(dateText) Then dueDate = CDate(dateText)
        End If
        ' Column 2 of the new row is left empty.
        newRow = GetGeneralGrid().AddRow()
        GetGeneralGrid().TextMatrix(newRow, 0) = conditionCode
        GetGeneralGrid().TextMatrix(newRow, 1) = CStr(accountCode)
        GetGeneralGrid().TextMatrix(newRow, 3) = CStr(dueDate)
        GetGeneralGrid().TextMatrix(newRow, 4) = CStr(amount)
    End Sub

    ''' <summary>
    ''' Applies the lookup append to the product note box and then passes that same box to
    ''' SetBranchNameBox.
    ''' </summary>
    Private Sub FormatTextBox(sender As Object, e As EventArgs)
        Dim noteBox As TextBox = GetProductNoteText()
        FormStateHelpers.AppendLookupValue(noteBox, False, True)
        SetBranchNameBox(noteBox)
    End Sub

End Class
