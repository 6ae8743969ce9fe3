' Drives one record of the form, identified by the notes and description boxes plus the year typed
' in the search box, and most queries double single quotes when they put box text between quotes.
' Printing, grid edit handlers and context commands all read that same key, so those boxes must be
' filled before any of them runs. History-grid handlers fill defaults from BillingCalculator and
' database reads, while items-grid handlers look up stored dates and percentages. ConfirmAndCommit
' and ClearItemsIfConfirmed change the history grid and then save through SaveClick, which they
' bracket with IsProcessing and read back through Saved.
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms
Imports NORRARA.Geral
Imports NORRARA.Dados
Imports NORRARA.Formatacao
Imports NORRARA.Numeros

Partial Public NotInheritable Class RecordForm6
    Inherits System.Windows.Forms.Form

#Region "Declarações"

#End Region

    ''' <summary>
    ''' Builds an uppercase title from the month name and year of the end date picker and writes it
    ''' to the second code box, with the name box text in front when that box is not blank.
    ''' </summary>
    Public Sub SetPeriodTitle()
        Dim periodText As String

        ' MonthName follows the current culture, and ToUpper is applied to the whole joined
        ' string, so the " de " connector comes out uppercase too.
        periodText = ((MonthName(GetEndDatePicker().Value.Month) + " de ") & GetEndDatePicker().Value.Year).ToUpper

        ' Trim is used only for the blank test; the name goes into the title untrimmed, leading
        ' and trailing spaces included.
        If Trim(GetNameTextBox().Text) <> vbNullString Then
            GetCodeTextBox2().Text = GetNameTextBox().Text + " " + periodText
        Else
            GetCodeTextBox2().Text = periodText
        End If
    End Sub

    ''' <summary>
    ''' Checks that the record exists, asks for a print option, builds and sends the chosen report,
    ''' then may flag the record and finally calls ScrollarCaixas; cancelling the option dialog
    ''' skips everything after it.
    ''' </summary>
    Private Sub SaveRecord(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim builder As ReportBuilder2
        Dim firstText As String
        Dim secondText As String
        Dim choice As Integer
        Dim options() As String

        ' The condition requires ESCONDER = 0 plus the description, notes and year; Val turns a
        ' non-numeric year into 0, which then simply fails to match and shows the warning.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276710652), "ESCONDER = 0 AND CONTA = '" + Replace(GetDescriptionTextBox().Text, "'", "''") _
           & "' AND PATRIMONIO = '" + Replace(GetNotesTextBox().Text, "'", "''") _
           & "' AND ANO = " & Val(GetSearchTextBox().Text), True,
           StringResources.GetCachedString(1276682617)) = False Then
            MsgBox(StringResources.GetCachedString(1276529827),
                   MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        ' Only the labels of the option dialog; the Select below reacts to the numeric value
        ' returned, not to these strings.
        options =
        New String() {
            "Outras",
            "Imóveis",
            "Bens Móveis"}

        ' A result of -1 means the dialog was cancelled. A value outside 1 to 3 prints nothing,
        ' but the flag update and ScrollarCaixas below still run.
        choice = ReportHelper.ShowPrintOptions(options, Nothing, Me.Name, 0, 0, String.Empty, False)
        If choice <> -1 Then
            builder =
            New ReportBuilder2

            ' Every case follows the same order: ShowPrintPreview prepares the preview form,
            ' AddPage fills it, and FinishPrintOutput completes the output in the same mode, so
            ' AddPage must stay between the other two calls.
            Select Case choice
                ' Screen output of the summary report. The year goes in as a Double from Val,
                ' while the other cases pass CInt of it, which rounds halves to even (2.5 becomes
                ' 2, 3.5 becomes 4).
                Case 3
                    ReportHelper.ShowPrintPreview(ModosImpressao.NaTela)

                    With My.Forms.PrintPreviewForm
                        firstText =
                        builder.BuildSummaryReport(GetNotesTextBox().Text,
                                GetDescriptionTextBox().Text,
                                Val(GetSearchTextBox().Text),
                                True)

                        secondText =
                        String.Empty

                        ' The summary becomes the first text and the second is left empty.
                        .AddPage(firstText,
                             secondText, True, False)
                    End With

                    builder = Nothing
                    ReportHelper.FinishPrintOutput(ModosImpressao.NaTela,
                        True, False, False, String.Empty, False)
                Case 2
                    ReportHelper.ShowPrintPreview(ModosImpressao.NaTela)

                    With My.Forms.PrintPreviewForm
                        ' Screen output of a single report built with the flag False, passed as
                        ' the first AddPage text.
                        secondText =
                        builder.BuildReport(GetNotesTextBox().Text,
                                GetDescriptionTextBox().Text,
                                CInt(Val(GetSearchTextBox().Text)),
                                False,
                                ModosImpressao.NaTela)

                        firstText =
                        String.Empty

                        .AddPage(secondText, firstText, True, False)
                    End With

                    builder = Nothing
                    ReportHelper.FinishPrintOutput(ModosImpressao.NaTela,
                        True, False, False, String.Empty, False)
                Case 1
                    ' Printer output: the same report is built twice, with the flag False and then
                    ' True, and both texts go into one AddPage call.
                    ReportHelper.ShowPrintPreview(ModosImpressao.NaImpressora)

                    With My.Forms.PrintPreviewForm
                        firstText =
                        builder.BuildReport(GetNotesTextBox().Text,
                                GetDescriptionTextBox().Text,
                                CInt(Val(GetSearchTextBox().Text)),
                                False,
                                ModosImpressao.NaImpressora)

                        secondText =
                        builder.BuildReport(GetNotesTextBox().Text,
                                GetDescriptionTextBox().Text,
                                CInt(Val(GetSearchTextBox().Text)),
                                True,
                                ModosImpressao.NaImpressora)

                        .AddPage(firstText,
                             secondText, True, False)
                    End With

                    builder = Nothing
                    ReportHelper.FinishPrintOutput(ModosImpressao.NaImpressora,
                        True, False, False, String.Empty, False)
            End Select

            ' Runs after any non-cancelled choice, but only in video output mode or when
            ' ForceOutput is set; QuickSave switches to video mode so that this step runs.
            If AppSession.OutputMode = TiposSaida.SistemaQUADATROVideo OrElse AppSession.CurrentState.ForceOutput = True Then
                ' Writes the literal 'BA' through TBAlteraRegistro for the row matching the
                ' trimmed notes, the description and the year.
                AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276710652), "'BA'",
                    "CODIGO = '" & Replace(Trim(GetNotesTextBox().Text), "'", "''") &
                    StringResources.GetCachedString(1276881382) & Replace(GetDescriptionTextBox().Text, "'", "''") &
                    "' AND ANO = " & Val(GetSearchTextBox().Text),
                                     True, String.Empty)
            End If

            ' Called whenever the option dialog was not cancelled, whichever case ran.
            ScrollarCaixas()

            builder = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Switches AppSession.OutputMode to video so SaveRecord also runs its flag update, then sets
    ''' it to SistemasLegado whatever value it had before the call.
    ''' </summary>
    Private Sub QuickSave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppSession.OutputMode = TiposSaida.SistemaQUADATROVideo
        SaveRecord(GetPrintPreviewButton(), New System.EventArgs())
        AppSession.OutputMode = TiposSaida.SistemasLegado
    End Sub

    ''' <summary>
    ''' Handler taking a row, a column and a ByRef cancel flag; negative rows are ignored. For
    ''' column 4 it opens the lookup dialog and, on confirmation, writes the chosen text into column
    ''' 3, not column 4; closing the dialog sets cancel so the caller can abandon the edit.
    ''' </summary>
    Private Sub LookupRowDescription(ByVal row As Integer,
          ByVal col As Integer, ByRef cancel As Boolean)

        Dim item As ItemText

        If row < 0 Then Exit Sub

        Select Case col
            Case 4
                item = New ItemText("", "", "")

                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643783),
                       item, "",
                       "", AddressSearchForm.FieldSlot.None, String.Empty) Then

                    GetHistoryGrid().TextMatrix(row, 3) = item.Text
                Else
                    cancel = True
                End If

                item = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Fills defaults after a history-grid edit. A column 0 edit sets the value in column 2,
    ''' defaults column 1 and, if needed, column 3. A column 3 edit reads FORMULA_CALCULO for that
    ''' code into column 5.
    ''' </summary>
    Private Sub ApplyRowDefaults(ByVal row As Integer, ByVal col As Integer, ByVal cancelled As Boolean)
        If row < 0 Then Exit Sub

        Select Case col
            Case 0
                ' The value comes from LookupNumericValue for the current record and year, so it
                ' replaces whatever column 2 held before.
                GetHistoryGrid().SetValue(row, 2,
                              BillingCalculator.LookupNumericValue(GetDescriptionTextBox().Text,
                                  GetNotesTextBox().Text,
                                  Val(GetSearchTextBox().Text),
                                  False))

                If Trim(GetHistoryGrid().TextMatrix(row, 1)) = vbNullString Then
                    GetHistoryGrid().SetValue(row, 1, "Norma LC")
                End If

                ' Val of blank or non-numeric text is 0 and Nothing as a number is 0, so "", "0"
                ' and "abc" all count as empty and get the default.
                If Val(GetHistoryGrid().TextMatrix(row, 3)) = Nothing Then
                    GetHistoryGrid().SetValue(row, 3,
                                  BillingCalculator.GetPendingCount(False, 0))

                    ' Re-enters this handler as if column 3 had been edited, so column 5 gets its
                    ' formula for the default code. Case 3 does not recurse, so this goes only one
                    ' level deep.
                    ApplyRowDefaults(row, 3, False)
                End If
            Case 3
                GetHistoryGrid().SetValue(row, 5,
                       AppSession.GetDatabase().TBLerCampoTabela("FORMULA_CALCULO", StringResources.GetCachedString(1276706590),
                        StringResources.GetCachedString(1276644309) _
                        & Val(GetHistoryGrid().TextMatrix(row, 3)),
                                            False))
        End Select
    End Sub

    ''' <summary>
    ''' Runs a context-menu command on the history grid. The command is trimmed and lowercased
    ''' before matching, so " Criar " selects the "criar" case; unmatched commands do nothing.
    ''' </summary>
    Private Sub RunRowCommand(ByVal row As Integer,
          ByVal col As Integer, ByVal command As String)
        Dim item As ItemText
        Dim commandText As String
        Dim clientCode As Integer
        Dim rowIndex As Integer
        Dim total As Double

        commandText =
        LCase(Trim(command))

        Select Case commandText
            Case StringResources.GetCachedString(1276643783)
                ' Opens the ControlHandle form and, when it is shown and a row is given, copies
                ' that row's column 3 code into the form's code box.
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ControlHandle, False, False, True, True,
                       StringResources.GetCachedString(1276643783), 0, DialogResult.None) Then

                    If row >= 0 Then
                        My.Forms.ControlHandle.GetCodeTextBox().Text =
                        GetHistoryGrid().TextMatrix(row, 3)
                    End If
                End If
            Case StringResources.GetCachedString(1276643792)
                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm10, False, False, True, True,
                       StringResources.GetCachedString(1276643792), 0, DialogResult.None) Then

                    ' clientCode is a local that starts at 0 on each call, so if column 0 is not a
                    ' date, nothing is copied into the other form.
                    If row >= 0 Then
                        If IsDate(GetHistoryGrid().TextMatrix(row, 0)) Then
                            ' Reads REFERENCIA filtered by description, notes, the literal 2, the
                            ' row date converted by CDataDB and the year; Val turns a missing or
                            ' non-numeric result into 0.
                            clientCode =
                            Val(AppSession.GetDatabase().TBLerCampoTabela("REFERENCIA", StringResources.GetCachedString(1276705991),
                                        StringResources.GetCachedString(1276170634) _
                                        & Replace(GetDescriptionTextBox().Text, "'", "''") _
                                        & StringResources.GetCachedString(1276526288) _
                                        & Replace(GetNotesTextBox().Text, "'", "''") _
                                        & StringResources.GetCachedString(1276506537) _
                                        & 2 _
                                        & StringResources.GetCachedString(1276527304) _
                                        & AppSession.GetDatabase().CDataDB(GetHistoryGrid().TextMatrix(row, 0), True) _
                                        & " AND ANO = " _
                                        & Val(GetSearchTextBox().Text), False))
                        End If

                        If clientCode > 0 Then
                            My.Forms.RecordEditForm10.GetClientCodeBox().Text =
                            clientCode
                        End If
                    End If
                End If
            ' Needs "Criar" permission; without it the command ends silently here.
            ' Initialize(False) runs first so that values copied afterwards are not wiped.
            Case "criar"
                If AccessControl.CheckAccess(StringResources.GetCachedString(1276647086), "Criar", _
                DialogMode.Normal, True, String.Empty, False) = False Then _
                    Exit Sub

                My.Forms.EntryForm.Initialize(False)

                ' Copies columns 3 and 6 of the grid's current row (not the row argument) and
                ' loads the entry only when that row index is inside the grid; otherwise the form
                ' opens blank.
                If GetHistoryGrid().Row >= 0 And _
                    GetHistoryGrid().Row < GetHistoryGrid().Rows Then

                    My.Forms.EntryForm.seriesBox().Text =
                    GetHistoryGrid().TextMatrix(GetHistoryGrid().Row, 3)

                    My.Forms.EntryForm.accountCodeBox().Text =
                    GetHistoryGrid().TextMatrix(GetHistoryGrid().Row, 6)

                    My.Forms.EntryForm.LoadRecord()
                End If

                FormStateHelpers.ShowOrActivateForm(My.Forms.EntryForm, False, False, True, True,
                    StringResources.GetCachedString(1276647086), 0, DialogResult.None)
                Exit Sub
            ' Creates a payment entry from this record. It requires a positive amount in the phone
            ' box, "Criar" permission, a lookup choice and a positive receipt number, in that
            ' order, and leaves at the first one that fails.
            Case "valor pago"
                If ValEx(GetPhoneTextBox().Text) <= 0 Then
                    MsgBox("Preencha o Patrimônio Anterior para este " +
                           "Registro",
                           MsgBoxStyle.Exclamation, "")
                    Exit Sub
                End If

                If AccessControl.CheckAccess(StringResources.GetCachedString(1276647086), "Criar",
                   DialogMode.Normal, True,
                   System.String.Empty, False) = False Then

                    Exit Sub
                End If

                item =
                New ItemText("", "", "")

                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643783),
                       item, "", "", AddressSearchForm.FieldSlot.None, String.Empty) = False Then
                    item = Nothing
                    Exit Sub
                End If

                Dim receipt As String =
                String.Empty

                ' receipt starts empty, whose Val is 0, so the prompt always appears at least
                ' once; inputs such as "0" or "abc" ask again, and only cancelling the prompt
                ' breaks out without a valid number.
                Do While Val(receipt) <= 0
                    If Digitar("Comprovante",
                        "Informe o comprovante de pagamento da amortização " _
                        & "da dívida.", receipt, 9, TiposDados.Numero) = False Then
                        item = Nothing
                        Exit Sub
                    End If
                Loop

                ' The series and account boxes are filled before LoadRecord, so those are the
                ' values the entry is loaded from.
                My.Forms.EntryForm.Initialize(False)
                My.Forms.EntryForm.seriesBox().Text = item.Text
                My.Forms.EntryForm.accountCodeBox().Text = Val(receipt)

                My.Forms.EntryForm.LoadRecord()

                ' Customer code, item name and the added row are set after LoadRecord, so they are
                ' what stays in the form whatever LoadRecord filled in.
                My.Forms.EntryForm.customerCodeBox().Text = GetSearchTextBox().Text

                My.Forms.EntryForm.itemNameBox().Text =
                GetCodeTextBox().Text

                My.Forms.EntryForm.AddRow2(GetDescriptionTextBox().Text,
                           GetNotesTextBox().Text,
                           ValEx(GetPhoneTextBox().Text))

                FormStateHelpers.ShowOrActivateForm(My.Forms.EntryForm, False, False, True, True,
                    StringResources.GetCachedString(1276647086), 0, DialogResult.None)
            ' Sums column 2 over every row with ValEx. With no rows or a total of 0 or less, no
            ' question is asked. For example, 120.50 and 79.50 give 200.00, shown with two
            ' decimals.
            Case "ir"
                total =
                Nothing

                For rowIndex = 0 To GetHistoryGrid().Rows - 1
                    total +=
                    ValEx(GetHistoryGrid().TextMatrix(rowIndex, 2))
                Next

                If total > 0 Then
                    If MsgBox_Pergunta("O I.R.R.F. Total desta declaração é de " &
                                       Formata_Numeros(total, 2) &
                                       " Deseja copiá-lo para a área de transferência?") Then

                        ' The clipboard receives the raw Double, not the two-decimal text shown in
                        ' the question.
                        CopiaTextoClipboard(total)
                    End If
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Adds a credit row, saves, and returns whether SaveClick marked the form as saved; it returns
    ''' False without changes if the user declines the question.
    ''' </summary>
    Public Function ConfirmAndCommit(ByVal entryDate As Date, ByVal askConfirmation As Boolean,
       ByVal skipAdjust As Boolean, ByVal remark As String,
       ByVal expenseCode As Integer, ByVal amount As Double) As Boolean

        ConfirmAndCommit = False

        If askConfirmation = False OrElse
        MsgBox_Pergunta("Deseja incluir um novo crédito?") Then

            Dim currentValue As Double

            currentValue =
            BillingCalculator.LookupNumericValue(GetDescriptionTextBox().Text, GetNotesTextBox().Text, _
            Val(GetSearchTextBox().Text), False)

            ' An amount of 0 or less is replaced by the current value, so no adjustment is made.
            If amount <= 0 Then
                amount = currentValue
            Else
                ' When a smaller positive amount is given and skipAdjust is False, the shortfall
                ' is added to the contact notes box. Example: current value 100, amount 80 and box
                ' value 5 give 5 + 20 = 25, written with two decimals.
                If ValEx(amount) < ValEx(currentValue) AndAlso _
                skipAdjust = False Then

                    GetContactNotesTextBox().Text =
                    ReportHelper.FormatTwoDecimals(ValEx(GetContactNotesTextBox().Text) + (currentValue - amount), String.Empty)
                End If
            End If

            ' expenseCode of 0 or less falls back to GetPendingCount, so AddGridRow never gets -1
            ' from here.
            If expenseCode <= 0 Then
                expenseCode = BillingCalculator.GetPendingCount(False, 0)
            End If

            ' If the current value was also 0 or less, no row is added, but the save below still
            ' runs.
            If (amount > 0) Then _
                AddGridRow(entryDate, amount,
                    remark, expenseCode)

            ' Saved is cleared before SaveClick so that a True left by an earlier save is not
            ' returned; IsProcessing is set around the call and reset afterwards.
            Me.IsProcessing = True
            Me.Saved = False

            SaveClick(Nothing, Nothing)

            Me.IsProcessing = False

            ConfirmAndCommit = Me.Saved
        End If
    End Function

    ''' <summary>
    ''' Returns True without touching the grid when the stored ESCONDER value is 0, empty or
    ''' non-numeric. Otherwise, once confirmed, it clears every history row and saves as
    ''' ConfirmAndCommit does. A declined question returns False.
    ''' </summary>
    Public Function ClearItemsIfConfirmed(ByVal askConfirmation As Boolean) As Boolean
        ClearItemsIfConfirmed = False

        If Val(AppSession.GetDatabase().TBLerCampoTabela("ESCONDER",
                         StringResources.GetCachedString(1276709989),
                         "CODIGO = '" & Replace(GetNotesTextBox().Text, "'", "''") & StringResources.GetCachedString(1276881382) & _
                         Replace(GetDescriptionTextBox().Text, "'", "''") & "' AND ANO = " & Val(GetSearchTextBox().Text),
                         False)) = Nothing Then

            ClearItemsIfConfirmed = True
        Else
            If askConfirmation = False OrElse
            MsgBox_Pergunta("Deseja zerar os créditos arrecadados?") Then
                ' All rows are removed before saving, so the save writes an empty history for this
                ' record.
                GetHistoryGrid().ClearRows()

                Me.IsProcessing = True
                Me.Saved = False

                SaveClick(Nothing, Nothing)

                Me.IsProcessing = False

                ClearItemsIfConfirmed = Me.Saved
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes a new history row: the value passed as sender goes into column 0, ComprovRenda into
    ''' column 2, ReferenciaLegal into column 1 and Despesa into column 3.
    ''' </summary>
    Public Sub AddGridRow(ByVal sender As Object, ByVal ComprovRenda As Double,
         ByVal ReferenciaLegal As String, ByVal Despesa As Integer)
        Dim newRow As Integer

        ' Only -1 is replaced by GetPendingCount; 0 or other negative codes are stored unchanged.
        If Despesa = -1 Then
            Despesa = BillingCalculator.GetPendingCount(False, 0)
        End If

        newRow =
        GetHistoryGrid().AddRow()

        GetHistoryGrid().SetValue(newRow, 0, sender)
        GetHistoryGrid().SetValue(newRow, 2, ComprovRenda)
        GetHistoryGrid().SetValue(newRow, 1, ReferenciaLegal)
        GetHistoryGrid().SetValue(newRow, 3, Despesa)
    End Sub

    ''' <summary>
    ''' Adds an items-grid row. A percentage of 0 or less and a date at or before the optional
    ''' default are filled from the stored row for the same code, declaration and year.
    ''' </summary>
    Public Sub AddDetailRow(ByVal Codigo As String, ByVal Declaracao As Integer,
           ByVal Percentual As Double,
           Optional ByVal [Data] As Date = #1/1/1753#)

        If Percentual <= 0 Then
            Percentual =
            ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277124178),
                        StringResources.GetCachedString(1276743249),
                        "CODIGO = '" _
                        & Replace(Codigo, "'", "''") _
                        & "' AND DECLARACAO = " _
                        & Declaracao _
                        & " AND ANO = " _
                        & Val(GetSearchTextBox().Text),
                False))
        End If

        Dim storedDate As String

        ' A date passed at or before the optional default is replaced by the stored DATA when that
        ' parses as a date; otherwise the default itself is written into column 3.
        If [Data] <= #1/1/1753# Then
            storedDate = AppSession.GetDatabase().TBLerCampoTabela("DATA",
                        StringResources.GetCachedString(1276743249),
                        "CODIGO = '" _
                        & Replace(Codigo, "'", "''") _
                        & "' AND DECLARACAO = " _
                        & Declaracao _
                        & " AND ANO = " _
                        & Val(GetSearchTextBox().Text),
                False)

            If IsDate(storedDate) = True Then
                [Data] =
                storedDate
            End If
        End If

        Dim newRow As Integer

        newRow =
        GetItemsGrid().AddRow

        ' Column 2 is left empty here; EditDetailItem works with column 2 through its lookup
        ' dialog.
        GetItemsGrid().SetValue(newRow, 0, Codigo)
        GetItemsGrid().SetValue(newRow, 1, Declaracao)
        GetItemsGrid().SetValue(newRow, 3, [Data])
        GetItemsGrid().SetValue(newRow, 4, Percentual)
    End Sub

    ''' <summary>
    ''' For a new record, clears the document box and sets the phone box to a fixed formatted value.
    ''' Otherwise it reloads the amount from BillingCalculator and the OBSERVACAO text for the
    ''' current record and year.
    ''' </summary>
    Private Sub ResetInputs(ByVal isNew As Boolean)

        If isNew = True Then
            GetDocumentTextBox().Text = vbNullString
            GetPhoneTextBox().Text =
            ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            Exit Sub
        End If

        GetPhoneTextBox().Text =
        ReportHelper.FormatTwoDecimals(BillingCalculator.LookupNumericValue(GetDescriptionTextBox().Text, GetNotesTextBox().Text, _
        Val(GetSearchTextBox().Text), False), String.Empty)

        GetDocumentTextBox().Text = _
            AppSession.GetDatabase().TBLerCampoTabela("OBSERVACAO",
                     StringResources.GetCachedString(1276709989),
                     "CODIGO = '" & Replace(GetNotesTextBox().Text, "'", "''") & StringResources.GetCachedString(1276881382) & _
                     Replace(GetDescriptionTextBox().Text, "'", "''") & "' AND ANO = " & Val(GetSearchTextBox().Text),
                     False)

    End Sub

    ''' <summary>
    ''' Delegates entirely to SaveData.
    ''' </summary>
    Private Sub ReloadTotals()

        SaveData()
    End Sub

    ''' <summary>
    ''' For column 2, opens a lookup whose caption includes the notes text and year; on confirmation
    ''' it writes the notes into column 0 and the chosen text into column 1, otherwise it sets
    ''' cancel.
    ''' </summary>
    Private Sub EditDetailItem(ByVal row As Integer,
          ByVal col As Integer, ByRef cancel As Boolean)

        If row < 0 Then Exit Sub

        Select Case col
            Case 2
                Dim item As ItemText

                item =
                New ItemText("", "", "")

                If FormStateHelpers.ShowLookupDialog("VALOR PAGO NO ANO",
                   item, " A PARTIR DO EXERCÍCIO " _
                   & GetNotesTextBox().Text _
                   & " PARA A DÍVIDA NO ANO " _
                   & Val(GetSearchTextBox().Text), "", AddressSearchForm.FieldSlot.None, String.Empty) Then

                    GetItemsGrid().SetValue(row, 0, GetNotesTextBox().Text)
                    GetItemsGrid().SetValue(row, 1, item.Text)
                Else
                    cancel = True
                End If

                item = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' After column 0 or 1 changes, refreshes the date (column 3) and percentage (column 4) from
    ''' the database; a declaration of 0 or less, or a query with no rows, clears both.
    ''' </summary>
    Private Sub RefreshDetailRow(ByVal row As Integer,
          ByVal col As Integer, ByVal cancelled As Boolean)

        Dim records As Recordset
        Dim sql As String

        If row < 0 Then Exit Sub

        Select Case col
            Case 0, 1
                If Val(GetItemsGrid().TextMatrix(row, 1)) <= 0 Then
                    GetItemsGrid().SetValue(row, 3, String.Empty)
                    GetItemsGrid().SetValue(row, 4, String.Empty)
                Else
                    With AppSession.GetDatabase()
                        ' An empty column 0 falls back to the notes box; the test compares the
                        ' text without trimming, so a column holding only spaces is used as the
                        ' code.
                        sql = StringResources.GetCachedString(1276530995) _
                              & Replace(If(GetItemsGrid().TextMatrix(row, 0) =
                                    vbNullString,
                                    GetNotesTextBox().Text,
                                    GetItemsGrid().TextMatrix(row, 0)), "'", "''") _
                              & "' AND DECLARACAO = " _
                              & Val(GetItemsGrid().TextMatrix(row, 1)) _
                              & " AND ANO = " _
                              & Val(GetSearchTextBox().Text)

                        ' A positive count from TBExecutaSql means rows came back; the values are
                        ' read from the recordset as it stands after the query.
                        If .TBExecutaSql(sql, records) > 0 Then
                            GetItemsGrid().SetValue(row, 3, _
                                          records.Value("DATA"))

                            GetItemsGrid().SetValue(row, 4, _
                                          records.Value(StringResources.GetCachedString(1277124178)))
                        Else
                            GetItemsGrid().SetValue(row, 3, String.Empty)
                            GetItemsGrid().SetValue(row, 4, String.Empty)
                        End If
                    End With
                End If
        End Select
    End Sub

    ''' <summary>
    ''' On the "resgates" command, opens the selection form and fills its code, declaration and year
    ''' from the given row before loading it; negative rows only open the form.
    ''' </summary>
    Private Sub SelectDetailItem(ByVal row As Integer,
          ByVal col As Integer, ByVal command As String)

        If LCase(Trim(command)) = "resgates" Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.ItemSelectionForm, False, False, True, True,
                "VALOR PAGO NO ANO", 0, DialogResult.None) = True Then

                If row >= 0 Then
                    ' Here the blank test trims column 0, so a column of spaces falls back to the
                    ' notes box, unlike in RefreshDetailRow.
                    My.Forms.ItemSelectionForm.GetVisualTextBox04().Text =
                    If(Trim(GetItemsGrid().TextMatrix(row, 0)) = vbNullString,
                        GetNotesTextBox().Text,
                        GetItemsGrid().TextMatrix(row, 0))

                    My.Forms.ItemSelectionForm.GetVisualTextBox05().Text =
                    Val(GetItemsGrid().TextMatrix(row, 1))

                    My.Forms.ItemSelectionForm.GetVisualTextBox01().Text =
                    GetSearchTextBox().Text

                    My.Forms.ItemSelectionForm.LoadRecord()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads PATRIMONIO for the balance number, then shows the limit, expiry and type controls only
    ''' when the balance is positive.
    ''' </summary>
    Private Sub RefreshPanelVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs)

        GetPatrimonyTextBox().Text =
        AppSession.GetDatabase().TBLerCampoTabela("PATRIMONIO", StringResources.GetCachedString(1276682506),
                                    StringResources.GetCachedString(1276644309) & Val(GetBalanceTextBox().Text),
                                    False)

        If Val(GetBalanceTextBox().Text) > 0 Then
            GetLimitLabel().Visible = True
            CType(GetLimitTextBox(), System.Windows.Forms.Control).Visible = True
            GetExpiryLabel().Visible = True
            GetTypeComboBox().Visible = True

            ' Both branches call OnTypeChanged so the controls that depend on the type combo
            ' follow the new visibility.
            OnTypeChanged(GetTypeComboBox(), New System.EventArgs())
        Else
            GetLimitLabel().Visible = False
            CType(GetLimitTextBox(), System.Windows.Forms.Control).Visible = False
            GetExpiryLabel().Visible = False
            GetTypeComboBox().Visible = False

            ' The combo is reset to its first entry before being hidden, so OnTypeChanged sees
            ' that entry.
            GetTypeComboBox().SelectedIndex = 0

            OnTypeChanged(GetTypeComboBox(), New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' On a link click, opens the adjustment form and, when it is shown, copies the balance text
    ''' into its code box.
    ''' </summary>
    Public Sub ChooseLinkTarget(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm19, False, False, True, True,
                   "VALOR PAGO LANÇADO NO AJUSTE", 0, DialogResult.None) = True Then
            My.Forms.RecordEditForm19.CodeTextBox().Text =
            GetBalanceTextBox().Text
        End If
    End Sub

    Private Sub EditRemark(sender As Object, e As EventArgs)
        ' Held as Object so it can be passed to the lookup dialog as its item argument.
        Dim balanceBox As Object = GetBalanceTextBox()

        ' Whatever the variable holds after the dialog is stored back. The cast requires it to
        ' still be a NORRARA.Visual.TextBox.
        FormStateHelpers.ShowLookupDialog("VALOR PAGO LANÇADO NO AJUSTE", balanceBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
        SetBalanceTextBox(CType(balanceBox, NORRARA.Visual.TextBox))
    End Sub
End Class
