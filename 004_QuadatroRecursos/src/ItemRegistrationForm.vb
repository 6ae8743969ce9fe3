' Edits one record chosen by the code typed into CodeInputBox: a header (notes, two combo choices
' and a date) plus a grid of child item rows, with read-only summary fields shown beside them.
' Each text change runs CodeInputBox_TextChanged to refresh the summary and calculated value,
' while the control's timer event runs LoadRecord to refill the header, the dates and the grid.
' Save checks the input, writes the header, then deletes every child row for the code and writes
' the grid back row by row. Delete removes the header and then the child rows. Initialize must run
' before use; bm_InitComponents stops it from running twice.
Imports System.Text
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual

Public NotInheritable Class ItemRegistrationForm

    ''' <summary>
    ''' Set to True at the end of Initialize, so later Initialize(False) calls (such as the one from
    ''' Form_Load) return at once; Initialize(True) runs the setup again.
    ''' </summary>
    Private bm_InitComponents As Boolean

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal; for example
    ''' O'Hara becomes O''Hara, which the database reads back as one quote.
    ''' </summary>
    Private Shared Function SqlText(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

#Region "_Click Cabeçalho"
    Private Sub PrintButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        ' OutputMode is set to 1 only while PreviewButton_Click runs and is set back to 0
        ' afterwards, so printing shares all of the preview checks and report building and differs
        ' only in the mode that the output calls read.
        AppSession.OutputMode = CType(1, TiposSaida)
        Call PreviewButton_Click(PreviewButton, New EventArgs)
        AppSession.OutputMode = CType(0, TiposSaida)
    End Sub

    Private Sub PreviewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewButton.Click
        ' Two existence checks run in this order: the code must exist in the first table and then
        ' in the second. Each failure shows its own message and stops before the print options
        ' dialog opens. DeleteButton_Click repeats the same pair.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            Call Geral.MsgBox(StringResources.GetCachedString(1276631641), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276673707), StringResources.GetCachedString(1276645115) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            Call Geral.MsgBox(StringResources.GetCachedString(1276631944), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        Dim ParamList() As String = New String() {}
        Dim Choices() As String = New String() {StringResources.GetCachedString(1276632012)}
        Dim Choice As Integer
        Dim Report As ReportBuilder2

        ' The options dialog gets one choice and no parameters. A return of -1 means it was
        ' dismissed, and only a return of 1 builds a document, so other values just give focus
        ' back to the form.
        Choice = ReportHelper.ShowPrintOptions(Choices, ParamList, Me.Name, 0, 0, String.Empty, False)
        If Choice <> -1 Then
            Report = New ReportBuilder2
            If Choice = 1 Then
                ' The preview is opened in mode 1 before the page is added. One HTML page is built
                ' from the current code, and FinishPrintOutput then closes off the output in the
                ' same mode.
                Call ReportHelper.ShowPrintPreview(CType(1, ModosImpressao))
                Call AppHost.AppSession.PrintPreviewForm.AddPage(Report.BuildDocumentHtml(CodeInputBox.Text), String.Empty, True, False)
                Report = Nothing
                Call ReportHelper.FinishPrintOutput(CType(1, ModosImpressao), True, False, False, String.Empty, False)
            End If
            Report = Nothing
            ' The preview window can cover this form, so it is brought to the front and given
            ' focus after any accepted choice.
            Call Me.BringToFront()
            Call NORRARA.Visual.Forms.Foco(Me, True, True)
        End If
    End Sub
#End Region

#Region " Eventos do Form "
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stores which tab is selected; Initialize reads it back through RestoreSelectedTab the
        ' next time the form is set up.
        Call FormStateHelpers.SaveSelectedTab(MainTabsControl)
    End Sub
#End Region

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Dim Deleted As Boolean

        ' The access check runs in Deleting mode before any database lookup; if it fails, the
        ' method ends with no message of its own and the status flag is not changed.
        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276646294), StringResources.GetCachedString(1276644140), DialogMode.Deleting, True, String.Empty, False) Then Exit Sub

        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            Call Geral.MsgBox(StringResources.GetCachedString(1276631641), MsgBoxStyle.Exclamation, String.Empty)
        ElseIf Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276673707), StringResources.GetCachedString(1276645115) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            Call Geral.MsgBox(StringResources.GetCachedString(1276631944), MsgBoxStyle.Exclamation, String.Empty)
        Else
            ' The form stays disabled only for the two delete calls, so the user cannot start a
            ' second action halfway through.
            Me.Enabled = False
            ' The header row is deleted first, and the child rows only if that succeeds. Deleted
            ' then holds the result of the child delete, so the flag below shows Action only when
            ' both deletes succeed.
            Deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276673707),
                StringResources.GetCachedString(1276645115) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316),
                True, True, True,
                StringResources.GetCachedString(1276631862) & CodeInputBox.Text & StringResources.GetCachedString(1276120056),
                String.Empty, String.Empty)
            If Deleted Then
                Deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276748641),
                    StringResources.GetCachedString(1276645115) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316),
                    False, True, True,
                    StringResources.GetCachedString(1276647978),
                    String.Empty, String.Empty)
            End If
            Me.Enabled = True
        End If

        ' If the delete succeeded, the flag shows Action. Otherwise it shows Disabled when the
        ' flag is already gray, or None when it is not. For example, a failed existence check
        ' while the flag is gray keeps it Disabled.
        Call StatusFlagControl.Signal(If(Deleted, InfoFlag.Flags.Action, If(StatusFlagControl.IsGray, InfoFlag.Flags.Disabled, InfoFlag.Flags.None)))
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' The access check uses Saving mode. Unlike Delete, only the first table is checked for
        ' the code, because the header row in the second table may not exist yet and
        ' TBGravaRegistro is the call that writes it.
        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276646294), StringResources.GetCachedString(1276644140), DialogMode.Saving, True, String.Empty, False) Then Exit Sub

        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            Call Geral.MsgBox(StringResources.GetCachedString(1276631641), MsgBoxStyle.Exclamation, String.Empty)
            Call NORRARA.Visual.Forms.Foco(CodeInputBox, True, True)
            Exit Sub
        End If

        ' A header with no item rows is refused; focus moves to the grid so the user can add a
        ' row.
        If ItemsGridControl.Rows <= 0 Then
            Call Geral.MsgBox(StringResources.GetCachedString(1276631909), MsgBoxStyle.Exclamation, String.Empty)
            Call NORRARA.Visual.Forms.Foco(ItemsGridControl, True, True)
            Exit Sub
        End If

        ' Column 0 is checked for repeated item codes, and the message resource is passed to the
        ' check. A duplicate stops the save, and the form is still enabled because it is only
        ' disabled further down.
        If ItemsGridControl.HasDuplicate({0}, StringResources.GetCachedString(1276631881), Nothing) Then
            Exit Sub
        End If

        ' All early exits above happen before this line, so they do not need to re-enable the
        ' form; the loop below re-enables it itself before leaving.
        Me.Enabled = False

        Dim i As Integer
        For i = 0 To ItemsGridControl.Rows - 1
            ' Each trimmed code in column 0 must exist in its own table. The first missing code is
            ' reported with a 1-based row number, so a failure at i = 2 reports row 3, and the
            ' grid cursor is moved to that row in column 0.
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276748426),
                StringResources.GetCachedString(1276648071) & SqlText(Trim(ItemsGridControl.TextMatrix(i, 0))) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                Call Geral.MsgBox(StringResources.GetCachedString(1276631216) & CStr(i + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                ItemsGridControl.Row = i
                ItemsGridControl.Col = 0
                Me.Enabled = True
                Call NORRARA.Visual.Forms.Foco(ItemsGridControl, True, True)
                Exit Sub
            End If
        Next i

        Dim wc As String
        Dim Saved As Boolean
        ' This text is built from the code and a field read from the first table for that code,
        ' then passed twice to TBGravaRegistro below.
        wc = StringResources.GetCachedString(1276631196) & CodeInputBox.Text & StringResources.GetCachedString(1276641789) &
            AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316), False) &
            StringResources.GetCachedString(1276120056)
        ' Five header fields are written: the code, the notes, today's date, and Val of the two
        ' combo texts. Val takes the leading number of the selected item's text, and text with no
        ' leading digits gives 0. LoadRecord reads the same two fields back into SelectedIndex.
        Saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276673707),
            New String() {StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276896153), StringResources.GetCachedString(1276340714), StringResources.GetCachedString(1276344342)},
            New String() {CodeInputBox.Text, NotesTextBox.Text, CStr(Now.Date), CStr(Val(OptionComboBox.Text)), CStr(Val(TypeComboBox.Text))},
            StringResources.GetCachedString(1276645115) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316),
            True, True,
            wc, wc, True, False, False, String.Empty, String.Empty)
        ' Child rows are replaced only after the header is written. Every existing child row for
        ' the code is deleted and each grid row is inserted again, so rows removed from the grid
        ' disappear from the table. The results of these calls are not checked, so Saved reflects
        ' the header write alone.
        If Saved Then
            Call AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276748641),
                StringResources.GetCachedString(1276645115) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316),
                False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

            For i = 0 To ItemsGridControl.Rows - 1
                ' Each row writes the trimmed item code, the header code, the column 5 quantity
                ' and the column 6 checkbox as 1 or 0. The quantity is parsed with ValEx and
                ' reformatted, so a blank cell is stored as the formatted value of 0.
                Call AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276748641),
                    New String() {StringResources.GetCachedString(1276895646), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276895490), StringResources.GetCachedString(1276905660)},
                    New Object() {Trim(ItemsGridControl.TextMatrix(i, 0)), CodeInputBox.Text,
                        ReportHelper.FormatQuantityCell(CStr(Numeros.ValEx(ItemsGridControl.TextMatrix(i, 5), CType(0, Numeros.TiposNumerosValEx))), String.Empty, False),
                        If(ItemsGridControl.CellChecked(i, 6), 1, 0)},
                    StringResources.GetCachedString(1276645115) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276347846) & SqlText(Trim(ItemsGridControl.TextMatrix(i, 0))) & StringResources.GetCachedString(1276645316),
                    False, True,
                    StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177),
                    False, False, False, String.Empty, String.Empty)
            Next i
        End If

        ' The header write stored today's date, so the date summary is read again from the
        ' database before the form is re-enabled.
        Call LoadDates()

        Me.Enabled = True

        ' The branches are the opposite of Delete: a successful save shows None. A failed save
        ' shows Disabled when the flag is gray, otherwise Action.
        Call StatusFlagControl.Signal(If(Saved, InfoFlag.Flags.None, If(StatusFlagControl.IsGray, InfoFlag.Flags.Disabled, InfoFlag.Flags.Action)))
    End Sub

    Private Sub FirstButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        Call MoveRecord(TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        Call MoveRecord(TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Call MoveRecord(TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastButton.Click
        Call MoveRecord(TiposMov.Último)
    End Sub

    ''' <summary>
    ''' TBMovimenta moves through the first table starting from the current code. CodeInputBox is
    ''' passed as one of its target objects, so a move that changes its text also fires TextChanged
    ''' and the timer load.
    ''' </summary>
    Private Sub MoveRecord(ByVal Movimento As TiposMov)
        Call AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276685106),
            StringResources.GetCachedString(1276648071) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316),
            New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276688193)},
            New Object() {CodeInputBox, New ItemText(String.Empty, String.Empty, String.Empty)},
            Movimento, StringResources.GetCachedString(1276631244), True, StringResources.GetCachedString(1276631080))
    End Sub

    ''' <summary>
    ''' Clearing the code fires TextChanged, which blanks the summary fields. The flag is set to
    ''' Disabled last so the clearing does not override it.
    ''' </summary>
    Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        CodeInputBox.Text = String.Empty
        Call NORRARA.Visual.Forms.Foco(CodeInputBox, True, True)
        Call StatusFlagControl.Signal(InfoFlag.Flags.Disabled)
    End Sub

    Private Sub SearchButtonControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButtonControl.Click
        ' The lookup dialog writes the chosen code into CodeInputBox, which then goes through the
        ' same TextChanged and timer path as typed input.
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), CodeInputBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)

        ' Refreshes the main window's list of open windows with this form's title and name;
        ' FormClosed makes the same call after the form has closed.
        Call AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Me.Text, Me.Name, False)

        ' Called with False, so setup runs only if nothing has called Initialize earlier.
        Me.Initialize(False)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Me.Text, Me.Name, False)
        ' The form is disposed directly after it closes, so any other code holding a reference to
        ' it must not use it afterwards.
        Call MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' The order matters. The combos are filled before CodeInputBox_TextChanged is called, the grid
    ''' is defined before any load, and NewButton_Click runs last so the form opens with a blank
    ''' code and a Disabled flag.
    ''' </summary>
    Public Sub Initialize(Optional ByVal IsNew As Boolean = False)
        If Not IsNew AndAlso bm_InitComponents Then Exit Sub

        ' The status flag is started with CodeInputBox as the only control passed to it.
        Call StatusFlagControl.Start(New System.Windows.Forms.Control() {CodeInputBox})

        Call PrintButton.PermiteImprimir(True)
        Call PreviewButton.PermiteImprimir(True)

        Call OptionComboBox.Items.Clear()
        Call OptionComboBox.Items.Add(StringResources.GetCachedString(1276631110))
        Call OptionComboBox.Items.Add(StringResources.GetCachedString(1276631462))
        ' Setting SelectedIndex fires OptionComboBox_SelectedIndexChanged, which colours
        ' OptionLabel from the first item's text.
        OptionComboBox.SelectedIndex = 0

        Call TypeComboBox.Items.Clear()
        Call TypeComboBox.Items.Add(StringResources.GetCachedString(1276631430))
        Call TypeComboBox.Items.Add(StringResources.GetCachedString(1276631452))
        Call TypeComboBox.Items.Add(StringResources.GetCachedString(1276631547))
        TypeComboBox.SelectedIndex = 0

        '-- Grid
        ItemsGridControl.AllowMenus = True
        ItemsGridControl.AddMenuSep()
        ItemsGridControl.AddMenu(StringResources.GetCachedString(1276631510), StringResources.GetCachedString(1276646276), String.Empty)
        ItemsGridControl.AddMenuSep()
        ItemsGridControl.AddMenu(StringResources.GetCachedString(1276631340), StringResources.GetCachedString(1276631315), String.Empty)
        ' Six columns are defined in this order. The handlers reach cells by fixed indices (item
        ' code in 0, descriptions in 2 to 4, quantity in 5, checkbox in 6), so inserting or
        ' reordering SetCol calls changes which cell each handler reads.
        ItemsGridControl.SetCol(StringResources.GetCachedString(1276895646), StringResources.GetCachedString(1276834912), TiposDados.Inteiro, False, 0, True, Nothing, False)
        ItemsGridControl.SetCol(StringResources.GetCachedString(1276819533), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
        ItemsGridControl.SetCol(StringResources.GetCachedString(1276644508), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
        ItemsGridControl.SetCol(StringResources.GetCachedString(1276631396), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
        ItemsGridControl.SetCol(StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(False, True), TiposDados.Alfa, False, 0, False, Nothing, False)
        ItemsGridControl.SetCol(StringResources.GetCachedString(1276905660), String.Empty, TiposDados.CheckBox, False, 0, False, Nothing, False)
        ItemsGridControl.AllowInsertRemoveRows = True

        ' Called directly so the summary fields and the visibility of the labels are set before
        ' the timer is started.
        Call CodeInputBox_TextChanged(CodeInputBox, New EventArgs)

        Call FormStateHelpers.RestoreSelectedTab(MainTabsControl)

        Call CodeInputBox.Configura(TiposDados.Inteiro, SearchButtonControl, CodeLinkLabel, 0, False)
        ' From this point each text change also arms the control's timer, and LoadRecord handles
        ' the event it raises.
        CodeInputBox.AtivaTimer(500)

        NewButton_Click(Nothing, Nothing)

        bm_InitComponents = True
    End Sub

    ''' <summary>
    ''' Only button clicks on data rows in column 1 are handled. The chosen code is written into
    ''' column 0, and Cancel is set to True when the lookup is dismissed so the grid leaves the cell
    ''' unchanged.
    ''' </summary>
    Private Sub ItemsGridControl_ButtonClick(ByVal Row As Integer, ByVal Col As Integer, ByRef Cancel As Boolean) Handles ItemsGridControl.ButtonClick
        Dim RetV As ItemText
        If Row >= 0 Then
            Select Case Col
                Case 1
                    RetV = New ItemText(String.Empty, String.Empty, String.Empty)
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646276), RetV, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        ItemsGridControl.TextMatrix(Row, 0) = RetV.Text
                    Else
                        Cancel = True
                    End If
                    RetV = Nothing
            End Select
        End If
    End Sub

    Private Sub ItemsGridControl_MenuClick(ByVal Row As Integer, ByVal Col As Integer, ByVal Text As String) Handles ItemsGridControl.MenuClick
        Dim rs As Recordset
        Dim RetV As ItemText
        Dim TamGd As Integer

        ' Text is trimmed and lowercased before it is compared, so each case matches only if its
        ' resource string is itself lowercase. The keys are the second arguments given to AddMenu
        ' in Initialize.
        Select Case LCase(Trim(Text))
            Case StringResources.GetCachedString(1276646276)
                ' The other form is opened first. The clicked row's item code is passed only when
                ' a real cell was clicked, that is when Row and Col are both 0 or more.
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm13, False, False, True, True, StringResources.GetCachedString(1276646276), DialogMode.Normal, DialogResult.None) AndAlso (Row >= 0 And Col >= 0) Then
                    AppHost.AppSession.RecordForm13.GetCodeBox.Text = ItemsGridControl.TextMatrix(Row, 0)
                End If

            Case StringResources.GetCachedString(1276631315)
                RetV = New ItemText(String.Empty, String.Empty, String.Empty)
                ' A lookup filtered by the current code picks a source record. If it is accepted,
                ' the grid is cleared and refilled from that record's items, and nothing is
                ' written until Save.
                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), RetV,
                    StringResources.GetCachedString(1276631422) & CodeInputBox.Text & StringResources.GetCachedString(1276631383),
                    StringResources.GetCachedString(1276634874), AddressSearchForm.FieldSlot.None, String.Empty) Then
                    ItemsGridControl.ClearRows()
                    rs = Nothing
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276634836) & SqlText(RetV.Text) & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
                        While Not rs.EOF
                            TamGd = ItemsGridControl.AddRow()
                            ItemsGridControl.TextMatrix(TamGd, 0) = rs.ValueStr(StringResources.GetCachedString(1276895530))
                            ' Items of type 1 or 2 get a blank quantity, and any other type copies
                            ' the stored quantity into column 5.
                            Select Case rs.ValueInteger(StringResources.GetCachedString(1276895543))
                                Case 1 : ItemsGridControl.TextMatrix(TamGd, 5) = String.Empty
                                Case 2 : ItemsGridControl.TextMatrix(TamGd, 5) = String.Empty
                                Case Else
                                    ItemsGridControl.TextMatrix(TamGd, 5) = CStr(rs.ValueDouble(StringResources.GetCachedString(1276895490), 9))
                            End Select
                            rs.MoveNext()
                        End While
                    End If
                    rs = Nothing

                    ' The confirmation message is shown even when the query returns no rows, in
                    ' which case the grid is left empty.
                    Call Geral.MsgBox(StringResources.GetCachedString(1276635059), MsgBoxStyle.Information, String.Empty)
                End If
                RetV = Nothing
        End Select
    End Sub

    Public Sub CodeLinkLabel_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles CodeLinkLabel.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) Then
            ' The opened form's PhoneBox receives the current code.
            AppHost.AppSession.ProductForm.PhoneBox.Text = CodeInputBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Runs on every text change, and is also called directly with Nothing arguments, which it
    ''' ignores. It only fills the read-only summary; the header fields and the grid are loaded by
    ''' LoadRecord.
    ''' </summary>
    Private Sub CodeInputBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeInputBox.TextChanged
        Dim rs As Recordset = Nothing
        Dim PercVal As Integer
        Dim Total As Double
        Dim v As Double

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276635019) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316),
            rs, String.Empty, True, String.Empty, False) > 0 Then

            CodeInput.Text = rs.ValueStr(StringResources.GetCachedString(1276650195))
            ReferenceTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1277014561))
            ValueTextBox.Text = ReportHelper.FormatQuantityCell(CStr(rs.ValueDouble(StringResources.GetCachedString(1276896020), 9)), String.Empty, False)
            StatusTextBox.Text = StatusCatalog.StatusLabel(CType(rs.ValueInteger(StringResources.GetCachedString(1277022822)), StatusCode))

            ' When the flag field is 1, the value shown is a total from SumByCategory and the link
            ' to the detail form replaces the two note labels. Otherwise the value comes from
            ' CalculateNetAmount using a stored amount and the labels are shown.
            If rs.ValueInteger(StringResources.GetCachedString(1276634273)) = 1 Then
                PercVal = 0
                Total = AppHelpers.SumByCategory(CodeInputBox.Text, PriceRecalculator.CalcMethod.ByCategory, 0, PercVal, CStr(0.0))
                CalculatedValueTextBox.Text = ReportHelper.FormatQuantityCell(CStr(Total), String.Empty, False)
                CalculationNoteLabel.Visible = False
                CalculatedValueLabel.Visible = False
                CalculatedValueLinkLabel.Visible = True
            Else
                Dim AuxPerc As Double = 0
                Dim AuxVal As Double = 0

                v = PriceRecalculator.CalculateNetAmount(rs.ValueDouble(StringResources.GetCachedString(1276345168), 9), AuxPerc, 0, AuxVal, CodeInputBox.Text, 0, 0)
                CalculatedValueTextBox.Text = ReportHelper.FormatQuantityCell(CStr(v), String.Empty, False)
                CalculationNoteLabel.Visible = True
                CalculatedValueLabel.Visible = True
                CalculatedValueLinkLabel.Visible = False
            End If
        Else
            ' When no row matches, including a blank code, every summary field is cleared and the
            ' labels return to their non-link state.
            CodeInput.Text = String.Empty
            ReferenceTextBox.Text = String.Empty
            ValueTextBox.Text = String.Empty
            CalculatedValueTextBox.Text = String.Empty
            StatusTextBox.Text = String.Empty
            CalculationNoteLabel.Visible = True
            CalculatedValueLabel.Visible = True
            CalculatedValueLinkLabel.Visible = False
        End If
        rs = Nothing
    End Sub

    ''' <summary>
    ''' Builds one line of text from two dates on the header row. Any date on or before 1 Jan 1753,
    ''' the lowest SQL Server datetime, counts as unset and is shown as fixed text; for example, a
    ''' default date of 0001-01-01 shows the placeholder.
    ''' </summary>
    Private Sub LoadDates()
        Dim rs As Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276634292) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316),
            rs, String.Empty, True, String.Empty, False) > 0 Then

            DatesTextBox.Text = StringResources.GetCachedString(1276634359) &
                If(rs.ValueDate(StringResources.GetCachedString(1276896153)) <= #1/1/1753#, StringResources.GetCachedString(1276896239), Formatacao.CDataBrasil(rs.ValueDate(StringResources.GetCachedString(1276896153)), False, StringResources.GetCachedString(1276649005))) &
                StringResources.GetCachedString(1276641789) &
                If(rs.ValueDate(StringResources.GetCachedString(1276896252)) <= #1/1/1753#, StringResources.GetCachedString(1276896038), StringResources.GetCachedString(1276634314) & Formatacao.CDataBrasil(rs.ValueDate(StringResources.GetCachedString(1276896252)), False, StringResources.GetCachedString(1276649005)))
        Else
            DatesTextBox.Text = String.Empty
        End If
        rs = Nothing
    End Sub

    ''' <summary>
    ''' Handles the timer event from CodeInputBox. The form and the flag are disabled while the
    ''' header, the dates and the grid load, and each exit path below turns both back on.
    ''' </summary>
    Private Sub LoadRecord() Handles CodeInputBox.TextChangedTimer
        Me.Enabled = False
        StatusFlagControl.Disabled = True

        Dim i As Integer
        Dim rs As Recordset = Nothing
        Dim Found As Boolean
        Dim Database As BaseDadosX

        Found = AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276348229) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316),
            rs, String.Empty, True, String.Empty, False) > 0
        If Found Then
            NotesTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1276644303))
            ' The stored numbers are used directly as indices. A value outside 0–1 for
            ' OptionComboBox, or 0–2 for TypeComboBox, makes the ComboBox throw
            ' ArgumentOutOfRangeException.
            OptionComboBox.SelectedIndex = rs.ValueInteger(StringResources.GetCachedString(1276340714))
            TypeComboBox.SelectedIndex = rs.ValueInteger(StringResources.GetCachedString(1276344342))
        Else
            NotesTextBox.Text = String.Empty
            OptionComboBox.SelectedIndex = 0
            TypeComboBox.SelectedIndex = 0
        End If

        Call LoadDates()

        ' With LockButton checked, the header fields are refreshed but the grid keeps its current
        ' rows, so they can be saved under a different code.
        If LockButton.Checked Then
            StatusFlagControl.Disabled = False
            Me.Enabled = True
            Exit Sub
        End If

        ' A code with no header clears the grid and signals Action.
        If Not Found Then
            Me.Enabled = True
            ItemsGridControl.ClearRows()
            Call StatusFlagControl.Signal(InfoFlag.Flags.Action)
            StatusFlagControl.Disabled = False
            Exit Sub
        End If

        Database = AppSession.GetDatabase()
        ' The grid is filled by a query that contains the numbers 1 and 2 and the code. The
        ' database object passed to AddSql is then given back to the session with SetDatabase.
        Call ItemsGridControl.AddSql(Database, StringResources.GetCachedString(1276634334) & CStr(1) & StringResources.GetCachedString(1276895407) & CStr(2) &
            StringResources.GetCachedString(1276634215) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276895671),
            False, True, False)
        Call AppSession.SetDatabase(Database)

        ' Redrawing is paused while every row's quantity cell is restyled, then turned back on.
        ItemsGridControl.AutoRedraw = False
        For i = 0 To ItemsGridControl.Rows - 1
            Call UpdateRowStyle(i)
        Next i
        ItemsGridControl.AutoRedraw = True

        ' Row 0 is selected only when rows were loaded. An empty grid for an existing header
        ' signals Action, the same as a missing header.
        If ItemsGridControl.Rows > 0 Then
            ItemsGridControl.Row = 0
            Call StatusFlagControl.Signal(InfoFlag.Flags.None)
        Else
            Call StatusFlagControl.Signal(InfoFlag.Flags.Action)
        End If

        Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Me.Enabled = True
        StatusFlagControl.Disabled = False
    End Sub

    Private Sub ItemsGridControl_Change(ByVal Row As Integer, ByVal Col As Integer, ByVal bm_NovaLinha As Boolean) Handles ItemsGridControl.Change
        Dim rs As Recordset = Nothing
        Dim Desc As String

        ' Only edits to column 0 on data rows are handled. The new item code is looked up, and
        ' columns 2 to 4 are filled from it or cleared if it is not found.
        If Row >= 0 Then
            Select Case Col
                Case 0
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276634410) & SqlText(ItemsGridControl.TextMatrix(Row, 0)) & StringResources.GetCachedString(1276645316),
                        rs, String.Empty, True, String.Empty, False) > 0 Then
                        ItemsGridControl.TextMatrix(Row, 2) = rs.ValueStr(StringResources.GetCachedString(1276650195))

                        Desc = String.Empty
                        ' The type code selects a description: 1 and 2 each have their own text,
                        ' and every other value shares a third.
                        Select Case rs.ValueInteger(StringResources.GetCachedString(1276895543))
                            Case 1 : Desc = StringResources.GetCachedString(1276449981)
                            Case 2 : Desc = StringResources.GetCachedString(1276145889)
                            Case Else : Desc = StringResources.GetCachedString(1276888350)
                        End Select
                        ItemsGridControl.TextMatrix(Row, 3) = Desc
                        ItemsGridControl.TextMatrix(Row, 4) = If(rs.ValueInteger(StringResources.GetCachedString(1277016626)) = 1, StringResources.GetCachedString(1276905660), StringResources.GetCachedString(1276634475))
                    Else
                        ItemsGridControl.TextMatrix(Row, 2) = String.Empty
                        ItemsGridControl.TextMatrix(Row, 3) = String.Empty
                        ItemsGridControl.TextMatrix(Row, 4) = String.Empty
                    End If
                    ' Any change of item resets the quantity and the checkbox, so values entered
                    ' for the previous item are not carried over.
                    ItemsGridControl.TextMatrix(Row, 5) = String.Empty
                    ItemsGridControl.CellChecked(Row, 6) = False

                    Call UpdateRowStyle(Row)

                    rs = Nothing
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Locks the column 5 quantity cell with the Control background when the row's column 3 text,
    ''' lowercased, is one of two resource strings. Otherwise it unlocks a locked cell and sets it
    ''' back to the Window background. Properties are read before they are written, so unchanged
    ''' cells are not set again.
    ''' </summary>
    Private Sub UpdateRowStyle(ByVal Row As Integer)
        Dim Col As Integer = 5

        If (New String() {StringResources.GetCachedString(1276634487), StringResources.GetCachedString(1277153271)}).Contains(ItemsGridControl.TextMatrix(Row, 3).ToLower()) Then
            If Not ItemsGridControl.CellReadOnly(Row, Col) Then ItemsGridControl.CellReadOnly(Row, Col) = True
            If Not ItemsGridControl.CellBackColor(Row, Col).Equals(SystemColors.Control) Then ItemsGridControl.CellBackColor(Row, Col) = SystemColors.Control
        ElseIf ItemsGridControl.CellReadOnly(Row, Col) Then
            ItemsGridControl.CellReadOnly(Row, Col) = False
            If Not ItemsGridControl.CellBackColor(Row, Col).Equals(SystemColors.Window) Then ItemsGridControl.CellBackColor(Row, Col) = SystemColors.Window
        End If
    End Sub

    Private Sub OptionsButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OptionsButton.Click
        Dim Selector As NORRARA.Visual.Telas.frmSelecionar
        Dim pop As New PopUpMenu
        pop.Title = StringResources.GetCachedString(1276634435)

        ' True only for a non-blank code that exists in the table checked here; it controls two
        ' menu entries and, together with full access, a third.
        Dim HasRecord As Boolean = Trim(CodeInputBox.Text) <> String.Empty AndAlso
            AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646294), StringResources.GetCachedString(1277075578) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617))
        Dim rs As Recordset
        Dim i As Integer
        Dim Choice As String

        If HasRecord Then
            pop.AddMenu(StringResources.GetCachedString(1276634453), StringResources.GetCachedString(1276633787), False, False, True, True, Nothing)
            pop.AddMenu(StringResources.GetCachedString(1276633741), StringResources.GetCachedString(1276633852), False, False, True, True, Nothing)
        End If
        If AppSession.Session.Logger.IsFullAccess() Then
            pop.AddSep()
            pop.AddMenu(StringResources.GetCachedString(1276633820), StringResources.GetCachedString(1276633605), False, False, True, True, Nothing)
        End If
        ' This entry depends only on the code being found in a different table, not on HasRecord
        ' or the access level.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276688218) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            pop.AddSep()
            pop.AddMenu(StringResources.GetCachedString(1276633628), StringResources.GetCachedString(1276633727), False, False, True, True, Nothing)
        End If
        If HasRecord AndAlso AppSession.Session.Logger.IsFullAccess() Then
            pop.AddSep()
            pop.AddMenu(StringResources.GetCachedString(1276633687), StringResources.GetCachedString(1276633984), False, False, True, True, Nothing)
        End If

        ' ShowPopupMenu returns the key of the chosen entry. A dismissed menu matches no case
        ' below, so nothing happens.
        Choice = pop.ShowPopupMenu(OptionsButton)
        pop = Nothing

        Dim ErrorText As String
        Dim Count As Integer
        Dim GroupCode As Integer
        Dim Errors As StringBuilder
        Dim SelRow As Integer
        Dim NewRow As Integer
        Dim LogFile As String

        Select Case Choice
            Case StringResources.GetCachedString(1276633984)
                ' The group code is read with Val, so a missing or non-numeric field gives 0,
                ' which is reported before any confirmation is asked.
                GroupCode = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276634015), StringResources.GetCachedString(1276646325),
                    StringResources.GetCachedString(1276688218) & SqlText(CodeInputBox.Text) & StringResources.GetCachedString(1276645316), False)))
                If GroupCode = 0 Then
                    Call Geral.MsgBox(StringResources.GetCachedString(1276634091), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If
                If Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276634060), MsgBoxStyle.DefaultButton2, String.Empty) Then
                    Count = 0
                    ErrorText = String.Empty
                    ' On success, the group code and the count of removed records are shown, with
                    ' any error text appended. On failure, the error text is shown if there is
                    ' any, and otherwise an information message.
                    If PriceRecalculator.RemoveGroupRecords(GroupCode, CodeInputBox.Text, True, ErrorText, Count) Then
                        Call Geral.MsgBox(StringResources.GetCachedString(1276633947) & CStr(GroupCode) & StringResources.GetCachedString(1276633223) & CStr(Count) &
                            StringResources.GetCachedString(1276641373) & If(String.IsNullOrWhiteSpace(ErrorText), String.Empty, StringResources.GetCachedString(1276644990) & ErrorText),
                            MsgBoxStyle.Information, String.Empty)
                    ElseIf Not String.IsNullOrWhiteSpace(ErrorText) Then
                        Call Geral.ExibeErros(ErrorText)
                    Else
                        Call Geral.MsgBox(StringResources.GetCachedString(1276633285), MsgBoxStyle.Information, String.Empty)
                    End If
                End If

            Case StringResources.GetCachedString(1276633727)
                rs = Nothing
                ' Lists every record from a fixed query in a selection dialog that requires at
                ' least one checked row. Each checked code is added to the grid only if column 0
                ' does not already hold it, which avoids the duplicates that Save refuses.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276633131), rs, String.Empty, True, String.Empty, False) > 0 Then
                    Selector = New NORRARA.Visual.Telas.frmSelecionar
                    Selector.ConfiguraForm(StringResources.GetCachedString(1276633628), StringResources.GetCachedString(1276633166), False, True)
                    Selector.GridSelecao.SetCol(StringResources.GetCachedString(1276778758), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
                    Selector.GridSelecao.SetCol(StringResources.GetCachedString(1276819533), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
                    Selector.GridSelecao.SetCol(StringResources.GetCachedString(1276644508), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
                    Selector.GridSelecao.SetCol(StringResources.GetCachedString(1276631396), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
                    Selector.ObrigarSelecionarUmItem = True

                    Dim Desc As String
                    While Not rs.EOF
                        SelRow = Selector.GridSelecao.AddRow()
                        Selector.GridSelecao.TextMatrix(SelRow, 1) = rs.ValueStr(StringResources.GetCachedString(1276964611))
                        Selector.GridSelecao.TextMatrix(SelRow, 2) = rs.ValueStr(StringResources.GetCachedString(1276650195))
                        Desc = String.Empty
                        Select Case rs.ValueInteger(StringResources.GetCachedString(1276895543))
                            Case 1 : Desc = StringResources.GetCachedString(1276449981)
                            Case 2 : Desc = StringResources.GetCachedString(1276145889)
                            Case Else : Desc = StringResources.GetCachedString(1276888350)
                        End Select
                        Selector.GridSelecao.TextMatrix(SelRow, 3) = Desc
                        Selector.GridSelecao.TextMatrix(SelRow, 4) = If(rs.ValueInteger(StringResources.GetCachedString(1277016626)) = 1, StringResources.GetCachedString(1276905660), StringResources.GetCachedString(1276634475))
                        rs.MoveNext()
                    End While
                    rs = Nothing

                    Selector.imgLogo.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276646276), 0)
                    Selector.ShowDialog()

                    If Selector.Ok Then
                        ItemsGridControl.AutoRedraw = False
                        For i = 0 To Selector.GridSelecao.Rows - 1
                            If Selector.LinhaMarcada(i) Then
                                If Not ItemsGridControl.FindRow(0, Selector.GridSelecao.TextMatrix(i, 1), Nothing, False) Then
                                    NewRow = ItemsGridControl.AddRow()
                                    ' Only the code is written to the new row; the other cells
                                    ' stay as AddRow created them.
                                    ItemsGridControl.TextMatrix(NewRow, 0) = Selector.GridSelecao.TextMatrix(i, 1)
                                End If
                            End If
                        Next i
                        ItemsGridControl.AutoRedraw = True
                    End If

                    Selector.Dispose()
                    Selector = Nothing
                End If

            Case StringResources.GetCachedString(1276633852)
                If Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276633477) & CodeInputBox.Text & StringResources.GetCachedString(1276633587), MsgBoxStyle.DefaultButton2, String.Empty) Then
                    Errors = Nothing
                    ' The current code is checked on its own. On success, both the summary and the
                    ' record are reloaded so the form shows the updated values.
                    If PriceRecalculator.ValidateCodes(New String() {CodeInputBox.Text}, 0, Errors) Then
                        Call CodeInputBox_TextChanged(Nothing, Nothing)
                        Call LoadRecord()
                    ElseIf Errors IsNot Nothing Then
                        Call Geral.ExibeErros(Errors.ToString())
                    End If
                    Errors = Nothing
                End If

            Case StringResources.GetCachedString(1276633787)
                If Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276633477) & CodeInputBox.Text & StringResources.GetCachedString(1276636845), MsgBoxStyle.DefaultButton2, String.Empty) Then
                    ErrorText = String.Empty
                    ' A failure with no message still shows a default error text, so the user
                    ' always sees a reason.
                    If PriceRecalculator.SaveCalculatedValue(CodeInputBox.Text, ErrorText, 0) Then
                        Call CodeInputBox_TextChanged(Nothing, Nothing)
                        Call LoadRecord()
                    Else
                        If String.IsNullOrWhiteSpace(ErrorText) Then
                            ErrorText = StringResources.GetCachedString(1276636775)
                        End If
                        Call Geral.ExibeErros(ErrorText)
                    End If
                End If

            Case StringResources.GetCachedString(1276633605)
                If Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276636796), MsgBoxStyle.DefaultButton2, String.Empty) Then
                    Errors = Nothing
                    Count = 0
                    ' Processes all pending records. The success message shows how many were
                    ' processed, and failures show one fixed error text.
                    If PriceRecalculator.ProcessAllPending(Count, Errors) Then
                        Call CodeInputBox_TextChanged(Nothing, Nothing)
                        Call LoadRecord()
                        Call Geral.MsgBox(StringResources.GetCachedString(1276637136) & CStr(Count) & StringResources.GetCachedString(1276636937), MsgBoxStyle.Information, String.Empty)
                    Else
                        Call Geral.ExibeErros(StringResources.GetCachedString(1276637051))
                    End If

                    ' A temporary log is written after the run whether it succeeded or not,
                    ' holding a session field, the current time, the count and the collected
                    ' errors. The file is opened only if it was written.
                    LogFile = Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276874488), StringResources.GetCachedString(1276636291), False, String.Empty)
                    If Arquivos.GravarArquivoTexto(LogFile,
                        StringResources.GetCachedString(1276636385) & AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276649654)) &
                        StringResources.GetCachedString(1276636415) & Now.ToString() &
                        StringResources.GetCachedString(1276636198) & CStr(Count) &
                        StringResources.GetCachedString(1276636221) & Errors.ToString(),
                        False, True, Nothing, String.Empty) Then
                        Call Geral.ExecutarCMD(LogFile, String.Empty, False, True)
                    End If
                    Errors = Nothing
                End If
        End Select
    End Sub

    Private Sub OptionComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptionComboBox.SelectedIndexChanged
        ' Val reads the leading number of the item text. Text starting with 1 gives the normal
        ' label colour, and any other number, or text with no leading digits (which gives 0),
        ' turns the label red.
        If Val(OptionComboBox.Text) = 1 Then
            OptionLabel.ForeColor = SystemColors.ControlText
        Else
            OptionLabel.ForeColor = System.Drawing.Color.Red
        End If
    End Sub

    Private Sub CalculatedValueLinkLabel_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles CalculatedValueLinkLabel.LinkClicked
        ' Opens the other form and passes it the current code; the link is only visible when the
        ' summary uses the category total.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm4, False, False, True, True, StringResources.GetCachedString(1276646371), DialogMode.Normal, DialogResult.None) Then
            AppHost.AppSession.RecordForm4.CodeTextBox.Text = CodeInputBox.Text
        End If
    End Sub
End Class
