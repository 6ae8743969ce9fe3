' Loads record files for a selected period, shows them in a checkable grid, and writes the checked
' rows back into the database. The period list is filled by Initialize, and choosing a period
' loads its folder and the `_BaseArq` value. LoadButton_Click picks a reader class from a numeric
' code stored for the period, then calls ReadReturnFiles or ReadCombinedReturnFiles, which rename
' and merge the matching files and parse them into Person entries. Those entries are filtered
' against the database and placed in grid columns 1–29. ProcessButton_Click reads the same column
' indexes back and saves each checked row through a hidden RecordEditForm3. Changing the period or
' either check box hides the grid, so the user must load again before processing.
Imports System.Text

Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual

''' <summary>
''' Form that ties the period combo, the folder box, the record grid and the process, print and edit
''' actions together. Nothing is loaded until Form_Load calls Initialize.
''' </summary>
Public NotInheritable Class RecordImportForm
    ''' <summary>
    ''' Integer read from a database field for the selected period in
    ''' PeriodCombo_SelectedIndexChanged. ProcessButton_Click sets it to -1 when no matching record
    ''' exists, then passes it to every AddPayment call.
    ''' </summary>
    Private _BaseArq As Integer
    ''' <summary>
    ''' Set at the end of Initialize, so later calls return at once unless Forcar is True.
    ''' </summary>
    Private _Inicializado As Boolean

    ''' <summary>
    ''' Only builds the designer controls; the combo, grid columns and settings are filled later,
    ''' when Form_Load runs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs on every selection change and also directly from Initialize. It refreshes the folder
    ''' box and `_BaseArq` for the period now selected.
    ''' </summary>
    Private Sub PeriodCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PeriodCombo.SelectedIndexChanged
        ' Initialize disables the combo while it clears and refills the items, so selection
        ' changes made during the refill do nothing here. Initialize then calls this handler
        ' itself once the combo is enabled again.
        If Not PeriodCombo.Enabled Then Exit Sub

        ' Desfaz a grade
        ShowGrid(False)

        ' With an empty list, the search button stays disabled, so no folder can be chosen or
        ' stored without a period.
        If PeriodCombo.Items.Count > 0 Then
            ' Val takes only the leading number of the item text; an item starting "15" followed
            ' by a non-digit gives the key "15". The folder stored under that key by
            ' SearchButton_Click is shown, or an empty string if none was stored.
            DirectoryBox.Text = ArquivosIni.LeINI(StringResources.GetCachedString(1275706693), CStr(Val(PeriodCombo.Text)), AppSession.Session.IniFile, True, "")

            ' The field for this period is kept in `_BaseArq`, because ProcessButton_Click needs
            ' it later to check for a record and to pass to AddPayment.
            _BaseArq = CInt(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276501577), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & CStr(Val(PeriodCombo.Text)), False))

            ' Search is enabled only once a period exists, because the folder it stores is keyed
            ' by the period number.
            SearchButton.Enabled = True
        Else
            SearchButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' ArchiveCheck is only read while files are chosen during loading, so changing it hides the
    ''' grid and forces a new load.
    ''' </summary>
    Private Sub ArchiveCheck_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ArchiveCheck.CheckedChanged
        ShowGrid(False)
    End Sub

    ''' <summary>
    ''' PendingCheck is only applied as a row filter in LoadButton_Click, so toggling it hides the
    ''' grid until the rows are loaded again.
    ''' </summary>
    Private Sub PendingCheck_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PendingCheck.CheckedChanged
        ShowGrid(False)
    End Sub

    ''' <summary>
    ''' Works in two passes over the grid. The first pass checks every checked row and writes it to
    ''' a table, stopping at the first row that fails a check. The second pass, which runs only
    ''' after the user confirms, opens each checked row in a hidden RecordEditForm3, adjusts its
    ''' fields from the grid and saves it.
    ''' </summary>
    Private Sub ProcessButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ProcessButton.Click
        Dim row As Integer
        Dim editForm As RecordEditForm3
        Dim index As Integer
        Dim notes As String
        Dim paymentDate As Date
        Dim note As String
        Dim count As Integer = 0
        Dim status As Integer
        Dim message As String

        ' First pass: rows written before a failing row stay written, because the loop exits at
        ' once when a check fails.
        For row = 0 To RecordGrid.Rows - 1
            If RecordGrid.CellChecked(row, 0) Then
                ' A row must match an existing record, looked up by the name in column 1 and the
                ' code in column 2. Single quotes in the name are doubled so the text stays inside
                ' the SQL literal.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276870961) & Replace(RecordGrid.TextMatrix(row, 1), "'", "''") & StringResources.GetCachedString(1276870915) & Numeros.ValExStr(RecordGrid.TextMatrix(row, 2), True), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275706016) & RecordGrid.TextMatrix(row, 1) & StringResources.GetCachedString(1276362861) & Numeros.ValExStr(RecordGrid.TextMatrix(row, 2), True) & StringResources.GetCachedString(1275706045), MsgBoxStyle.Exclamation, "")
                    Forms.Foco(RecordGrid, True, True)
                    Exit Sub
                End If

                ' The status comes back as text and goes through Val, so an empty field counts as
                ' 0 and passes the next two checks.
                status = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276735917), StringResources.GetCachedString(1276870961) & Replace(RecordGrid.TextMatrix(row, 1), "'", "''") & StringResources.GetCachedString(1276870915) & Numeros.ValExStr(RecordGrid.TextMatrix(row, 2), True), False)))

                ' Status 1 rejects the row, and the whole pass stops.
                If status = 1 Then
                    Geral.MsgBox(StringResources.GetCachedString(1275706016) & RecordGrid.TextMatrix(row, 1) & StringResources.GetCachedString(1276362861) & Numeros.ValExStr(RecordGrid.TextMatrix(row, 2), True) & StringResources.GetCachedString(1275706066), MsgBoxStyle.Exclamation, "")
                    Forms.Foco(RecordGrid, True, True)
                    Exit Sub
                End If

                ' In VB, And binds tighter than Or, so with status 3 this reads as: either none of
                ' flags 19, 20, 21 and 23 is checked and column 28 is 8, or flag 22 is checked.
                ' With status 3 and only column 22 ticked, the row is rejected. With column 19
                ' ticked and column 28 equal to 8, the row passes.
                If status = 3 AndAlso (Not (RecordGrid.CellChecked(row, 21) Or RecordGrid.CellChecked(row, 23) Or RecordGrid.CellChecked(row, 19) Or RecordGrid.CellChecked(row, 20)) And Val(RecordGrid.TextMatrix(row, 28)) = 8 Or RecordGrid.CellChecked(row, 22)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275706016) & RecordGrid.TextMatrix(row, 1) & StringResources.GetCachedString(1276362861) & Numeros.ValExStr(RecordGrid.TextMatrix(row, 2), True) & StringResources.GetCachedString(1275705957), MsgBoxStyle.Exclamation, "")
                    Forms.Foco(RecordGrid, True, True)
                    Exit Sub
                End If

                ' Counts rows actually written. Every checked row either ends the method or
                ' reaches this line, so a count of zero means nothing was checked.
                count += 1
                ' Cleared before each write because TBGravaRegistro receives it as the message
                ' argument.
                message = ""

                ' Field names and values are paired by position: 26 names and 26 values. Flags
                ' 19–23 are stored as 1 or 0. Column 7 is formatted directly. Column 8 goes
                ' through a late-bound method on Formatacao whose name comes from a resource
                ' string, and falls back to 1/1/1753 when it is not a date. PrintReport reads
                ' several of these same field names back.
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276753239),
                    New String() {StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1275697204), StringResources.GetCachedString(1275697163), StringResources.GetCachedString(1276360726), StringResources.GetCachedString(1276623758), StringResources.GetCachedString(1275697251), StringResources.GetCachedString(1276527834), StringResources.GetCachedString(1276527672), StringResources.GetCachedString(1276535943), StringResources.GetCachedString(1275697263), StringResources.GetCachedString(1276872131), StringResources.GetCachedString(1275697277), StringResources.GetCachedString(1275697234), StringResources.GetCachedString(1275697568), StringResources.GetCachedString(1276848453), StringResources.GetCachedString(1275697585), StringResources.GetCachedString(1275697542), StringResources.GetCachedString(1276867912), StringResources.GetCachedString(1275697548), StringResources.GetCachedString(1275697635), StringResources.GetCachedString(1275697652), StringResources.GetCachedString(1276615065), StringResources.GetCachedString(1275697609), StringResources.GetCachedString(1275706250)},
                    New Object() {RecordGrid.TextMatrix(row, 1),
                        Numeros.ValEx(RecordGrid.TextMatrix(row, 2), CType(0, Numeros.TiposNumerosValEx)),
                        Numeros.ValEx(RecordGrid.TextMatrix(row, 9), CType(0, Numeros.TiposNumerosValEx)),
                        RecordGrid.TextMatrix(row, 5),
                        Numeros.ValEx(RecordGrid.TextMatrix(row, 12), CType(0, Numeros.TiposNumerosValEx)),
                        If(RecordGrid.CellChecked(row, 19), 1, 0),
                        If(RecordGrid.CellChecked(row, 20), 1, 0),
                        If(RecordGrid.CellChecked(row, 21), 1, 0),
                        If(RecordGrid.CellChecked(row, 22), 1, 0),
                        If(RecordGrid.CellChecked(row, 23), 1, 0),
                        RecordGrid.TextMatrix(row, 24),
                        Val(RecordGrid.TextMatrix(row, 25)),
                        RecordGrid.TextMatrix(row, 26),
                        RecordGrid.TextMatrix(row, 28),
                        RecordGrid.TextMatrix(row, 29),
                        Numeros.ValEx(RecordGrid.TextMatrix(row, 13), CType(0, Numeros.TiposNumerosValEx)),
                        Numeros.ValEx(RecordGrid.TextMatrix(row, 14), CType(0, Numeros.TiposNumerosValEx)),
                        Numeros.ValEx(RecordGrid.TextMatrix(row, 15), CType(0, Numeros.TiposNumerosValEx)),
                        Numeros.ValEx(RecordGrid.TextMatrix(row, 16), CType(0, Numeros.TiposNumerosValEx)),
                        Numeros.ValEx(RecordGrid.TextMatrix(row, 10), CType(0, Numeros.TiposNumerosValEx)),
                        Numeros.ValEx(RecordGrid.TextMatrix(row, 11), CType(0, Numeros.TiposNumerosValEx)),
                        Numeros.ValEx(RecordGrid.TextMatrix(row, 17), CType(0, Numeros.TiposNumerosValEx)),
                        Numeros.ValEx(RecordGrid.TextMatrix(row, 18), CType(0, Numeros.TiposNumerosValEx)),
                        Formatacao.Formata_Data(RecordGrid.TextMatrix(row, 7), CType(3, Formatacao.FormatoDatas), False),
                        Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220), New Object() {If(IsDate(RecordGrid.TextMatrix(row, 8)), RecordGrid.TextMatrix(row, 8), CObj(#1/1/1753#)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing),
                        Numeros.ValBigInt(RecordGrid.TextMatrix(row, 27))},
                    message, False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, "", "")
            End If
        Next

        ' Shows a message and stops when no row was checked, so the confirmation and the second
        ' pass are never reached.
        If count <= 0 Then
            Geral.MsgBox(StringResources.GetCachedString(1275706271), MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        ' The second pass runs only when the question call returns True.
        If Geral.MsgBox_Pergunta(StringResources.GetCachedString(1275706322), MsgBoxStyle.OkOnly, "") Then
            ' When no record matches `_BaseArq`, -1 is passed to AddPayment instead of the stale
            ' value.
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & CStr(_BaseArq), True, StringResources.GetCachedString(1276682617)) Then
                _BaseArq = -1
            End If

            ' The progress maximum is the full row count, because Update is called for every row,
            ' checked or not, at the end of the loop.
            AppSession.ProgressPopup.Show(RecordGrid.Rows, "", "", True, True)
            Forms.Cursor(Cursors.WaitCursor, Nothing)
            ' The form is disabled for the whole loop so no other button can start while records
            ' are being saved.
            Me.Enabled = False

            ' A single hidden RecordEditForm3 is created and reused for every row. It is never
            ' shown, and it is only closed after the loop.
            editForm = New RecordEditForm3()
            editForm.Initialize(False)
            editForm.Visible = False
            editForm.IsPreviewOn = True
            editForm.IsLocked = True

            For index = 0 To RecordGrid.Rows - 1
                If RecordGrid.CellChecked(index, 0) Then
                    ' The status is read again for this pass. A row with status 1 and flag 20 is
                    ' skipped with a message, but unlike the first pass the loop goes on to the
                    ' next row.
                    If CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276735917), StringResources.GetCachedString(1276870961) & Replace(RecordGrid.TextMatrix(index, 1), "'", "''") & StringResources.GetCachedString(1276870915) & Numeros.ValExStr(RecordGrid.TextMatrix(index, 2), True), False))) = 1 AndAlso RecordGrid.CellChecked(index, 20) Then
                        Geral.MsgBox(StringResources.GetCachedString(1275706016) & RecordGrid.TextMatrix(index, 1) & StringResources.GetCachedString(1276362861) & Numeros.ValExStr(RecordGrid.TextMatrix(index, 2), True) & StringResources.GetCachedString(1275706134), MsgBoxStyle.Exclamation, "")
                    Else
                        ' Because the same form is reused, these flags and the filter check are
                        ' reset before each row so nothing carries over from the previous record.
                        editForm.IsConfirmed = False
                        editForm.IsLocked = True
                        editForm.GetFilterCheck.Checked = False
                        ' The name and code must be in their boxes before LoadRecord, which loads
                        ' the record that the edits below change.
                        editForm.GetProductCodeBox.Text = RecordGrid.TextMatrix(index, 1)
                        editForm.GetCodeBox.Text = CStr(Numeros.ValEx(RecordGrid.TextMatrix(index, 2), CType(0, Numeros.TiposNumerosValEx)))
                        editForm.LoadRecord()

                        ' Column 7 holds an empty string when LoadButton_Click saw a date at or
                        ' before 1/1/1753, so 1/1/1753 is used again here as the empty date.
                        If IsDate(RecordGrid.TextMatrix(index, 7)) Then
                            paymentDate = CDate(RecordGrid.TextMatrix(index, 7))
                        Else
                            paymentDate = #1/1/1753#
                        End If

                        ' Collects the text for every change made below. It is appended to the
                        ' product note just before saving.
                        notes = ""

                        ' The bank box is filled with the period number only when the loaded
                        ' record left it empty.
                        If editForm.GetBankBox.Text = "" Then
                            editForm.GetBankBox.Text = CStr(Val(PeriodCombo.Text))
                        End If

                        ' When the confirm check is off after loading, the date picker is set to
                        ' the empty date and a note line is added.
                        If Not editForm.GetConfirmCheck.Checked Then
                            editForm.GetStartDatePicker2.Value = #1/1/1753#
                            notes &= StringResources.GetCachedString(1275705597)
                        End If

                        ' Flags 19, 22 and 23 are checked separately, so a row with several of
                        ' them sets each check, each date picker and each note line, all using the
                        ' same date.
                        If RecordGrid.CellChecked(index, 19) Then
                            editForm.GetExportCheck.Checked = True
                            editForm.GetPaymentDatePicker.Value = paymentDate
                            notes = notes & StringResources.GetCachedString(1275705396) & Formatacao.Formata_Data(paymentDate, CType(3, Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276644135)
                        End If

                        If RecordGrid.CellChecked(index, 22) Then
                            editForm.GetRetainedCheck.Checked = True
                            editForm.GetDueDatePicker.Value = paymentDate
                            notes = notes & StringResources.GetCachedString(1275705370) & Formatacao.Formata_Data(paymentDate, CType(3, Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276644135)
                        End If

                        If RecordGrid.CellChecked(index, 23) Then
                            editForm.GetPartnerCheck.Checked = True
                            editForm.GetIssueDatePicker.Value = paymentDate
                            notes = notes & StringResources.GetCachedString(1275705464) & Formatacao.Formata_Data(paymentDate, CType(3, Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276644135)
                        End If

                        ' Column 27 fills the period box only when the loaded value is zero or
                        ' less; a positive value that is already there is kept.
                        If Numeros.ValBigInt(editForm.GetPeriodTextBox.Text) <= 0 Then
                            editForm.GetPeriodTextBox.Text = CStr(Numeros.ValBigInt(RecordGrid.TextMatrix(index, 27)))
                        End If

                        ' Column 12 is added to the number already in the box, not put in its
                        ' place. A box holding 100.5 and a column holding 20 gives "120.5".
                        editForm.GetStatusFilterText.Text = CStr(Numeros.ValEx(editForm.GetStatusFilterText.Text, CType(0, Numeros.TiposNumerosValEx)) + Numeros.ValEx(RecordGrid.TextMatrix(index, 12), CType(0, Numeros.TiposNumerosValEx)))

                        ' With pending items, only the first of flags 19, 21 and 20 that is
                        ' ticked, in that order, adds a payment. It uses the column 9 amount and
                        ' the matching ChoiceMode.
                        If editForm.HasPendingItems() Then
                            If RecordGrid.CellChecked(index, 19) Then
                                note = ""
                                editForm.AddPayment(paymentDate, Numeros.ValEx(RecordGrid.TextMatrix(index, 9), CType(0, Numeros.TiposNumerosValEx)), note, _BaseArq, ChoiceMode.Active)
                                notes = notes & StringResources.GetCachedString(1275705433) & Formatacao.Formata_Data(paymentDate, CType(3, Formatacao.FormatoDatas)) & StringResources.GetCachedString(1275705776) & RecordGrid.TextMatrix(index, 28) & StringResources.GetCachedString(1275705730)
                            ElseIf RecordGrid.CellChecked(index, 21) Then
                                note = ""
                                editForm.AddPayment(paymentDate, Numeros.ValEx(RecordGrid.TextMatrix(index, 9), CType(0, Numeros.TiposNumerosValEx)), note, _BaseArq, ChoiceMode.Exempt)
                                notes = notes & StringResources.GetCachedString(1275705736) & Formatacao.Formata_Data(paymentDate, CType(3, Formatacao.FormatoDatas)) & StringResources.GetCachedString(1275705776) & RecordGrid.TextMatrix(index, 28) & StringResources.GetCachedString(1275705730)
                            ElseIf RecordGrid.CellChecked(index, 20) Then
                                note = ""
                                editForm.AddPayment(paymentDate, Numeros.ValEx(RecordGrid.TextMatrix(index, 9), CType(0, Numeros.TiposNumerosValEx)), note, _BaseArq, ChoiceMode.Blocked)
                                notes = notes & StringResources.GetCachedString(1275705826) & Formatacao.Formata_Data(paymentDate, CType(3, Formatacao.FormatoDatas)) & StringResources.GetCachedString(1275705776) & RecordGrid.TextMatrix(index, 28) & StringResources.GetCachedString(1275705730)
                            End If
                        ElseIf RecordGrid.CellChecked(index, 20) Then
                            note = Trim(RecordGrid.TextMatrix(index, 28))
                            If note = "" AndAlso RecordGrid.CellChecked(index, 20) Then
                                note = StringResources.GetCachedString(1275705815)
                            End If
                            editForm.AddPayment(paymentDate, Numeros.ValEx(RecordGrid.TextMatrix(index, 10), CType(0, Numeros.TiposNumerosValEx)), note, _BaseArq, ChoiceMode.None)
                            notes = notes & StringResources.GetCachedString(1275705654) & Formatacao.Formata_Data(paymentDate, CType(3, Formatacao.FormatoDatas)) & StringResources.GetCachedString(1275705776) & RecordGrid.TextMatrix(index, 28) & StringResources.GetCachedString(1275705730)
                        ElseIf RecordGrid.CellChecked(index, 21) Then
                            editForm.GetPrintHeaderCheck.Checked = True
                            editForm.GetExemptDatePicker.Value = paymentDate
                        ElseIf (Not (RecordGrid.CellChecked(index, 22) Or RecordGrid.CellChecked(index, 21) Or RecordGrid.CellChecked(index, 23) Or RecordGrid.CellChecked(index, 19) Or RecordGrid.CellChecked(index, 20)) And Val(RecordGrid.TextMatrix(index, 28)) = 8) AndAlso Numeros.ValEx(editForm.GetStatusFilterText.Text, CType(0, Numeros.TiposNumerosValEx)) <> Numeros.ValEx(RecordGrid.TextMatrix(index, 17), CType(0, Numeros.TiposNumerosValEx)) Then
                            editForm.GetStatusFilterText.Text = ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(editForm.GetStatusFilterText.Text, CType(0, Numeros.TiposNumerosValEx)) + Numeros.ValEx(RecordGrid.TextMatrix(index, 17), CType(0, Numeros.TiposNumerosValEx))), "")
                        End If

                        ' Only non-blank notes are written. They go after any existing note, with
                        ' a resource separator between them, so earlier text is kept.
                        If Trim(notes) <> "" Then
                            If Trim(editForm.GetProductNoteText.Text) = "" Then
                                editForm.GetProductNoteText.Text = notes
                            Else
                                editForm.GetProductNoteText.Text = editForm.GetProductNoteText.Text & StringResources.GetCachedString(1276644135) & notes
                            End If
                        End If

                        ' Persists the record as loaded and changed above. Rows skipped at the
                        ' status check never reach this.
                        editForm.SaveRecord(Nothing, Nothing)
                    End If
                End If

                ' Called for every row, including unchecked and skipped ones, so it matches the
                ' maximum set when the popup was shown.
                AppSession.ProgressPopup.Update(-1, "", False)
            Next

            ' Unlocked before Close so the hidden form can close normally.
            editForm.IsLocked = False
            editForm.Close()
            editForm = Nothing

            AppSession.ProgressPopup.Hide(True)
            Forms.Cursor(Nothing, Nothing)
            Me.Enabled = True

            Geral.MsgBox(StringResources.GetCachedString(1275705607), MsgBoxStyle.Information, "")

            ' Hides the grid after processing, so the user must load again to see the rows in
            ' their new state.
            ShowGrid(False)
        End If
    End Sub

    ''' <summary>
    ''' Lists the files in the folder box and keeps those the reader accepts. Each kept file is
    ''' renamed with a fixed prefix, and the kept files are merged into one temp file that the
    ''' reader parses. Rejected entries are set to "" in the array. The reader argument is set to
    ''' Nothing on both merge outcomes; the caller clears its own reference as well.
    ''' </summary>
    Private Function ReadReturnFiles(ByRef reader As DataAccessBase) As List(Of Person)
        Dim result As List(Of Person)
        Dim files As String()
        Dim found As Boolean

        files = Arquivos.ListarArquivos(DirectoryBox.Text, StringResources.GetCachedString(1276641832), True, False, "", False)

        ' A missing or empty file list returns Nothing after a message. LoadButton_Click then ends
        ' quietly, because people is Nothing.
        If files Is Nothing OrElse files.Count() <= 0 Then
            Geral.MsgBox(StringResources.GetCachedString(1275705698), MsgBoxStyle.Exclamation, "")
            result = Nothing
        Else
            found = False

            For i As Integer = 0 To files.Count() - 1
                Dim fileName As String = files(i)

                ' Only files that reader.HasEntry accepts are considered; the check uses the
                ' original path before any rename.
                If reader.HasEntry(fileName) Then
                    ' A file is kept when its name lacks the prefix, or when ArchiveCheck is off.
                    ' With ArchiveCheck on, files that already carry the prefix, as every file
                    ' read here afterwards does, are left out. With it off, they are read again.
                    If Not Arquivos.RetornaNomeArquivo(files(i), True).StartsWith(StringResources.GetCachedString(1276649005)) OrElse Not ArchiveCheck.Checked Then
                        If Not Arquivos.RetornaNomeArquivo(files(i), True).StartsWith(StringResources.GetCachedString(1276649005)) Then
                            ' The renamed path is built from the folder box, not from the file's
                            ' own folder, by adding the prefix to the bare file name.
                            Dim newName As String = Arquivos.AdDirSep(DirectoryBox.Text, False, "", False) & StringResources.GetCachedString(1276649005) & Arquivos.RetornaNomeArquivo(files(i), True)

                            ' An older file already using the target name is deleted first, so
                            ' Rename does not fail because the file exists.
                            If Arquivos.ArquivoExiste(newName, False) Then
                                Arquivos.ApagarArquivo(newName, False, True, "")
                            End If

                            Rename(fileName, newName)
                            fileName = newName
                        End If

                        ' The array takes the new path so the merge reads the renamed file, not
                        ' the old name that no longer exists.
                        files(i) = fileName
                        found = True
                    Else
                        files(i) = ""
                    End If
                Else
                    files(i) = ""
                End If
            Next

            ' found stays False when no file passed the checks. An information message is shown
            ' and Nothing is returned.
            If found Then
                ' The temp file name includes the period number, so loads for different periods
                ' use different temp names.
                Dim tempFile As String = Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275705676) & CStr(Val(PeriodCombo.Text)) & StringResources.GetCachedString(1275709088)

                ' Merges the array into one text file. A failed merge shows a message and returns
                ' Nothing, and nothing is parsed.
                If Not Arquivos.JuntarArquivosTexto(tempFile, files, True, True, True) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275709103), MsgBoxStyle.Exclamation, "")
                    reader = Nothing
                    result = Nothing
                Else
                    Dim log As String = ""
                    ' The reader parses the merged file for this period number and fills log. The
                    ' log is shown in ResultBox even when the list comes back empty.
                    Dim items As List(Of Person) = reader.ReadItems(CInt(Val(PeriodCombo.Text)), tempFile, log)

                    ResultBox.Text = log
                    reader = Nothing

                    ' Only the temp merge file is removed; the renamed source files stay in the
                    ' folder with their prefix.
                    Arquivos.ApagarArquivo(tempFile, False, True, "")

                    result = items
                End If
            Else
                Geral.MsgBox(StringResources.GetCachedString(1275709182), MsgBoxStyle.Information, "")
                result = Nothing
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Follows the same file selection, rename, merge and parse steps as ReadReturnFiles.
    ''' LoadButton_Click calls it when combined is True, which it sets for the readers that run in
    ''' combined mode.
    ''' </summary>
    Private Function ReadCombinedReturnFiles(ByRef reader As DataAccessBase) As List(Of Person)
        Dim result As List(Of Person)
        Dim files As String()
        Dim found As Boolean

        files = Arquivos.ListarArquivos(DirectoryBox.Text, StringResources.GetCachedString(1276641832), True, False, "", False)

        If files Is Nothing OrElse files.Count() <= 0 Then
            Geral.MsgBox(StringResources.GetCachedString(1275705698), MsgBoxStyle.Exclamation, "")
            result = Nothing
        Else
            found = False

            For i As Integer = 0 To files.Count() - 1
                Dim fileName As String = files(i)

                If reader.HasEntry(fileName) Then
                    ' Same rule as in ReadReturnFiles: a prefixed file is read only when
                    ' ArchiveCheck is off.
                    If Not Arquivos.RetornaNomeArquivo(files(i), True).StartsWith(StringResources.GetCachedString(1276649005)) OrElse Not ArchiveCheck.Checked Then
                        If Not Arquivos.RetornaNomeArquivo(files(i), True).StartsWith(StringResources.GetCachedString(1276649005)) Then
                            Dim newName As String = Arquivos.AdDirSep(DirectoryBox.Text, False, "", False) & StringResources.GetCachedString(1276649005) & Arquivos.RetornaNomeArquivo(files(i), True)

                            If Arquivos.ArquivoExiste(newName, False) Then
                                Arquivos.ApagarArquivo(newName, False, True, "")
                            End If

                            ' Renaming here marks the file with the prefix, so the next load with
                            ' ArchiveCheck on skips it.
                            Rename(fileName, newName)
                            fileName = newName
                        End If

                        files(i) = fileName
                        found = True
                    Else
                        files(i) = ""
                    End If
                Else
                    files(i) = ""
                End If
            Next

            ' Nothing is merged unless at least one file was kept. Blank entries remain in the
            ' array that is passed to the merge.
            If found Then
                Dim tempFile As String = Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275705676) & CStr(Val(PeriodCombo.Text)) & StringResources.GetCachedString(1275709088)

                If Not Arquivos.JuntarArquivosTexto(tempFile, files, True, True, True) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275709103), MsgBoxStyle.Exclamation, "")
                    reader = Nothing
                    result = Nothing
                Else
                    Dim log As String = ""
                    ' The parsed list becomes the result, and ResultBox shows the reader's log for
                    ' this load.
                    Dim items As List(Of Person) = reader.ReadItems(CInt(Val(PeriodCombo.Text)), tempFile, log)

                    ResultBox.Text = log
                    reader = Nothing

                    Arquivos.ApagarArquivo(tempFile, False, True, "")

                    result = items
                End If
            Else
                Geral.MsgBox(StringResources.GetCachedString(1275709182), MsgBoxStyle.Information, "")
                result = Nothing
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Offers a folder menu. The first item opens a folder dialog. The two extra items appear only
    ''' when the period's stored field equals 1. Whatever folder is chosen is stored in the INI
    ''' under the period number that PeriodCombo_SelectedIndexChanged reads.
    ''' </summary>
    Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SearchButton.Click
        Dim folder As String
        Dim menu As New PopUpMenu()

        menu.Title = StringResources.GetCachedString(1275699488)
        menu.AddMenu(StringResources.GetCachedString(1276483394), StringResources.GetCachedString(1276159405), False, False, True, True, Nothing)

        folder = ""

        Dim choice As String
        ' Val turns an empty or non-numeric field into 0, which leaves the preset folder empty and
        ' hides the extra menu items.
        Dim fileType As Double = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276873403), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & CStr(Val(PeriodCombo.Text)), False))

        If fileType = 1 Then
            folder = StringResources.GetCachedString(1275708968)
        End If

        ' The extra items depend on folder being non-blank, so the field value of 1 is what really
        ' controls them.
        If Trim(folder) <> "" Then
            menu.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938790), False, False, True, True, Nothing)
            menu.AddMenu(StringResources.GetCachedString(1275699457), StringResources.GetCachedString(1276627771), False, False, True, True, Nothing)
        End If

        ' The returned key is trimmed and lowercased before it is compared with the Case values.
        choice = LCase(Trim(menu.ShowPopupMenu(SearchButton)))

        Select Case choice
            Case StringResources.GetCachedString(1276159405)
                ' folder is passed to the dialog and checked after it returns. An empty result or
                ' the text "false" leaves both the box and the INI unchanged.
                If Arquivos.DialogoSelecionarPasta(folder, "", StringResources.GetCachedString(1276993500), Nothing) AndAlso (folder <> "" And LCase(folder) <> "false") Then
                    DirectoryBox.Text = folder
                    ArquivosIni.GravaINI(StringResources.GetCachedString(1275706693), CStr(Val(PeriodCombo.Text)), folder, AppSession.Session.IniFile, True, "")
                End If

            ' Only admin machines replace the folder with the second resource path. On other
            ' machines folder still holds the preset set above, and that preset is what gets
            ' stored.
            Case StringResources.GetCachedString(1276627771)
                If AppSession.IsAdminMachine() Then
                    folder = StringResources.GetCachedString(1275708947)
                End If

                DirectoryBox.Text = folder
                ArquivosIni.GravaINI(StringResources.GetCachedString(1275706693), CStr(Val(PeriodCombo.Text)), folder, AppSession.Session.IniFile, True, "")
        End Select

        menu = Nothing
    End Sub

    ''' <summary>
    ''' Queries the records for the selected period and writes them as a fixed-width text report to
    ''' a new temp file, which is then opened through ExecutarCMD. When the query returns no rows,
    ''' only a message is shown.
    ''' </summary>
    Private Sub PrintReport()
        Dim rs As Recordset = Nothing
        ' The period number from Val is concatenated straight into the SQL text, between two
        ' resource fragments.
        Dim sql As String = StringResources.GetCachedString(1275709007) & CStr(Val(PeriodCombo.Text)) & StringResources.GetCachedString(1275708472)

        If AppSession.GetDatabase().TBExecutaSql(sql, rs, "", True, "", False) > 0 Then
            Dim report As New StringBuilder()

            With report
                .AppendLine(ReportHelper.BuildReportHeader(StringResources.GetCachedString(1275708819), StringResources.GetCachedString(1275708872), True, -1, True, False, True, False, False, Nothing))
                .AppendLine(StrDup(400, StringResources.GetCachedString(1276641573)))
                ' The header labels are padded by ImpEsp to widths of 3, 10, 14, … 40, 40 across
                ' 25 columns. Each width must match the data row below in position, or the columns
                ' will not line up.
                .AppendLine(Formatacao.ImpEsp(StringResources.GetCachedString(1276916672), 3, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1276823479), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1275708795), 14, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1275708755), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1276527172), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1275708070), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1276507442), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1275708085), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1275708041), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1276360726), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1276623758), 4, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1275697251), 5, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1276527834), 8, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1275708061), 8, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1276870083), 20, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1276915852), 20, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1275708140), 20, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1275708096), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1276848453), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1275697585), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1275697542), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1277103421), 15, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1275708113), 15, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1275697277), 40, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                    Formatacao.ImpEsp(StringResources.GetCachedString(1275707947), 40, CType(0, Formatacao.IEsp), 2))
                .AppendLine(StrDup(400, StringResources.GetCachedString(1276641573)))

                Dim document As String

                ' One report line per record. The loop ends when EOF is True after MoveNext.
                While Not rs.EOF
                    ' The field is reduced to digits. Up to 11 digits are formatted with
                    ' Formata_CPF and more with Formata_CNPJ; for example, 11 digits go to
                    ' Formata_CPF and 14 go to Formata_CNPJ.
                    document = If(Len(Formatacao.So_Numeros(CStr(rs.Value(StringResources.GetCachedString(1275697204))), False)) <= 11,
                        Formatacao.Formata_CPF(Formatacao.So_Numeros(CStr(rs.Value(StringResources.GetCachedString(1275697204))), False)),
                        Formatacao.Formata_CNPJ(Formatacao.So_Numeros(CStr(rs.Value(StringResources.GetCachedString(1275697204))), False)))

                    ' Uses the same 25 widths as the header. Numbers are read with ValueDouble and
                    ' dates with ValueDate, and each kind is padded with its own IEsp mode. Flag
                    ' fields print a resource mark when the stored value is 1, and blank
                    ' otherwise. The 20-wide field from 1275706250 prints blank when it is 0.
                    .AppendLine(Formatacao.ImpEsp(CStr(rs.Value(StringResources.GetCachedString(1276846295))), 3, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(Formatacao.Formata_Numeros(rs.ValueStr(StringResources.GetCachedString(1276647699)), 2, False, ""), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(document, 14, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(rs.ValueDouble(StringResources.GetCachedString(1276651479), 9)), 10, CType(1, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(rs.ValueDate(StringResources.GetCachedString(1276615065))), 10, CType(3, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(rs.ValueDate(StringResources.GetCachedString(1275697609))), 10, CType(3, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(rs.ValueDouble(StringResources.GetCachedString(1276867912), 9)), 10, CType(1, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(rs.ValueDouble(StringResources.GetCachedString(1275697548), 9)), 10, CType(1, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(rs.ValueDouble(StringResources.GetCachedString(1275697163), 9)), 10, CType(1, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(If(Val(rs.Value(StringResources.GetCachedString(1276360726))) = 1, StringResources.GetCachedString(1276843248), ""), 10, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(If(Val(rs.Value(StringResources.GetCachedString(1276623758))) = 1, StringResources.GetCachedString(1276843248), ""), 4, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(If(Val(rs.Value(StringResources.GetCachedString(1275697251))) = 1, StringResources.GetCachedString(1276843248), ""), 5, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(If(Val(rs.Value(StringResources.GetCachedString(1276527834))) = 1, StringResources.GetCachedString(1276843248), ""), 8, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(If(Val(rs.Value(StringResources.GetCachedString(1276527672))) = 1, StringResources.GetCachedString(1276843248), ""), 8, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(rs.Value(StringResources.GetCachedString(1276535943)) & StringResources.GetCachedString(1276641573) & rs.Value(StringResources.GetCachedString(1275697263))), 20, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(rs.Value(StringResources.GetCachedString(1276872131))), 20, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(If(Val(rs.Value(StringResources.GetCachedString(1275706250))) = 0, "", CObj(Val(rs.Value(StringResources.GetCachedString(1275706250)))))), 20, CType(-1, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(rs.ValueDouble(StringResources.GetCachedString(1275697568), 9)), 10, CType(1, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(rs.ValueDouble(StringResources.GetCachedString(1276848453), 9)), 10, CType(1, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(rs.ValueDouble(StringResources.GetCachedString(1275697585), 9)), 10, CType(1, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(rs.ValueDouble(StringResources.GetCachedString(1275697542), 9)), 10, CType(1, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(rs.ValueDouble(StringResources.GetCachedString(1275697635), 9)), 15, CType(1, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(rs.ValueDouble(StringResources.GetCachedString(1275697652), 9)), 15, CType(1, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(rs.Value(StringResources.GetCachedString(1275697277))), 40, CType(0, Formatacao.IEsp), 2) & StringResources.GetCachedString(1276679867) &
                        Formatacao.ImpEsp(CStr(rs.Value(StringResources.GetCachedString(1275697234))), 40, CType(0, Formatacao.IEsp), 2))

                    ' Moving to the next record here is what lets the While loop end.
                    rs.MoveNext()
                End While
            End With

            ' A new temp file name is generated for every print, so earlier reports are not
            ' overwritten.
            Dim tempFile As String = Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276874488), StringResources.GetCachedString(1276651383), False, "")

            Arquivos.GravarArquivoTexto(tempFile, report.ToString(), False, True, Nothing, "")
            ' The file is opened by running it as a command, so the system decides which program
            ' shows the text.
            Geral.ExecutarCMD(tempFile, "", False, True)

            report = Nothing
        Else
            Geral.MsgBox(StringResources.GetCachedString(1275707966), MsgBoxStyle.Exclamation, "")
        End If

        rs = Nothing
    End Sub

    Private Sub UncheckAllButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UncheckAllButton.Click
        CheckAllRows(False)
    End Sub

    Private Sub CheckAllButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckAllButton.Click
        CheckAllRows(True)
    End Sub

    ''' <summary>
    ''' Sets or clears only the check column 0, which both passes of ProcessButton_Click use to
    ''' choose rows.
    ''' </summary>
    Private Sub CheckAllRows(ByVal check As Boolean)
        For row As Integer = 0 To RecordGrid.Rows - 1
            RecordGrid.CellChecked(row, 0) = check
        Next
    End Sub

    ''' <summary>
    ''' Checks the period and folder, builds a reader from the period's stored numeric code, and
    ''' reads the files into Person entries. Each entry is then filtered against the database, and
    ''' the entries that remain are written to grid columns 1–29 in the layout built by Initialize.
    ''' </summary>
    Private Sub LoadButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LoadButton.Click
        ' The grid is cleared first, so a failed check below leaves an empty grid rather than rows
        ' from an earlier period.
        RecordGrid.ClearRows()

        Dim entry As Person
        Dim row As Integer
        Dim reader As DataAccessBase
        Dim include As Boolean
        Dim rs As Recordset
        Dim people As List(Of Person)
        Dim bankCode As Double
        Dim combined As Boolean
        Dim message As String

        ' The period must have a row in the table before anything is read.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & CStr(Val(PeriodCombo.Text)), True, StringResources.GetCachedString(1276682617)) Then
            Geral.MsgBox("Banco não encontrado", MsgBoxStyle.Exclamation, "")
            Forms.Foco(PeriodCombo, True, True)
            Exit Sub
        End If

        If Trim(DirectoryBox.Text) = "" Then
            Geral.MsgBox("Informe uma pasta contendo os programas", MsgBoxStyle.Exclamation, "")
            Forms.Foco(SearchButton, True, True)
            Exit Sub
        End If

        message = ""
        ' The folder must exist, since ReadReturnFiles lists and renames files in it.
        If Not Arquivos.DirExiste(DirectoryBox.Text, True, message) Then
            Geral.MsgBox("A pasta informada não existe", MsgBoxStyle.Exclamation, "")
            Forms.Foco(SearchButton, True, True)
            Exit Sub
        End If

        ' The form is disabled and the grid hidden while rows are added; the grid is shown again
        ' near the end.
        Me.Enabled = False
        RecordGrid.AutoRedraw = True
        RecordGrid.Visible = False

        Forms.Cursor(Cursors.WaitCursor, Nothing)

        ' Everything starts at Nothing, so when the period query finds no row, people stays
        ' Nothing and the early exit below handles it.
        people = Nothing
        Dim bankRs As Recordset = Nothing
        rs = Nothing
        reader = Nothing
        combined = False

        message = ""
        ' The query result gives the numeric code that chooses the reader class.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275708379) & CStr(Val(PeriodCombo.Text)), bankRs, message, True, "", False) > 0 Then
            bankCode = Val(bankRs.Value(StringResources.GetCachedString(1276872109)))

            ' Each of seven code values creates a different reader. Any other value leaves reader
            ' as Nothing, and only a message is shown.
            If bankCode = 104 Then
                reader = New BankSlip2()
            ElseIf bankCode = 1 Then
                reader = New BankSlip()
            ElseIf bankCode = 41 Then
                reader = New AccessKeyGenerator()
            ElseIf bankCode = 341 Then
                reader = New BankSlipLayout()
                ' The message variable is reused to hold the edition text. Only the two resource
                ' editions switch this reader to combined mode and call SwitchWriters(True) on it.
                message = AppSession.Session.FeatureFlags.GetEdition()
                If message = StringResources.GetCachedString(1276485707) OrElse message = StringResources.GetCachedString(1275688703) Then
                    combined = True
                    reader.SwitchWriters(True)
                End If
            ElseIf bankCode = 237 Then
                ' These three readers always use combined mode.
                reader = New BankSlipGenerator()
                combined = True
            ElseIf bankCode = 33 Then
                reader = New AccessKeyBuilder()
                combined = True
            ElseIf bankCode = 422 Then
                reader = New PaymentSlip()
                combined = True
            End If

            ' A missing reader leaves people as Nothing, so the check below ends the load after
            ' the message.
            If reader Is Nothing Then
                Geral.MsgBox(StringResources.GetCachedString(1275708173), MsgBoxStyle.Exclamation, "")
            ElseIf combined Then
                people = ReadCombinedReturnFiles(reader)
                reader = Nothing
            Else
                people = ReadReturnFiles(reader)
                reader = Nothing
            End If
        End If

        bankRs = Nothing

        ' Both file readers return Nothing after showing their own message. The grid is then shown
        ' as it stands, which is empty, and the form is enabled again.
        If people Is Nothing Then
            ShowGrid(True)
            Me.Enabled = True
            Forms.Cursor(Nothing, Nothing)
            Exit Sub
        End If

        ' An empty parsed list ends the load with a message, after ResultBox already holds the
        ' reader's log.
        If people.Count <= 0 Then
            Geral.MsgBox(StringResources.GetCachedString(1275707563), MsgBoxStyle.Exclamation, "")
            ShowGrid(True)
            Me.Enabled = True
            Forms.Cursor(Nothing, Nothing)
            Exit Sub
        End If

        ' The popup is advanced once per entry at the bottom of the loop, whether the entry is
        ' kept or not.
        AppSession.ProgressPopup.Show(people.Count, "", "", True, True)

        For Each entry In people
            include = True

            ' Entries that exist and report themselves active are never listed.
            If entry.Exists() AndAlso entry.IsActive() Then
                include = False
            End If

            ' With no flag set, an Address whose numeric value is 6 drops the entry before any
            ' database lookup.
            If Not (entry.Retained Or entry.Exempt Or entry.Partner Or entry.Active Or entry.Blocked) And Val(entry.Address) = 6 Then
                include = False
            End If

            If include Then
                ' Looks up the stored record by the entry's name, with quotes doubled, and its
                ' code. The rules below apply only when a row is found; otherwise include stays
                ' True.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275707542) & Replace(entry.Name, "'", "''") & StringResources.GetCachedString(1276870915) & Numeros.ValExStr(CStr(entry.Code), True), rs, "", True, "", False) > 0 Then
                    ' The first matching rule drops the entry. An entry with only Exempt set is
                    ' dropped when its stored field is 1. Retained, Partner and Active are each
                    ' dropped when their own stored field is non-zero.
                    If entry.Exempt And Not (entry.Retained Or entry.Partner Or entry.Active Or entry.Blocked) And Val(rs.Value(StringResources.GetCachedString(1276527693))) = 1 Then
                        include = False
                    ElseIf entry.Retained And Val(rs.Value(StringResources.GetCachedString(1276527834))) <> 0 Then
                        include = False
                    ElseIf entry.Partner And Val(rs.Value(StringResources.GetCachedString(1276527672))) <> 0 Then
                        include = False
                    ElseIf entry.Active And Val(rs.Value(StringResources.GetCachedString(1276527780))) <> 0 Then
                        include = False
                    ElseIf Not (entry.Retained Or entry.Exempt Or entry.Partner Or entry.Active Or entry.Blocked) And Val(entry.Address) = 8 And Val(rs.Value(StringResources.GetCachedString(1276527834))) <> 0 Then
                        include = False
                    ElseIf Not (entry.Retained Or entry.Exempt Or entry.Partner Or entry.Active Or entry.Blocked) And Trim(entry.Address) = "" And Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276503035))}, Nothing, Nothing, Nothing) > 0 And entry.Score > 0 And entry.Commission <= 0 Then
                        include = False
                    ElseIf PendingCheck.Checked AndAlso Val(rs.Value(StringResources.GetCachedString(1276527780))) = 1 AndAlso (Not (entry.Retained Or entry.Exempt Or entry.Partner Or entry.Active Or entry.Blocked) And Val(entry.Address) > 0) Then
                        include = False
                    End If
                End If

                ' The recordset is released for each entry, since the next TBExecutaSql call fills
                ' it again.
                rs = Nothing
            End If

            If include Then
                ' The column indexes used below must match the layout built in Initialize and the
                ' indexes read in ProcessButton_Click and RecordGrid_MenuClick.
                row = RecordGrid.AddRow()

                RecordGrid.TextMatrix(row, 1) = entry.Name
                RecordGrid.TextMatrix(row, 2) = CStr(entry.Code)
                RecordGrid.TextMatrix(row, 3) = CStr(entry.ResolveId())

                ' Existing entries get a label and a document. Blocked rows are colored light
                ' green. Retained rows, and rows with no flags and Address 8, are colored light
                ' coral. Entries that do not exist get a resource label and a yellow background.
                If entry.Exists() Then
                    RecordGrid.TextMatrix(row, 4) = entry.BuildLabel()
                    RecordGrid.TextMatrix(row, 5) = entry.FormatDocument()

                    If entry.Blocked Then
                        RecordGrid.SetRowBackColor(row, Color.LightGreen)
                    ElseIf entry.Retained And Not entry.Blocked Then
                        RecordGrid.SetRowBackColor(row, Color.LightCoral)
                    ElseIf Not (entry.Retained Or entry.Exempt Or entry.Partner Or entry.Active Or entry.Blocked) And Val(entry.Address) = 8 Then
                        RecordGrid.SetRowBackColor(row, Color.LightCoral)
                    End If
                Else
                    RecordGrid.TextMatrix(row, 4) = StringResources.GetCachedString(1275707588)
                    RecordGrid.SetRowBackColor(row, Color.Yellow)
                End If

                RecordGrid.TextMatrix(row, 6) = Formatacao.Formata_Data(entry.ReadDate(), CType(3, Formatacao.FormatoDatas))
                ' Dates at or before 1/1/1753 are shown empty. ProcessButton_Click turns an empty
                ' cell back into 1/1/1753.
                RecordGrid.TextMatrix(row, 7) = If(entry.StartDate <= #1/1/1753#, "", Formatacao.Formata_Data(entry.StartDate, CType(3, Formatacao.FormatoDatas)))
                RecordGrid.TextMatrix(row, 8) = If(entry.EndDate <= #1/1/1753#, "", Formatacao.Formata_Data(entry.EndDate, CType(3, Formatacao.FormatoDatas)))
                ' Amounts are stored as formatted text. ProcessButton_Click parses them back with
                ' Numeros.ValEx.
                RecordGrid.TextMatrix(row, 9) = ReportHelper.FormatTwoDecimals(CStr(entry.Credit), "")
                RecordGrid.TextMatrix(row, 10) = ReportHelper.FormatTwoDecimals(CStr(entry.Commission), "")
                RecordGrid.TextMatrix(row, 11) = ReportHelper.FormatTwoDecimals(CStr(entry.Deposit), "")
                RecordGrid.TextMatrix(row, 12) = ReportHelper.FormatTwoDecimals(CStr(entry.Score), "")
                RecordGrid.TextMatrix(row, 13) = ReportHelper.FormatTwoDecimals(CStr(entry.Limit), "")
                RecordGrid.TextMatrix(row, 14) = ReportHelper.FormatTwoDecimals(CStr(entry.Discount), "")
                RecordGrid.TextMatrix(row, 15) = ReportHelper.FormatTwoDecimals(CStr(entry.Tax), "")
                RecordGrid.TextMatrix(row, 16) = ReportHelper.FormatTwoDecimals(CStr(entry.Rate), "")
                RecordGrid.TextMatrix(row, 17) = ReportHelper.FormatTwoDecimals(CStr(entry.Surcharge), "")
                RecordGrid.TextMatrix(row, 18) = ReportHelper.FormatTwoDecimals(CStr(entry.Fee), "")
                ' The five flags go into the check columns 19–23, which ProcessButton_Click tests
                ' to choose checks, dates and payment modes.
                RecordGrid.CellChecked(row, 19) = entry.Active
                RecordGrid.CellChecked(row, 20) = entry.Blocked
                RecordGrid.CellChecked(row, 21) = entry.Exempt
                RecordGrid.CellChecked(row, 22) = entry.Retained
                RecordGrid.CellChecked(row, 23) = entry.Partner
                RecordGrid.TextMatrix(row, 24) = entry.Notes
                RecordGrid.TextMatrix(row, 25) = CStr(entry.Kind)
                RecordGrid.TextMatrix(row, 26) = entry.Remarks
                ' Column 27 holds the GetTotal result. ProcessButton_Click uses it for the period
                ' box, and RecordGrid_MenuClick uses it as the first lookup key.
                RecordGrid.TextMatrix(row, 27) = CStr(entry.GetTotal())
                RecordGrid.TextMatrix(row, 28) = entry.Address
                RecordGrid.TextMatrix(row, 29) = entry.Phone
            End If

            AppSession.ProgressPopup.Update(-1, "", False)
        Next

        people = Nothing

        RecordGrid.AutoRedraw = True
        RecordGrid.Visible = True

        AppSession.ProgressPopup.Hide(True)

        Me.Enabled = True
        Forms.Cursor(Nothing, Nothing)

        ' When every entry was filtered out, the grid is hidden and a message is shown instead of
        ' an empty grid.
        If RecordGrid.Rows <= 0 Then
            ShowGrid(False)
            Geral.MsgBox(StringResources.GetCachedString(1275707446), MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        ShowGrid(True)
    End Sub

    ''' <summary>
    ''' Sets the icon, registers the window, and forces Initialize so the combo and grid are always
    ''' rebuilt when the form loads.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276961019), 0)

        My.Forms.MainForm.RegisterWindow(Me.Text, Me.Name, False)

        Me.Initialize(True)
    End Sub

    ''' <summary>
    ''' Registers the window again with the same arguments used on load, then disposes the form once
    ''' it has closed.
    ''' </summary>
    Private Sub Form_Unload(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.RegisterWindow(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the period combo, builds the grid menu and the 30 grid columns, and restores the last
    ''' period and ArchiveCheck state from settings. With Forcar False, a second call does nothing.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Forcar As Boolean = False)
        If Not Forcar And _Inicializado Then Exit Sub

        Dim rs As Recordset = Nothing

        ' Disabling the combo turns PeriodCombo_SelectedIndexChanged into a no-op while the items
        ' are cleared and added.
        PeriodCombo.Enabled = False
        PeriodCombo.Items.Clear()

        ' Each item text joins three fields with resource separators. The rest of the form relies
        ' on Val reading the number at the start of that text.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275707505), rs, "", True, "", False) > 0 Then
            While Not rs.EOF
                PeriodCombo.Items.Add(rs.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276641789) & rs.Value(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1275703321) & rs.Value(StringResources.GetCachedString(1276501596)))
                rs.MoveNext()
            End While
        End If

        If PeriodCombo.Items.Count > 0 Then
            PeriodCombo.SelectedIndex = 0
        End If

        ' Once enabled, the handler is called directly, so the folder box and `_BaseArq` match the
        ' first item.
        PeriodCombo.Enabled = True
        PeriodCombo_SelectedIndexChanged(PeriodCombo, New EventArgs())

        ' The menu keys added here are the values that RecordGrid_MenuClick compares after
        ' lowercasing and trimming.
        RecordGrid.AllowMenus = True
        RecordGrid.AddMenuSep()
        RecordGrid.AddMenu(StringResources.GetCachedString(1276607773), StringResources.GetCachedString(1275703364), "")
        RecordGrid.AddMenuSep()
        RecordGrid.AddMenu(StringResources.GetCachedString(1276450503), StringResources.GetCachedString(1276992767), "")
        RecordGrid.AddMenu(StringResources.GetCachedString(1276450336), StringResources.GetCachedString(1276618873), "")

        ' Rows and columns are rebuilt on every forced call. Column 0 is the check column, and the
        ' SetCol calls below become columns 1 through 29 in order.
        RecordGrid.ClearRows()
        RecordGrid.ClearCols()

        RecordGrid.AddColCheck(StringResources.GetCachedString(1276641573), False, "", KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.MiddleCenter, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1276916672), "", CType(0, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1276823479), StringResources.GetCachedString(1276617198), CType(2, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1276829666), "", CType(1, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1275703391), "", CType(0, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1275707874), "", CType(0, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1277127010), StringResources.GetCachedString(1276833962), CType(4, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1276527172), StringResources.GetCachedString(1276833962), CType(4, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1275708070), StringResources.GetCachedString(1276833962), CType(4, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), CType(2, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1276507442), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), CType(2, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1275708085), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), CType(2, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1275707896), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), CType(2, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1275708096), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), CType(2, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1276617807), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), CType(2, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1275697585), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), CType(2, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1275697542), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), CType(2, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1277103421), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), CType(2, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1275708113), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), CType(2, TiposDados), True, 0, False, Nothing, False)
        ' Columns 19–23 use the type that LoadButton_Click and ProcessButton_Click treat as check
        ' cells.
        RecordGrid.SetCol(StringResources.GetCachedString(1276360726), "", CType(-3, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1276623758), "", CType(-3, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1275697251), "", CType(-3, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1276527834), "", CType(-3, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1275707852), "", CType(-3, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1276930478), "", CType(0, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1275707683), "", CType(0, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1276915852), New String("@"c, 20) & StringResources.GetCachedString(1276641638), CType(0, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1275707692), "", CType(0, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1275697277), New String("@"c, 50) & StringResources.GetCachedString(1276641638), CType(0, TiposDados), True, 0, False, Nothing, False)
        RecordGrid.SetCol(StringResources.GetCachedString(1275707658), New String("@"c, 50) & StringResources.GetCachedString(1276641638), CType(0, TiposDados), True, 0, False, Nothing, False)

        ' Selects the period saved as BaseAtual when the form last closed. The combo is enabled
        ' now, so this selection runs the change handler again.
        PeriodCombo.SelectedIndex = Forms.LocalizaItemCombo(PeriodCombo, CStr(Val(AppSession.Session.Logger.GetSetting(StringResources.GetCachedString(1275707673), "BaseAtual", False))), True, True, -1)
        ' The setting counts as True when it is the text "true" in any case or any non-zero
        ' number. FormClosing saves CStr of the Boolean, which this accepts.
        ArchiveCheck.Checked = LCase(Trim(CStr(AppSession.Session.Logger.GetSetting(StringResources.GetCachedString(1275707673), "AcharContratos", False)))) = "true" OrElse Val(AppSession.Session.Logger.GetSetting(StringResources.GetCachedString(1275707673), "AcharContratos", False)) <> 0

        ShowGrid(False)

        ' With no periods, the grid and result box stay hidden and the status label shows a
        ' resource text.
        If PeriodCombo.Items.Count <= 0 Then
            Geral.MsgBox(StringResources.GetCachedString(1275707723), MsgBoxStyle.Exclamation, "")
            RecordGrid.Visible = False
            StatusLabel.Visible = True
            StatusLabel.Text = StringResources.GetCachedString(1275711108)
            ResultBox.Visible = False
        End If

        ' Set last, so the next call without Forcar returns at once.
        _Inicializado = True
    End Sub

    ''' <summary>
    ''' Saves the period number and ArchiveCheck state that Initialize reads back the next time.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        AppSession.Session.Logger.SaveSetting(StringResources.GetCachedString(1275707673), "BaseAtual", CStr(Val(PeriodCombo.Text)), True, False)
        AppSession.Session.Logger.SaveSetting(StringResources.GetCachedString(1275707673), "AcharContratos", CStr(ArchiveCheck.Checked), True, False)
    End Sub

    ''' <summary>
    ''' The period number is passed only when ShowOrActivateForm reports success.
    ''' </summary>
    Public Sub OnHelpLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles HelpLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm8, False, False, True, True, StringResources.GetCachedString(1276643818), DialogMode.None, DialogResult.None) Then
            My.Forms.RecordEditForm8.GetBankCodeBox.Text = CStr(Val(PeriodCombo.Text))
        End If
    End Sub

    ''' <summary>
    ''' True shows the grid, result box, process and check buttons. False hides them and shows the
    ''' status label, so processing needs a loaded grid.
    ''' </summary>
    Private Sub ShowGrid(ByVal show As Boolean)
        If show Then
            RecordGrid.AutoRedraw = True
            RecordGrid.Refresh()
            RecordGrid.Visible = True
            ResultBox.Visible = True
            StatusLabel.Visible = False
            ProcessButton.Enabled = True
            UncheckAllButton.Visible = True
            CheckAllButton.Visible = True
        Else
            StatusLabel.Visible = True
            RecordGrid.Visible = False
            ResultBox.Visible = False
            ProcessButton.Enabled = False
            UncheckAllButton.Visible = False
            CheckAllButton.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Handles the grid menu keys set up in Initialize. The edit key opens the shared default
    ''' RecordEditForm3 for the clicked row, not the hidden instance used by ProcessButton_Click.
    ''' </summary>
    Private Sub RecordGrid_MenuClick(ByVal row As Integer, ByVal col As Integer, ByVal key As String) Handles RecordGrid.MenuClick
        Dim rs As Recordset = Nothing

        Select Case LCase(Trim(key))
            Case StringResources.GetCachedString(1275703364)
                ' The edit action stops when CheckAccess returns False.
                If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276643613), StringResources.GetCachedString(1276644140), DialogMode.None, True, "", False) Then
                    Exit Sub
                End If

                My.Forms.RecordEditForm3.Initialize(False)
                My.Forms.RecordEditForm3.Visible = False

                ' With no row (row below 0), the boxes keep whatever they held, and LoadRecord
                ' loads that.
                If row >= 0 Then
                    Dim code As Double = 0
                    Dim personName As String

                    ' The grid's name and code are used only when the code is positive and the
                    ' name is not blank. Otherwise the record is looked up first by column 27 and
                    ' then by the column 2 code. If both lookups fail, the boxes are cleared with
                    ' a blank name and code 0.
                    If Numeros.ValEx(RecordGrid.TextMatrix(row, 2), CType(0, Numeros.TiposNumerosValEx)) > 0 And Trim(RecordGrid.TextMatrix(row, 1)) <> "" Then
                        personName = RecordGrid.TextMatrix(row, 1)
                        code = Numeros.ValEx(RecordGrid.TextMatrix(row, 2), CType(0, Numeros.TiposNumerosValEx))
                    Else
                        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275711231) & CStr(Val(RecordGrid.TextMatrix(row, 27))) & StringResources.GetCachedString(1275710978) & CStr(Val(PeriodCombo.Text)) & StringResources.GetCachedString(1275711074), rs, "", True, "", False) > 0 Then
                            personName = CStr(rs.Value(StringResources.GetCachedString(1276846295)))
                            code = CDbl(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276647699))}, Nothing, Nothing, Nothing))
                        ElseIf AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275711102) & Numeros.ValExStr(RecordGrid.TextMatrix(row, 2), True) & StringResources.GetCachedString(1275710978) & CStr(Val(PeriodCombo.Text)) & StringResources.GetCachedString(1275711074), rs, "", True, "", False) > 0 Then
                            personName = CStr(rs.Value(StringResources.GetCachedString(1276846295)))
                            code = CDbl(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276647699))}, Nothing, Nothing, Nothing))
                        Else
                            personName = ""
                            code = 0
                        End If
                    End If

                    rs = Nothing

                    My.Forms.RecordEditForm3.GetProductCodeBox.Text = personName
                    My.Forms.RecordEditForm3.GetCodeBox.Text = CStr(code)
                End If

                My.Forms.RecordEditForm3.LoadRecord()
                ' Lets pending window messages be handled after the load, before the box is read.
                Application.DoEvents()

                ' Both values are rounded to two decimals before comparing; 10.004 and 10.00
                ' match, while 10.50 and 10.00 show the warning. The check is skipped when either
                ' value is zero or less.
                If Numeros.ValEx(My.Forms.RecordEditForm3.GetSubgroupNameBox.Text, CType(0, Numeros.TiposNumerosValEx)) > 0 AndAlso Numeros.ValEx(RecordGrid.TextMatrix(row, 9), CType(0, Numeros.TiposNumerosValEx)) > 0 AndAlso Math.Round(Numeros.ValEx(My.Forms.RecordEditForm3.GetSubgroupNameBox.Text, CType(0, Numeros.TiposNumerosValEx)), 2) <> Math.Round(Numeros.ValEx(RecordGrid.TextMatrix(row, 9), CType(0, Numeros.TiposNumerosValEx)), 2) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275711416), MsgBoxStyle.Exclamation, "")
                End If

                ' Shown modally, so the grid is not used again until the edit form closes.
                My.Forms.RecordEditForm3.ShowDialog()

            Case StringResources.GetCachedString(1276992767)
                ' False and True choose the two find modes that match the two find items added in
                ' Initialize.
                RecordGrid.FindText(False, "")

            Case StringResources.GetCachedString(1276618873)
                RecordGrid.FindText(True, "")
        End Select
    End Sub

    ''' <summary>
    ''' Double-click reuses the menu handler with the literal key "Editar", which goes through the
    ''' same lowercasing and Select.
    ''' </summary>
    Private Sub RecordGrid_DblClick(ByVal row As Integer, ByVal col As Integer) Handles RecordGrid.DblClick
        RecordGrid_MenuClick(row, col, "Editar")
    End Sub

    ''' <summary>
    ''' Shows a menu with one report item. Only that key runs PrintReport; closing the menu without
    ''' a choice does nothing.
    ''' </summary>
    Private Sub PrintButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintButton.Click
        Dim menu As New PopUpMenu() With {.Title = StringResources.GetCachedString(1275711454)}
        menu.AddMenu(StringResources.GetCachedString(1275711286), StringResources.GetCachedString(1275711254), False, False, True, True, Nothing)

        Dim choice As String
        choice = LCase(Trim(menu.ShowPopupMenu(PrintButton)))

        If choice = StringResources.GetCachedString(1275711254) Then
            PrintReport()
        End If
    End Sub
End Class
