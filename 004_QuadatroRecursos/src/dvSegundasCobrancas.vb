' Builds and launches the filtered reports for this query form and turns a selected results-grid
' row into the record or parent code used to open related forms. PrintReport and PrintPeriodReport
' follow the same path. Each reads the filter boxes into a criteria string, passes it through the
' database's MontaCriteriosSql, and pairs a query with a head array. It then sends both either to
' PrintPreviewForm or to the embedded _reportViewer. The fields _printRequested and _printMode are
' shared by both report paths: the first picks preview versus viewer, and the second picks HTML
' versus text layout. ApplyRowAction reads the status combo's number to decide which grid columns
' identify the record, so the grid layout and that number must agree.
Partial Public NotInheritable Class QueryForm8
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one of two report layouts: reportNumber 3 selects the installment layout, and any
    ''' other value selects the general one. The same criteria string feeds both layouts, and only
    ''' the query prefix, head array and column titles differ between them.
    ''' </summary>
    Private Sub PrintReport(reportNumber As Integer)

        Dim columnTitles As String
        Dim isHtml As Boolean
        Dim separator As String
        Dim criteria As String

        ' Each filter adds its fragment only when it holds something. Numeric boxes go through
        ' Val, so "15" appends 15, while "", "0" or "abc" give 0 and add nothing. Text boxes
        ' double their apostrophes so the typed text stays inside its quoted literal, and name and
        ' city are wrapped in CarLike on both sides. The active-only fragment is added only when
        ' the box is unchecked. The two date bounds and BuildAmountClause are always appended.
        criteria = (If(Val(GetEndCodeTextBox().Text) <> 0.0, StringResources.GetCachedString(1277036390) & Val(GetEndCodeTextBox().Text), String.Empty)) &
            (If(Trim(GetStartCodeTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277036358) & GetStartCodeTextBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty)) &
            (If(Val(GetStateTextBox().Text) <> 0.0, StringResources.GetCachedString(1277035683) & Val(GetStateTextBox().Text), String.Empty)) &
            (If(Trim(GetNameTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277035708) & AppSession.GetDatabase().CarLike & GetNameTextBox().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty)) &
            (If(Trim(GetCityTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277035749) & AppSession.GetDatabase().CarLike & GetCityTextBox().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty)) &
            (If(GetActiveOnlyCheck().Checked, String.Empty, StringResources.GetCachedString(1277035723))) &
            StringResources.GetCachedString(1277047984) & AppSession.GetDatabase().CDataDB(GetStartDatePicker().Value, True) &
            StringResources.GetCachedString(1277047955) & AppSession.GetDatabase().CDataDB(GetEndDatePicker().Value, True) &
            BuildAmountClause()

        ' The normalised criteria is reused below, where another fragment is appended and the
        ' whole string passes through MontaCriteriosSql a second time.
        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim sqlCond As String = StringResources.GetCachedString(1277047576)
        Dim sqlB As String = String.Empty
        Dim head() As String = Nothing

        ' Only _printMode 1 gives the HTML layout. Every other value uses the text separator and
        ' the text title strings.
        isHtml = (_printMode = 1)

        separator = If(isHtml, StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135))

        columnTitles = String.Empty

        If isHtml Then
            columnTitles = StringResources.GetCachedString(1277047678)
        Else
            columnTitles = StringResources.GetCachedString(1277046978)
        End If

        If AppSession.Session.FeatureFlags.GetMode() = StringResources.GetCachedString(1276653393) Then

            columnTitles &= separator & StringResources.GetCachedString(1277046825) & separator & StringResources.GetCachedString(1277046787)

        End If

        ' This closing fragment is appended before the report-specific titles, so in HTML mode
        ' those titles follow it without a separator.
        If isHtml Then

            columnTitles &= StringResources.GetCachedString(1276679588)

        End If

        ' Installment layout: the head array has 18 entries. Some are a run of '@' characters of a
        ' given length plus a shared suffix, and the '@' count differs per column.
        If reportNumber = 3 Then

            sqlB = StringResources.GetCachedString(1277046804) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1277050843), True) & StringResources.GetCachedString(1276644595) & sqlCond

            head = New String() {StringResources.GetCachedString(1276848256), New String("@"c, 8) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276676991), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276676932), New String("@"c, 8) & StringResources.GetCachedString(1276641638), New String("@"c, 8) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1277050627), StringResources.GetCachedString(1277050639), StringResources.GetCachedString(1277050639), StringResources.GetCachedString(1277050639), StringResources.GetCachedString(1277050639), StringResources.GetCachedString(1277050649), StringResources.GetCachedString(1277050627), StringResources.GetCachedString(1277050627), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993)}

            ' The installment titles come from InstallmentData field names rather than a cached
            ' string. A change to that list changes the printed titles but not the head array.
            Dim fieldNames As List(Of String) = InstallmentData.GetFullFieldNames()
            Dim titulo As String = String.Empty

            ' Joins the names with a delimiter only between items. For names A, B and C this gives
            ' A, delimiter, B, delimiter, C. An empty list leaves titulo empty.
            For Each fieldName As String In fieldNames
                titulo &= If(titulo.Length = 0, String.Empty, If(isHtml, StringResources.GetCachedString(1276647805), separator)) & fieldName
            Next

            ' In text mode a separator joins this block to the titles already built. In HTML mode
            ' nothing is inserted.
            columnTitles &= If(isHtml, String.Empty, separator) & StringResources.GetCachedString(1277050727) & titulo

        Else

            ' General layout: same criteria with a different appended fragment and query prefix,
            ' and a 14-entry head array.
            sqlB = StringResources.GetCachedString(1277050712) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1277049540), True) & StringResources.GetCachedString(1276644595) & sqlCond

            head = New String() {StringResources.GetCachedString(1276848256), New String("@"c, 12) & StringResources.GetCachedString(1276641638), New String("@"c, 8) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276676991), StringResources.GetCachedString(1276676932), New String("@"c, 8) & StringResources.GetCachedString(1276641638), New String("@"c, 8) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276827914), StringResources.GetCachedString(1276827914), StringResources.GetCachedString(1277049388), StringResources.GetCachedString(1277049388), New String("@"c, 15) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276858993)}

            columnTitles &= If(isHtml, String.Empty, separator) &
                  StringResources.GetCachedString(1277049400)

        End If

        ' sqlA is a cached prefix followed by reportNumber passed through ImpZeros with width
        ' argument 2, so each report number selects its own source key.
        Dim sqlA As String = StringResources.GetCachedString(1277049432) & NORRARA.Formatacao.ImpZeros(reportNumber, 2, False, True, False)
        Dim msg As String

        ' When printing is requested, a header message is built and handed to the preview together
        ' with the column titles. Otherwise the embedded viewer gets only sqlA, sqlB and head.
        If _printRequested Then

            msg = String.Empty

            ' Both message variants carry the same data: the two picker dates through CDataBrasil,
            ' the end code and filter text, GetPeriodSummary(-1), and the address memo of the
            ' client whose code is CInt(Val(end code)). A blank code asks for client 0. Only the
            ' joining fragments differ between HTML and text.
            If isHtml Then

                msg = StringResources.GetCachedString(1277049755) & NORRARA.Formatacao.CDataBrasil(GetStartDatePicker().Value, False, StringResources.GetCachedString(1276649005)) &
                      StringResources.GetCachedString(1277047564) & NORRARA.Formatacao.CDataBrasil(GetEndDatePicker().Value, False, StringResources.GetCachedString(1276649005)) &
                      StringResources.GetCachedString(1277049806) &
                          GetEndCodeTextBox().Text & StringResources.GetCachedString(1276645201) & GetFilterTextBox().Text &
                      StringResources.GetCachedString(1277049639) & GetPeriodSummary(-1) &
                      StringResources.GetCachedString(1277049659) & AppSession.Session.FieldValues.GetAddressService().GetAddressMemo(CInt(Val(GetEndCodeTextBox().Text)), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal, False, True)

            Else

                msg = StringResources.GetCachedString(1277047608) & NORRARA.Formatacao.CDataBrasil(GetStartDatePicker().Value, False, StringResources.GetCachedString(1276649005)) &
                      StringResources.GetCachedString(1277047564) & NORRARA.Formatacao.CDataBrasil(GetEndDatePicker().Value, False, StringResources.GetCachedString(1276649005)) &
                      StringResources.GetCachedString(1277049619) &
                          GetEndCodeTextBox().Text & StringResources.GetCachedString(1276645201) & GetFilterTextBox().Text &
                      StringResources.GetCachedString(1276644135) & GetPeriodSummary(-1) &
                      StringResources.GetCachedString(1277049700) & AppSession.Session.FieldValues.GetAddressService().GetAddressMemo(CInt(Val(GetEndCodeTextBox().Text)), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal, False, True)

            End If

            My.Forms.PrintPreviewForm.ConfigureSource(sqlA, sqlB, head, msg, -1, False, False, True, 0, -1, Nothing, columnTitles, String.Empty)

        Else

            _reportViewer.Fill(sqlA, sqlB, head, True, True, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Opens a three-entry popup anchored on the search button. The key string returned for the
    ''' chosen entry is matched against the same keys used in AddMenu. Any other result, such as no
    ''' choice, falls through the Select and does nothing.
    ''' </summary>
    Private Sub ShowPrintMenu(sender As Object, e As EventArgs)

        Dim ce As NORRARA.Visual.PopUpMenu

        ce = New NORRARA.Visual.PopUpMenu With {.Title = StringResources.GetCachedString(1277049720)}
        ce.AddMenu(StringResources.GetCachedString(1277049680), StringResources.GetCachedString(1276646869), False, False, True, True, Nothing)
        ce.AddMenu(StringResources.GetCachedString(1277049006), StringResources.GetCachedString(1276646232), False, False, True, True, Nothing)
        ce.AddMenu(StringResources.GetCachedString(1277048967), StringResources.GetCachedString(1276656547), False, False, True, True, Nothing)

        ' The anchor is fetched into a local, passed to the popup and then written back through
        ' SetSearchButton. The same get, pass and set pattern is used for the results list and the
        ' lookup target in this class.
        Dim menuAnchor As Control = GetSearchButton()
        Dim choice As String = ce.ShowPopupMenu(menuAnchor)
        SetSearchButton(CType(menuAnchor, Button))

        Select Case choice

            Case StringResources.GetCachedString(1276646869)

                ApplyRowAction(PrintAction.OpenRecord)

            Case StringResources.GetCachedString(1276646232)

                ApplyRowAction(PrintAction.OpenEditor)

            Case StringResources.GetCachedString(1276656547)

                ApplyRowAction(PrintAction.OpenGrid)

        End Select

    End Sub

    Private Sub ApplyRowAction(row As Integer, column As Integer)

        ApplyRowAction(PrintAction.OpenRecord)

    End Sub

    ''' <summary>
    ''' Resolves two identifiers before opening a form. parentCode starts from the end-code box and
    ''' recordId starts at 0. With no current grid row (row below 0), only the typed code is used.
    ''' OpenEditor and OpenGrid need parentCode, while the default case needs recordId.
    ''' </summary>
    Private Sub ApplyRowAction(action As PrintAction)

        Dim row As Integer
        Dim lastRow As Integer
        Dim parentCode As Integer
        Dim recordId As Integer

        parentCode = CInt(Val(GetEndCodeTextBox().Text))
        recordId = 0
        row = GetResultsGrid().Row

        If row >= 0 Then

            ' Val reads the leading number of the combo text, so "2 - something" gives 2. Values
            ' not handled below, such as 3, 5, 7 or 8, leave recordId at 0.
            Dim mode As Double = Val(GetStatusComboBox().Text)

            If mode = 0.0 Then

                ' Mode 0: when column 4 is blank but column 10 holds text, the id comes from
                ' column 10 through GetOrSelectRecordId. Otherwise column 4 is looked up together
                ' with column 0 and the parent code.
                If (Trim(GetResultsGrid().TextMatrix(row, 4)) = String.Empty) And (Trim(GetResultsGrid().TextMatrix(row, 10)) <> String.Empty) Then

                    recordId = InstallmentData.GetOrSelectRecordId(GetResultsGrid().TextMatrix(row, 10), CInt(Val(GetEndCodeTextBox().Text)), False)

                Else

                    Dim cellText As String = GetResultsGrid().TextMatrix(row, 4)

                    ' When column 4 contains the marker string, only the text before the first "("
                    ' is kept and passed through So_Numeros before the lookup.
                    If cellText.Contains(StringResources.GetCachedString(1276645193)) Then
                        cellText = NORRARA.Formatacao.So_Numeros(cellText.Split("("c)(0), False)
                    End If

                    recordId = InstallmentData.SelectRecordId(cellText, True, GetResultsGrid().TextMatrix(row, 0), CInt(Val(GetEndCodeTextBox().Text)))

                End If

            ElseIf mode = 1.0 Then

                ' Mode 1 stores the record id directly in column 2.
                recordId = CInt(Val(GetResultsGrid().TextMatrix(row, 2)))

            ElseIf mode = 2.0 Then

                ' Mode 2 searches only when no code was typed. It scans down from the current row
                ' to the first row whose column 0 equals the marker, then scans up from there to
                ' the nearest row with a numeric column 0. Example: current row 5, marker at row
                ' 8, rows 4 to 8 non-numeric and row 3 holding 42 gives parentCode 42. With no
                ' marker, lastRow stays 0 and only row 0 is checked. This mode never sets
                ' recordId.
                If parentCode <= 0 Then

                    lastRow = 0

                    For i As Integer = row To GetResultsGrid().Rows - 1

                        If GetResultsGrid().TextMatrix(i, 0) = StringResources.GetCachedString(1277049062) Then
                            lastRow = i
                            Exit For
                        End If
                    Next
                    For j As Integer = lastRow To 0 Step -1
                        If (Trim(GetResultsGrid().TextMatrix(j, 0)) <> String.Empty) AndAlso IsNumeric(Trim(GetResultsGrid().TextMatrix(j, 0))) Then
                            parentCode = CInt(Val(GetResultsGrid().TextMatrix(j, 0)))
                            Exit For
                        End If
                    Next

                End If

            ElseIf (mode = 4.0) OrElse (mode = 6.0) OrElse (mode = 9.0) Then

                ' Modes 4, 6 and 9 take the id from column 0, and only when that cell is not
                ' blank.
                If Trim(GetResultsGrid().TextMatrix(row, 0)) <> String.Empty Then

                    recordId = CInt(Val(GetResultsGrid().TextMatrix(row, 0)))

                End If

            End If

        End If

        ' A found record with no known parent gets its parent from a table read whose condition
        ' ends with recordId. An empty result passes through Val as 0, so parentCode stays
        ' non-positive.
        If recordId > 0 AndAlso parentCode <= 0 Then
            parentCode = CInt(Val(
                    AppSession.GetDatabase().TBLerCampoTabela(
                        StringResources.GetCachedString(1276893498), StringResources.GetCachedString(1276646869),
                        StringResources.GetCachedString(1277011569) & CInt(recordId),
                        False)
                          ))
        End If

        ' Only form opening is inside the Try, so failures while reading the grid or table above
        ' are not caught here. Errors in this block are reported through ExibeErros instead of
        ' propagating.
        Try

            Select Case action

                Case PrintAction.OpenEditor

                    ' The code box is filled only when ShowOrActivateForm returns True and a
                    ' positive parent code was resolved. The Integer is converted implicitly to
                    ' the Text string.
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None) AndAlso parentCode > 0 Then

                        My.Forms.RecordEditorForm5.GetCodeTextBox().Text = parentCode

                    End If

                Case PrintAction.OpenGrid

                    ' The grid form gets the parent code and some of this form's filter states,
                    ' and RunSearch is called last so the search sees the values just copied.
                    If FormStateHelpers.ShowOrActivateForm(My.Forms.ReportGridForm2, False, False, True, True, StringResources.GetCachedString(1276646573), DialogMode.Normal, DialogResult.None) AndAlso parentCode > 0 Then

                        Dim reportGrid As ReportGridForm2 = My.Forms.ReportGridForm2

                        reportGrid.GetTextBoxCode().Text = parentCode

                        Dim gridMode As Integer = CInt(Val(GetStatusComboBox().Text))

                        ' Status modes 0 and 2 copy the details, date and active-only settings.
                        ' Mode 0 also copies four more check boxes, and every other mode copies
                        ' none of them.
                        If (gridMode = 0) OrElse (gridMode = 2) Then
                            reportGrid.GetShowDetailsCheck().Checked = GetShowDetailsCheck().Checked
                            reportGrid.GetReferenceDatePicker().Value = GetStartDatePicker2().Value
                            reportGrid.GetActiveOnlyCheck().Checked = GetActiveOnlyCheck().Checked

                            If gridMode = 0 Then

                                reportGrid.GetActiveCheckBox().Checked = GetActiveCheckBox().Checked
                                reportGrid.GetExportCheck().Checked = GetExportCheck().Checked
                                reportGrid.GetIncludeCheckBox().Checked = GetIncludeCheckBox().Checked
                                reportGrid.GetSelectAllCheckBox().Checked = GetSelectAllCheckBox().Checked

                            End If

                        End If

                        reportGrid.RunSearch()
                        reportGrid = Nothing

                    End If

                ' Covers OpenRecord and any other action value. This case opens the record form
                ' with recordId, not parentCode.
                Case Else

                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm2, False, False, True, True, StringResources.GetCachedString(1276646869), DialogMode.Normal, DialogResult.None) AndAlso recordId > 0 Then

                        My.Forms.RecordEditForm2.GetQuickSearchTextBox().Text = recordId

                    End If

            End Select

        Catch ex As Exception

            NORRARA.Geral.ExibeErros(ex, String.Empty)

        End Try

    End Sub

    ''' <summary>
    ''' Builds a month-based period report. The picker dates are widened to whole months, and the
    ''' checked entries of the results list become the tail of the query. The head list grows by two
    ''' columns when no customer code is given.
    ''' </summary>
    Private Sub PrintPeriodReport()

        Dim head As List(Of String)
        Dim periodStart As Date
        Dim periodEnd As Date
        Dim sqlCond As String
        Dim sqlB As String
        Dim msg As String
        Dim resultsList As NORRARA.Visual.ListView
        Dim codeColumn As String

        ' The start is moved to day 1 of its month, and the end takes the day RetornaUltimoDiaMes
        ' returns for its month, so a mid-month pick still covers that whole month.
        periodStart = New Date(GetStartDatePicker().Value.Year,
                          GetStartDatePicker().Value.Month,
                          1)

        periodEnd = New Date(GetEndDatePicker().Value.Year,
                        GetEndDatePicker().Value.Month,
                        NORRARA.DataHora.RetornaUltimoDiaMes(GetEndDatePicker().Value, Date.MinValue))

        ' These are the same filter fragments as in PrintReport, except that the date fragments
        ' use different keys and BuildFilterText is inserted before the amount clause.
        sqlCond = (If(Val(GetEndCodeTextBox().Text) <> 0.0, StringResources.GetCachedString(1277036390) & Val(GetEndCodeTextBox().Text), String.Empty)) &
                  (If(Trim(GetStartCodeTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277036358) & GetStartCodeTextBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), String.Empty)) &
                  (If(Val(GetStateTextBox().Text) <> 0.0, StringResources.GetCachedString(1277035683) & Val(GetStateTextBox().Text), String.Empty)) &
                  (If(Trim(GetNameTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277035708) & AppSession.GetDatabase().CarLike & GetNameTextBox().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty)) &
                  (If(Trim(GetCityTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277035749) & AppSession.GetDatabase().CarLike & GetCityTextBox().Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty)) &
                  (If(GetActiveOnlyCheck().Checked, String.Empty, StringResources.GetCachedString(1277035723))) &
                  StringResources.GetCachedString(1277049086) & AppSession.GetDatabase().CDataDB(periodStart, True) &
                  StringResources.GetCachedString(1277048894) & AppSession.GetDatabase().CDataDB(periodEnd, True) &
                  BuildFilterText() &
                  BuildAmountClause()

        sqlCond = AppSession.GetDatabase().MontaCriteriosSql(sqlCond, True)

        resultsList = GetResultsList()
        ' The checked item names are joined into msg, which here ends the query. msg is reassigned
        ' later for the preview header.
        msg = FormStateHelpers.JoinCheckedItemNames(resultsList, True, String.Empty)
        SetResultsList(resultsList)

        codeColumn = String.Empty

        ' A non-positive end code (blank, 0 or non-numeric) adds an extra column fragment to the
        ' query. The same test adds two extra head entries below, so both change together.
        If Val(GetEndCodeTextBox().Text) <= 0.0 Then
            codeColumn = StringResources.GetCachedString(1277048931)
        End If

        ' A fixed minimum date literal, formatted with CarData, appears three times. The two
        ' optional fragments are included only when printing in HTML mode (_printRequested with
        ' _printMode 1).
        sqlB = StringResources.GetCachedString(1277049263) & codeColumn & StringResources.GetCachedString(1277049241) &
                NORRARA.Formatacao.CDataBrasil(New Date(1753, 1, 1), True, AppSession.GetDatabase().CarData) &
                StringResources.GetCachedString(1277052559) & BuildHeaderHtml(False) & StringResources.GetCachedString(1276644857) &
                NORRARA.Formatacao.CDataBrasil(New Date(1753, 1, 1), True, AppSession.GetDatabase().CarData) &
                StringResources.GetCachedString(1277052611) &
                NORRARA.Formatacao.CDataBrasil(New Date(1753, 1, 1), True, AppSession.GetDatabase().CarData) &
                StringResources.GetCachedString(1277052430) & If((_printRequested) And (_printMode = 1), StringResources.GetCachedString(1277041388), String.Empty) &
                StringResources.GetCachedString(1277019765) & If((_printRequested) And (_printMode = 1), StringResources.GetCachedString(1276679010), String.Empty) &
                StringResources.GetCachedString(1277052828) & sqlCond & StringResources.GetCachedString(1276644595) & msg

        ' With a code given, the head has 1 leading entry plus 14 fixed entries, 15 in all.
        ' Without a code it has 17.
        head = New List(Of String)
        head.Add(StringResources.GetCachedString(1276858993))

        If Val(GetEndCodeTextBox().Text) <= 0.0 Then

            head.Add(StringResources.GetCachedString(1276858993))
            head.Add(New String("@"c, 50))

        End If

        head.AddRange(New String() {
            StringResources.GetCachedString(1276833962),
            StringResources.GetCachedString(1276848256),
            New String("@"c, 10) & StringResources.GetCachedString(1276641638),
            New String("@"c, 10) & StringResources.GetCachedString(1276641638),
            New String("@"c, 30) & StringResources.GetCachedString(1276641638),
            New String("@"c, 10) & StringResources.GetCachedString(1276641638),
            StringResources.GetCachedString(1277041412),
            StringResources.GetCachedString(1277034657),
            StringResources.GetCachedString(1277034657),
            StringResources.GetCachedString(1277034657),
            New String("@"c, 15) & StringResources.GetCachedString(1276641638),
            New String("@"c, 20) & StringResources.GetCachedString(1276641638),
            StringResources.GetCachedString(1277034657),
            StringResources.GetCachedString(1277034657)
        })

        If _printRequested Then

            Dim preview As PrintPreviewForm = My.Forms.PrintPreviewForm
            Dim sqlA As String = StringResources.GetCachedString(1277052128)
            Dim columns() As String = head.ToArray()

            ' Print mode 0 leaves only the user name. Other modes start with the code and filter
            ' text, only when a positive code exists and wrapped in HTML fragments for mode 1.
            ' Next come a separator, the month range and the extra filter if it isn't blank, then
            ' the user name.
            msg = If(_printMode = 0, String.Empty,
                     If(Val(GetEndCodeTextBox().Text) <= 0.0, String.Empty,
                        If(_printMode = 1, StringResources.GetCachedString(1277041476), String.Empty) & StringResources.GetCachedString(1277034675) & GetEndCodeTextBox().Text & StringResources.GetCachedString(1276645201) & GetFilterTextBox().Text & If(_printMode = 1, StringResources.GetCachedString(1276679010), String.Empty)
                       ) & If(_printMode = 1, StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135)) &
                        StringResources.GetCachedString(1277052122) & NORRARA.Formatacao.CDataBrasil(periodStart, False, StringResources.GetCachedString(1276649005)) & StringResources.GetCachedString(1277047564) & NORRARA.Formatacao.CDataBrasil(periodEnd, False, StringResources.GetCachedString(1276649005)) &
                        If(Trim(GetExtraFilterTextBox().Text) <> String.Empty, StringResources.GetCachedString(1277034720) & GetExtraFilterTextBox().Text, String.Empty)
                    ) & InstallmentData.GetCurrentUserName()

            preview.ConfigureSource(sqlA, sqlB, columns, msg, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else

            ' The embedded viewer uses the same source key and head as the preview but receives no
            ' header message.
            _reportViewer.Fill(StringResources.GetCachedString(1277052128), sqlB, head.ToArray(), True, True, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' The linked code is copied into the opened form only when ShowOrActivateForm reports success.
    ''' </summary>
    Public Sub OpenLinkedRecord(sender As Object, e As LinkLabelLinkClickedEventArgs)

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm11, False, False, True, True, StringResources.GetCachedString(1276646251), DialogMode.Normal, DialogResult.None) Then
            My.Forms.RecordEditForm11.GetCodeTextBox().Text = GetNameTextBox2().Text
        End If

    End Sub

    ''' <summary>
    ''' Opens a lookup dialog targeting the second name box, then stores the returned object through
    ''' SetNameTextBox.
    ''' </summary>
    Private Sub ClearSearchField(sender As Object, e As EventArgs)

        Dim lookupTarget As Object = GetNameTextBox2()
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646251), lookupTarget, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
        SetNameTextBox(CType(lookupTarget, NORRARA.Visual.TextBox))

    End Sub

    Private Sub LoadDescription(sender As Object, e As EventArgs)

        ' The table read uses Val of the second name box in its condition, so blank or non-numeric
        ' text searches for 0. The result replaces the second code box's text.
        GetCodeTextBox2().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685218), StringResources.GetCachedString(1276644309) & Val(GetNameTextBox2().Text), False)

    End Sub

End Class

''' <summary>
''' Holds plain value-type structures with no behaviour. Copying one copies its fields, but its
''' array fields are references, so a copy and the original share the same arrays.
''' </summary>
<System.Security.SecuritySafeCritical()>
Public NotInheritable Class ReportModels

    ''' <summary>
    ''' The top-level record nests the other structures. Its array fields stay Nothing until
    ''' assigned, so readers must check them before indexing.
    ''' </summary>
    Public Structure ReportRecord
        Public Header As HeaderInfo
        Public Title As String
        Public PageCount As Integer
        Public Periods() As PeriodInfo
        Public Address As AddressInfo
        Public Code As Integer
        Public Product As ProductInfo
        Public Notes As String
        Public Quantity As Integer
        Public Sections() As SectionInfo
        Public Filter As FilterInfo
        Public Totals As TotalsInfo
        Public Lines() As String
        Public Footers() As String
        Public Footer As String
        Public Reference As String
        Public Signature As String
    End Structure

    ''' <summary>
    ''' IsStart and IsEnd are separate flags, so nothing here stops both, or neither, from being set
    ''' on one period.
    ''' </summary>
    Public Structure PeriodInfo
        Public Label As String
        Public [Date] As Date
        Public IsStart As Boolean
        Public IsEnd As Boolean
    End Structure

    Public Structure AddressInfo
        Public Street As String
        Public Number As String
        Public Complement As String
        Public District As String
        Public Location As NORRARA.Enderecos.DadosEndereco
        Public City As String
        Public State As String

    End Structure

    Public Structure HeaderInfo
        Public Name As String
        Public Status As FiscalTextWriter.DocumentModelKind
        Public Owner As ContractKind
        Public Phone As String
        Public Email As String
        Public Document As String
        Public Kind As Int16
        Public Category As PersonKind
        Public IssueDate As Date
        Public Situation As FiscalTextWriter.Situation
        Public Observation As String
        Public Serial As String
        Public Origin As String
    End Structure

    Public Structure ProductInfo
        Public Description As String
        Public Brand As String
        Public Model As String
        Public Color As String
        Public Size As String
        Public Unit As String
        Public Weight As Double
        Public Barcode As String
        Public Group As String
        Public Supplier As String
        Public Location As String
        Public Batch As String
        Public Lot As String
        Public Comment As String
        Public Detail As ReportModels.ItemDetail
        Public Level As Int16
        Public Reference As String
        Public Dimension As String
        Public Quantity As Integer
        Public Stock As Integer
        Public Label As String
        Public Tag As String
        Public Attributes() As String

    End Structure

    Public Structure ItemDetail

        Public Key As String
        Public Value As String
        Public Unit As String
        Public Format As String
        Public Source As String
        Public Precision As Int16

    End Structure

    Public Structure SectionInfo
        Public Title As String
        Public Subtitle As String
        Public Visible As Boolean
        Public Groups() As DetailGroup

    End Structure

    ''' <summary>
    ''' Sections hold DetailGroups, which hold GroupInfo rows, which hold AmountInfo entries.
    ''' </summary>
    Public Structure DetailGroup
        Public Section As NegotiationKind
        Public Label As String
        Public Rows() As GroupInfo
    End Structure

    ''' <summary>
    ''' Subtotal is stored rather than computed. Nothing in this class keeps it equal to the sum of
    ''' Amounts.
    ''' </summary>
    Public Structure GroupInfo
        Public Name As String
        Public Amounts() As AmountInfo
        Public Subtotal As Double
    End Structure

    Public Structure AmountInfo
        Public Account As ReadingModel
        Public Memo As String
        Public Reference As String
        Public Value As Double
    End Structure

    Public Structure SummaryInfo
        Public Title As String
        Public Subtitle As String
        Public Header As String
        Public Footer As String
        Public Note As String
        Public Caption As String
        Public Entries() As ItemDetail
        Public Rows As Integer
        Public Sum As String
    End Structure

    Public Structure FilterInfo
        Public IsActive As Boolean
        Public Column As String
        Public Value As String
        Public Comparison As String
        Public Criteria As String
        Public Order As String
    End Structure

    ''' <summary>
    ''' These totals are stored values filled by the caller. Nothing here derives Count, Pages,
    ''' Lines or Amount from the record's content.
    ''' </summary>
    Public Structure TotalsInfo
        Public Count As Integer
        Public Pages As Integer
        Public Lines As Integer
        Public Amount As Double
        Public Currency As String
        Public Tax As Double
    End Structure

End Class
