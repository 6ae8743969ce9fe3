' A filter form that queries records between two dates, optionally bounded by a start and end
' code, into a checkable grid and turns the checked rows into a fixed-width text report for
' preview or printing. Load registers the form and calls Initialize, which defines the grid
' columns and context menu once and restores saved field values. QueryButton runs LoadResults,
' which fills the grid from SQL assembled from the date pickers and code boxes. PrintPreviewButton
' requires at least one checked row, asks for one of four print options and passes BuildReport
' output to PrintPreviewForm. PrintButton reuses that path with AppSession.OutputMode switched to
' Impressora for the duration of the call.
Partial Public NotInheritable Class ReportFilterForm3

    Private Sub QueryButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        ' Rerunning the query clears the grid first, so any check marks the user set are lost.
        LoadResults()
    End Sub

    Private Sub CheckAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllButton.Click
        ' Marks every row through column 0 of the grid; UncheckAllButton clears the same column
        ' with False.
        ResultGrid.CheckAll(0, True)
    End Sub

    Private Sub UncheckAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UncheckAllButton.Click
        ResultGrid.CheckAll(0, False)
    End Sub

    ''' <summary>
    ''' PrintButton also calls this handler, so whatever AppSession.OutputMode is set to at that
    ''' moment applies to the output produced here.
    ''' </summary>
    Private Sub PrintPreviewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewButton.Click
        Dim anyChecked As Boolean = False

        Dim row As Integer
        ' The scan stops at the first row whose column 1 is checked; an empty grid or no checked
        ' rows leaves anyChecked False, which shows the warning and exits.
        For row = 0 To ResultGrid.Rows - 1
            If ResultGrid.CellChecked(row, 1) Then
                anyChecked = True
                Exit For
            End If
        Next
        'Se nenhum documento foi marcado 
        If anyChecked = False Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276480950), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        Else
            Dim options As String() = _
            {StringResources.GetCachedString(1276481021),
             StringResources.GetCachedString(1276480808),
             StringResources.GetCachedString(1276480790),
             StringResources.GetCachedString(1276480844)}
            ' A result of -1 means no option was chosen and nothing happens; values 1 to 4 pick
            ' the branches below, and any other value still runs the enable and focus restore
            ' steps.
            Dim selectedOption As Integer = ReportHelper.ShowPrintOptions(options, Nothing, Me.Name, 0, 0, String.Empty, False)

            If selectedOption <> -1 Then
                ' The form stays disabled with a wait cursor while reports are built; BuildReport
                ' catches its own errors and returns an empty string, so the restore steps after
                ' the Select still run.
                Enabled = False
                NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
                Select Case selectedOption

                    ' Even options (2 and 4) use vImpressora with a single directPrint page; odd
                    ' options (1 and 3) use Visualizacao and pass AddPage both a normal and a
                    ' text-printer version. Options 3 and 4 pass True as the third argument, which
                    ' adds the extra database section; for example, option 3 builds
                    ' BuildReport(False, False, True) and BuildReport(True, False, True).
                    Case 4
                        ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.vImpressora)
                        My.Forms.PrintPreviewForm.AddPage(BuildReport(False, True, True), String.Empty, True, False)
                        ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.vImpressora, True, False, False, String.Empty, False)

                    Case 3
                        ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Visualizacao)
                        My.Forms.PrintPreviewForm.AddPage(BuildReport(False, False, True), BuildReport(True, False, True), True, False)
                        ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Visualizacao, True, False, False, String.Empty, False)

                    Case 2
                        ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.vImpressora)
                        My.Forms.PrintPreviewForm.AddPage(BuildReport(False, True, False), String.Empty, True, False)
                        ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.vImpressora, True, False, False, String.Empty, False)

                    Case 1
                        ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Visualizacao)
                        My.Forms.PrintPreviewForm.AddPage(BuildReport(False, False, False), BuildReport(True, False, False), True, False)
                        ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Visualizacao, True, False, False, String.Empty, False)

                End Select
                Enabled = True
                NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                BringToFront()
                NORRARA.Visual.Forms.Foco(Me, True, True)
            End If
        End If
    End Sub

    Private Sub ReportFilterForm3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' After the icon and button images are loaded, Initialize(False) does its setup only on
        ' the first call for this form instance.
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276945963), 0)
        CheckAllButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276480133), 0)
        UncheckAllButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276480150), 0)
        Call My.Forms.MDIPrincipal.Alocar_Programa(Text, Me.Name, False)
        Call Initialize(False)
    End Sub
    Private Sub ReportFilterForm3_FormClosed(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Calls Alocar_Programa with the same arguments used in Load, then disposes the form.
        Call My.Forms.MDIPrincipal.Alocar_Programa(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Set to True after the first full setup in Initialize, so later calls without reload do not
    ''' add the columns and menu a second time.
    ''' </summary>
    Private Me_Obtido As Boolean
    Public Sub Initialize(Optional ByVal reload As Boolean = False)
        If reload OrElse Me_Obtido = False Then
            Call PrintButton.PermiteImprimir(True)
            Call PrintPreviewButton.PermiteImprimir(True)

            ' Each code box is typed as an integer and tied to its search button and link label;
            ' the link handlers below read the same boxes.
            Call StartCodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, StartSearchButton, NameFromLink, 0, False)
            Call EndCodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, EndSearchButton, CodeFromLink, 0, False)

            ResultGrid.AllowMenus = True
            ' The second argument is the menu key that ResultGrid_MenuClick compares against after
            ' trimming and lowercasing.
            ResultGrid.AddMenu(StringResources.GetCachedString(1277080514), StringResources.GetCachedString(1276657190), String.Empty)

            ' The order of these SetCol calls fixes the column indexes read elsewhere: LoadResults
            ' and BuildReport use columns 2 to 5, and the print code reads check marks from column
            ' 1. The "@" runs set text masks 50 and 15 characters wide.
            ResultGrid.SetCol(StringResources.GetCachedString(1276480230), String.Empty, NORRARA.Visual.TiposDados.Marcacao, False, 0, False, Nothing, False)
            ResultGrid.SetCol(StringResources.GetCachedString(1277147857), StringResources.GetCachedString(1276648305), NORRARA.Visual.TiposDados.Inteiro, True, 0, False, Nothing, False)
            ResultGrid.SetCol(StringResources.GetCachedString(1276829666), New String("@"c, 50) + StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
            ResultGrid.SetCol(StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1276480241) + ReportHelper.BuildDelimiterText(True), NORRARA.Visual.TiposDados.Numero, True, 0, False, Nothing, False)
            ResultGrid.SetCol(StringResources.GetCachedString(1276467813), New String("@"c, 50) + StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)
            ResultGrid.SetCol(StringResources.GetCachedString(1276821868), New String("@"c, 15) + StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Texto, True, 0, False, Nothing, False)

            ' Rows come only from the query in LoadResults; the user cannot add or delete them.
            ResultGrid.AllowInsertRemoveRows = False

            ' Restores the values that FormClosing saved with SaveFormFields; restoring a code box
            ' fires its TextChanged handler, which fills the matching name box.
            FormStateHelpers.LoadFormFields(Me, String.Empty)
            Me_Obtido = True
        End If
    End Sub
    Private Sub ReportFilterForm3_FormClosing(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        FormStateHelpers.SaveFormFields(Me, String.Empty)
    End Sub

    ''' <summary>
    ''' The SQL is a concatenation of resource fragments with both dates converted through CDataDB.
    ''' Each code bound is added only when Val of its box is above zero: "" or "abc" gives 0 and
    ''' drops the condition, while "007" adds the fragment followed by "7".
    ''' </summary>
    Public Sub LoadResults()
        Enabled = False
        ResultGrid.AutoRedraw = True
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        ResultGrid.ClearRows()
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Call ResultGrid.AddSql(database, StringResources.GetCachedString(1276480192) + _
                         AppSession.GetDatabase().CDataDB(CStr(ToDatePicker.Value), True) + _
                         StringResources.GetCachedString(1276459876) + AppSession.GetDatabase().CDataDB(CStr(FromDatePicker.Value), True) + _
                         If(Val(StartCodeBox.Text) <= 0, "", StringResources.GetCachedString(1276146076) + CStr(Val(StartCodeBox.Text))) + _
                         If(Val(EndCodeBox.Text) <= 0, "", StringResources.GetCachedString(1276276467) + CStr(Val(EndCodeBox.Text))) + _
                         StringResources.GetCachedString(1276480295), False, True, False)
        ' The database object handed to AddSql is then stored back into the session through
        ' SetDatabase.
        AppSession.SetDatabase(database)
        For row As Integer = 0 To ResultGrid.Rows - 1
            'Modificando desabilitado
            If ResultGrid.TextMatrix(row, 5) = StringResources.GetCachedString(1276480352) Then
                ResultGrid.SetValue(row, 5, StringResources.GetCachedString(1276864486))
            End If
        Next
        ResultGrid.AutoRedraw = True
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Enabled = True
    End Sub
    ''' <summary>
    ''' A row below zero only opens SelectionForm. For a real row, once the form is shown, it
    ''' receives Val of column 2 as its reference and loads its data.
    ''' </summary>
    Private Sub ResultGrid_MenuClick(ByVal row As Integer, ByVal col As Integer, ByVal menuKey As String) Handles ResultGrid.MenuClick
        If LCase(Trim(menuKey)) = StringResources.GetCachedString(1276657190) Then
            If row < 0 Then
                Call FormStateHelpers.ShowOrActivateForm(My.Forms.SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), DialogMode.Normal, DialogResult.None)
            Else
                If FormStateHelpers.ShowOrActivateForm(My.Forms.SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), DialogMode.Normal, DialogResult.None) Then
                    My.Forms.SelectionForm.GetReferenceTextBox.Text = _
                        CStr(Val(ResultGrid.TextMatrix(row, 2)))
                    My.Forms.SelectionForm.LoadCustomerData()
                End If
            End If
        End If
    End Sub

    Private Sub PrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        ' The output mode is Impressora only while the preview handler runs and is then set back
        ' to Tela, so the same option dialog and report code serve both buttons.
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora
        PrintPreviewButton_Click(PrintPreviewButton, New EventArgs())
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Tela
    End Sub

    Public Sub OpenStartCodeLookup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles NameFromLink.LinkClicked
        ' The NameFromLink label belongs to the start code box (see Initialize); the current start
        ' code is copied into the opened form only when ShowOrActivateForm returns True.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm19, False, False, True, True, StringResources.GetCachedString(1276645988), DialogMode.Normal, DialogResult.None) Then
            My.Forms.RecordEditForm19.CodeTextBox.Text = StartCodeBox.Text
        End If
    End Sub
    Private Sub StartSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartSearchButton.Click
        ' StartCodeBox is passed as the lookup target, with no field slot and empty filter texts.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645988), StartCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub StartCodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartCodeBox.TextChanged
        ' Runs on every text change, including restored values; it reads one field from a table
        ' using the criterion fragment plus Val of the code, so empty text looks up code 0.
        StartNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276682506), _
                                          StringResources.GetCachedString(1276644309) + CStr(Val(StartCodeBox.Text)), False)
    End Sub

    Public Sub OpenEndCodeLookup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeFromLink.LinkClicked
        ' Mirrors the start code link, but opens RecordEditorForm5 and copies the end code.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None) Then
            My.Forms.RecordEditorForm5.CodeTextBox.Text = EndCodeBox.Text
        End If
    End Sub
    Private Sub EndSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), EndCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub EndCodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndCodeBox.TextChanged
        ' Same table and criterion as the start code lookup, but reads a different field into
        ' EndNameBox.
        EndNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), _
                                          StringResources.GetCachedString(1276644309) + CStr(Val(EndCodeBox.Text)), False)
    End Sub

    ''' <summary>
    ''' Builds the whole report as one string: header, column headings, one line per checked row, a
    ''' totals line, an optional section from a second query, then printer-specific prefix or
    ''' trailer. useTextPrinter and directPrint are only read here, never assigned.
    ''' </summary>
    Public Function BuildReport(ByRef useTextPrinter As Boolean, ByRef directPrint As Boolean, ByVal includeTransfers As Boolean) As String
        ' Any runtime error jumps to ErrorHandler; the normal path returns before reaching that
        ' label.
        On Error GoTo ErrorHandler
        Dim report As String
        Dim records As NORRARA.Dados.Recordset = Nothing
        ' The progress maximum is Rows - 1, and the loop below calls Update once for each grid
        ' row, checked or not.
        AppSession.ProgressPopup.Show(ResultGrid.Rows - 1, String.Empty, String.Empty, True, True)
        Dim row As Integer
        Dim codes As String
        Dim total As Double
        Dim printer As NORRARA.Impressao.TextPrinterEsc
        ' The period text wraps both dates, each formatted by CDataBrasil with the same format
        ' resource, between three resource fragments.
        Dim period As String = StringResources.GetCachedString(1276480366) &
            NORRARA.Formatacao.CDataBrasil(FromDatePicker.Value, False, StringResources.GetCachedString(1276649005)) &
            StringResources.GetCachedString(1277059611) &
            NORRARA.Formatacao.CDataBrasil(ToDatePicker.Value, False, StringResources.GetCachedString(1276649005)) &
            StringResources.GetCachedString(1276837057)
        Dim header As ReportHelper.ReportHeader = Nothing
        report = ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276480330), period, True, -1, True, directPrint, False, False, False, header)
        ' directPrint appends a resource text after the header; otherwise a 134-character dash
        ' rule follows the header.
        If directPrint Then
            report &= StringResources.GetCachedString(1276479622)
        Else
            report = report & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
        End If
        ' The heading mask for the numeric column is built from the same BuildDelimiterText(True)
        ' used for the data rows, with two substrings replaced by a third.
        report = report &
            NORRARA.Formatacao.FormatEx(StringResources.GetCachedString(1277147857), StringResources.GetCachedString(1277042342), False, True, False, False) &
            StringResources.GetCachedString(1276679867) &
            NORRARA.Formatacao.FormatEx(StringResources.GetCachedString(1276829666), New String("@"c, 51) & StringResources.GetCachedString(1276641638), False, True, False, False) &
            StringResources.GetCachedString(1276679867) &
            NORRARA.Formatacao.FormatEx(StringResources.GetCachedString(1276849884),
                StringResources.GetCachedString(1276479501) &
                Replace(Replace(ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276648305), StringResources.GetCachedString(1276676439)),
                        StringResources.GetCachedString(1276641373), StringResources.GetCachedString(1276676439)) &
                StringResources.GetCachedString(1276641638), False, True, False, False) &
            StringResources.GetCachedString(1276679867) &
            NORRARA.Formatacao.FormatEx(StringResources.GetCachedString(1276479519), New String("@"c, 51) & StringResources.GetCachedString(1276641638), False, True, False, False) &
            StringResources.GetCachedString(1276644135)
        total = 0
        codes = String.Empty
        For row = 0 To ResultGrid.Rows - 1
            AppSession.ProgressPopup.Update(-1, String.Empty, False)
            If ResultGrid.CellChecked(row, 1) Then
                ' Each checked value is rounded to DefaultPrecision before it is added, so the
                ' total is a sum of rounded values; with a precision of 2, 1.236 and 2.114 add as
                ' 1.24 + 2.11 = 3.35.
                total += Math.Round(NORRARA.Numeros.ValEx(ResultGrid.TextMatrix(row, 4), NORRARA.Numeros.TiposNumerosValEx.Padrao), ReportHelper.DefaultPrecision())
                report = report &
                    NORRARA.Formatacao.FormatEx(ResultGrid.TextMatrix(row, 2), StringResources.GetCachedString(1277056400), False, True, False, False) &
                    StringResources.GetCachedString(1276679867) &
                    NORRARA.Formatacao.FormatEx(ResultGrid.TextMatrix(row, 3), New String("@"c, 50) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                    StringResources.GetCachedString(1276679867) &
                    NORRARA.Formatacao.FormatEx(ResultGrid.TextMatrix(row, 4), StringResources.GetCachedString(1276480241) & ReportHelper.BuildDelimiterText(True), False, True, False, False) &
                    StringResources.GetCachedString(1276679867) &
                    NORRARA.Formatacao.FormatEx(ResultGrid.TextMatrix(row, 5), New String("@"c, 50) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                    StringResources.GetCachedString(1276644135)
                ' The separator is added only when codes already holds an entry; checked rows with
                ' codes 5 and 9 give prefix 5 suffix, then separator, then prefix 9 suffix. This
                ' list feeds both criteria in the query below.
                codes = codes & If(codes = String.Empty, String.Empty, StringResources.GetCachedString(1276944465)) &
                    StringResources.GetCachedString(1276479606) & CStr(Val(ResultGrid.TextMatrix(row, 2))) & StringResources.GetCachedString(1276644595)
            End If
        Next
        ' Ten spaces stand in for the code column and fifty for the last column, so only the label
        ' and the total are filled on the totals line.
        report = report & Space(10) &
            StringResources.GetCachedString(1276679867) &
            NORRARA.Formatacao.FormatEx(StringResources.GetCachedString(1276479576), New String("@"c, 50) & StringResources.GetCachedString(1276641638), False, True, False, False) &
            StringResources.GetCachedString(1276679867) &
            NORRARA.Formatacao.FormatEx(CStr(total), StringResources.GetCachedString(1276480241) & ReportHelper.BuildDelimiterText(True), False, True, False, False) &
            StringResources.GetCachedString(1276679867) &
            Space(50) & StringResources.GetCachedString(1276644135)
        If includeTransfers Then
            ' The section is added only when the query returns more than zero records into
            ' records; the same codes list goes through MontaCriteriosSql for both criteria.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276479917) &
                    AppSession.GetDatabase().MontaCriteriosSql(codes, True) &
                    StringResources.GetCachedString(1276479831) &
                    AppSession.GetDatabase().MontaCriteriosSql(codes, True) &
                    StringResources.GetCachedString(1276483136), records, String.Empty, True, String.Empty, False) > 0 Then
                report = report & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
                ' The title is centred within a width of 72.
                report = report & NORRARA.Formatacao.CentralizaTexto(String.Empty, StringResources.GetCachedString(1276483481), 72) & StringResources.GetCachedString(1276644135)
                report = report & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
                report = report &
                    NORRARA.Formatacao.FormatEx(StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276834912), False, True, False, False) &
                    StringResources.GetCachedString(1276679867) &
                    NORRARA.Formatacao.FormatEx(StringResources.GetCachedString(1276819533), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                    StringResources.GetCachedString(1276679867) &
                    NORRARA.Formatacao.FormatEx(StringResources.GetCachedString(1276483547), StringResources.GetCachedString(1276844944), False, True, False, False) &
                    StringResources.GetCachedString(1276679867) &
                    NORRARA.Formatacao.FormatEx(StringResources.GetCachedString(1276847112), New String("@"c, 15) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                    StringResources.GetCachedString(1276644135)
                report = report & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
                Do While Not records.EOF
                    ' A record with an empty first field gets a one-cell line: a fixed resource
                    ' text when Val of another field is zero or less, otherwise that number, a
                    ' separator and the name field, padded to 40.
                    If records.Value(StringResources.GetCachedString(1276684478)) = String.Empty Then
                        report = report & StringResources.GetCachedString(1276483361) &
                            NORRARA.Formatacao.FormatEx(CStr(If(Val(records.Value(StringResources.GetCachedString(1276685207))) <= 0,
                                                            StringResources.GetCachedString(1276483387),
                                                            CStr(Val(records.Value(StringResources.GetCachedString(1276685207)))) & StringResources.GetCachedString(1276641789) & records.Value(StringResources.GetCachedString(1276650351)))),
                                                     New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                            StringResources.GetCachedString(1276483339)
                    Else
                        report = report &
                            NORRARA.Formatacao.FormatEx(CStr(records.Value(StringResources.GetCachedString(1276684478))), StringResources.GetCachedString(1276834912), False, True, False, False) &
                            StringResources.GetCachedString(1276679867) &
                            NORRARA.Formatacao.FormatEx(CStr(records.Value(StringResources.GetCachedString(1276650351))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                            StringResources.GetCachedString(1276679867) &
                            NORRARA.Formatacao.FormatEx(CStr(records.Value(StringResources.GetCachedString(1276843879))), StringResources.GetCachedString(1276844944), False, True, False, False) &
                            StringResources.GetCachedString(1276679867) &
                            ReportHelper.FormatUnitCell(CStr(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081),
                                                                New Object() {records.Value(StringResources.GetCachedString(1276847112))}, Nothing, Nothing, Nothing)), String.Empty, True) &
                            StringResources.GetCachedString(1276644135)
                    End If
                    ' Advancing here is what ends the loop at EOF.
                    records.MoveNext()
                Loop
            End If
            records = Nothing
        End If
        ' The progress popup is hidden before the printer prefix or trailer is added.
        AppSession.ProgressPopup.Hide(True)
        If useTextPrinter Then
            ' The text printer is built from the stored text-print settings for the default
            ' printer's device; its normal line and compressed codes are placed before the report
            ' text.
            printer = New NORRARA.Impressao.TextPrinterEsc(ReportHelper.LoadTextPrintDefault(AppSession.DefaultPrinter.DeviceName, True))
            report = printer.LinhaNormal & printer.Compactado & report
        ElseIf directPrint Then
            ' Reached only when useTextPrinter is False; when both flags are False the report is
            ' returned unchanged.
            report &= StringResources.GetCachedString(1276835901)
        End If
        Return report
ErrorHandler:
        ' After the error is shown, the function returns an empty string, so AddPage receives
        ' empty text, and the popup is hidden in case the error happened before the normal Hide
        ' call.
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
        BuildReport = String.Empty
        AppSession.ProgressPopup.Hide(True)
    End Function

End Class
