' Builds SQL text from cached resource strings, form check boxes and the numeric code box, then
' has GridBinder fill the form's grids from it. LoadData fills the entries grid and, when split
' mode is on, breaks rows that carry both a debit and a credit into two rows. It then looks up a
' value and a date for each row and calls RecalculateTotals, which stores value × (debit + credit)
' per row and shows the column sum in the total label. PrintReport fills the report grid from a
' related query. Both do nothing unless the session passes IsLicensed.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual

Partial Public NotInheritable Class ReportGridForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a code-based condition to the summary grid's SQL, using the database object taken from
    ''' the session and stored back afterwards.
    ''' </summary>
    Private Sub ApplyCodeFilter()
        With GetGridSummary()
            Dim db As BaseDadosX = AppSession.GetDatabase()
            ' Val reads only the leading numeric part of the text box, so "12abc" gives 12 and
            ' non-numeric text gives 0; the code therefore always reaches the SQL as a number.
            .AddSql(db, StringResources.GetCachedString(1276472624) & Val(GetTextBoxCode().Text) & StringResources.GetCachedString(1276471975), True, True, False)
            ' Stores the database object back into the session once AddSql has used it.
            AppSession.SetDatabase(db)
        End With
    End Sub

    ''' <summary>
    ''' Fills the report grid from one composed query; nothing happens when the license check fails.
    ''' </summary>
    Private Sub PrintReport()
        If AppSession.Session.FeatureFlags.IsLicensed() Then
            Dim cmdSql As String
            ' The flag is read from the simulate-payment check box, and it decides whether the
            ' extra block is added to cmdDados and which column-format array is used.
            Dim incluiMonetarios As Boolean = GetCheckSimulatePayment().Checked
            Dim Pendentes() As String
            ' This flag comes from the monetary check box, not from a check box named after its
            ' variable.
            Dim semPagarSoloVencidas As Boolean = GetCheckMonetary().Checked
            ' The criteria part holds the code from the text box and drops one fragment when
            ' include-all is checked. BuildCriteriaSql receives the pending check box and date,
            ' with the same fixed date literal as both of its first two arguments.
            cmdSql = StringResources.GetCachedString(1276471941) & Val(GetTextBoxCode().Text) & If(GetCheckIncludeAll().Checked, String.Empty, StringResources.GetCachedString(1277035723)) & _
                     StringResources.GetCachedString(1277034577) & QueryForm8.BuildCriteriaSql(#1/1/1753#, #1/1/1753#, GetCheckPending().Checked, GetDatePending().Value, True, True, True, True, True, True, False, 3)
            ' MontaCriteriosSql rewrites the assembled criteria before they are placed near the
            ' end of cmdDados.
            cmdSql = AppSession.GetDatabase().MontaCriteriosSql(cmdSql, True)
            Dim Restricoes As String = StringResources.GetCachedString(1276472047)
            ' Builds the main query: an optional fragment that depends on the negative-codes check
            ' box, formatted date literals and header HTML, the optional block when the
            ' simulate-payment flag is set, two BuildCriteriaSql results with different flag sets,
            ' and an optional fragment for the monetary check box. The rewritten criteria and
            ' Restricoes come last.
            Dim cmdDados As String = StringResources.GetCachedString(1276471882) & If(GetCheckNegativeCodes().Checked, String.Empty, StringResources.GetCachedString(1277042670)) & _
                                     StringResources.GetCachedString(1276472070) & Formatacao.CDataBrasil(#1/1/1753#, True, AppSession.GetDatabase().CarData) & StringResources.GetCachedString(1276471429) & QueryForm8.BuildHeaderHtml(True) & _
                                     StringResources.GetCachedString(1276644857) & Formatacao.CDataBrasil(#1/1/1753#, True, AppSession.GetDatabase().CarData) & StringResources.GetCachedString(1276471493) & _
                                     If(incluiMonetarios, StringResources.GetCachedString(1276471330) & AppSession.GetDatabase().CDataDB() & StringResources.GetCachedString(1276644857) & Formatacao.CDataBrasil(#1/1/1753#, True, AppSession.GetDatabase().CarData) & StringResources.GetCachedString(1277041759) & AppSession.GetDatabase().CarDataAno & StringResources.GetCachedString(1276471410), String.Empty) & _
                                     StringResources.GetCachedString(1276471726) & Formatacao.CDataBrasil(#1/1/1753#, True, AppSession.GetDatabase().CarData) & StringResources.GetCachedString(1276471797) & _
                                     QueryForm8.BuildCriteriaSql(#1/1/1753#, #1/1/1753#, GetCheckPending().Checked, GetDatePending().Value, False, False, True, False, True, False, False, 3) & StringResources.GetCachedString(1276475058) & _
                                     QueryForm8.BuildCriteriaSql(#1/1/1753#, #1/1/1753#, GetCheckPending().Checked, GetDatePending().Value, False, True, False, False, True, False, False, 3) & StringResources.GetCachedString(1276475106) & _
                                     If(semPagarSoloVencidas, StringResources.GetCachedString(1277041187), String.Empty) & _
                                     StringResources.GetCachedString(1276475083) & cmdSql & StringResources.GetCachedString(1276644595) & Restricoes

            ' The two arrays differ only in the count of repeated 1277034657 entries: four here
            ' and three below, so 15 entries against 14. The array length therefore follows the
            ' same flag that adds the extra block to cmdDados.
            If incluiMonetarios Then
                ' Several entries are a run of '@' characters (10, 30, 15 or 20) followed by a
                ' resource string. Two entries switch between two resource strings according to
                ' the compact-columns check box.
                Pendentes = New String() {StringResources.GetCachedString(1276848256), _
                                          New String("@"c, 10) & StringResources.GetCachedString(1276641638), _
                                          New String("@"c, 10) & StringResources.GetCachedString(1276641638), _
                                          New String("@"c, 30) & StringResources.GetCachedString(1276641638), _
                                          New String("@"c, 10) & StringResources.GetCachedString(1276641638), _
                                          StringResources.GetCachedString(1277041412), _
                                          StringResources.GetCachedString(1277034657), _
                                          StringResources.GetCachedString(1277034657), _
                                          StringResources.GetCachedString(1277034657), _
                                          StringResources.GetCachedString(1277034657), _
                                          New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                                          New String("@"c, 20) & StringResources.GetCachedString(1276641638), _
                                          If(GetCheckCompactColumns().Checked, StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276644140)), _
                                          If(GetCheckCompactColumns().Checked, StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276644140)), _
                                          StringResources.GetCachedString(1276475335)}
            Else
                Pendentes = New String() {StringResources.GetCachedString(1276848256), _
                                          New String("@"c, 10) & StringResources.GetCachedString(1276641638), _
                                          New String("@"c, 10) & StringResources.GetCachedString(1276641638), _
                                          New String("@"c, 30) & StringResources.GetCachedString(1276641638), _
                                          New String("@"c, 10) & StringResources.GetCachedString(1276641638), _
                                          StringResources.GetCachedString(1277041412), _
                                          StringResources.GetCachedString(1277034657), _
                                          StringResources.GetCachedString(1277034657), _
                                          StringResources.GetCachedString(1277034657), _
                                          New String("@"c, 15) & StringResources.GetCachedString(1276641638), _
                                          New String("@"c, 20) & StringResources.GetCachedString(1276641638), _
                                          If(GetCheckCompactColumns().Checked, StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276644140)), _
                                          If(GetCheckCompactColumns().Checked, StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276644140)), _
                                          StringResources.GetCachedString(1276475335)}
            End If

            ' A new GridBinder is bound to the report grid and then filled with the query and the
            ' format array.
            Dim gf As New GridBinder()
            gf.Initialize(GetGridReport(), True)
            gf.Fill(StringResources.GetCachedString(1276475348), cmdDados, Pendentes, True, True, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Public entry point that rebuilds the entries grid, splits rows when split mode is on, looks
    ''' up values per row, and sets the visibility of the totals controls.
    ''' </summary>
    Public Sub LoadData()
        If AppSession.Session.FeatureFlags.IsLicensed() Then
            Dim sql As String
            Dim row, i As Integer
            Dim dueFilter As String
            Dim pendingChecked As Boolean
            Dim pendingUntil As Date
            Dim periodFilter, movementSql As String
            Dim newRow As Integer
            Dim rs As Recordset
            Dim includeAll As Boolean = GetCheckIncludeAll().Checked
            pendingChecked = GetCheckPending().Checked
            pendingUntil = GetDatePending().Value
            ' The same numeric code from the text box feeds both this filter and the per-row
            ' lookup below, where it is read again as days.
            Dim daysFilter As String = StringResources.GetCachedString(1277034737) & Val(GetTextBoxCode().Text) & If(includeAll, String.Empty, StringResources.GetCachedString(1277035723)) & StringResources.GetCachedString(1277034577)
            Dim orderBy As String = StringResources.GetCachedString(1276475196)
            ' The three BuildCriteriaSql calls share the pending check box and date but differ in
            ' their boolean flags and final number. That gives one criteria set for the WHERE part
            ' and two fragments reused inside the subquery and the main query.
            Dim criteria As String = QueryForm8.BuildCriteriaSql(#1/1/1753#, #1/1/1753#, pendingChecked, pendingUntil, True, True, True, False, True, False, True, 20)
            periodFilter = QueryForm8.BuildCriteriaSql(#1/1/1753#, #1/1/1753#, pendingChecked, pendingUntil, True, True, False, False, True, False, False, 3)
            dueFilter = QueryForm8.BuildCriteriaSql(#1/1/1753#, #1/1/1753#, pendingChecked, pendingUntil, True, False, True, False, True, False, False, 3)
            ' movementSql is built once and spliced into the main query only when split mode is
            ' off.
            movementSql = StringResources.GetCachedString(1276475242) & periodFilter & StringResources.GetCachedString(1277038158) & dueFilter & StringResources.GetCachedString(1277040003) & QueryForm8.BuildHeaderHtml(True) & _
                          StringResources.GetCachedString(1276475254) & QueryForm8.BuildHeaderHtml(True) & StringResources.GetCachedString(1276475213) & dueFilter & StringResources.GetCachedString(1277039536)
            ' The main query keeps two placeholder resource strings. The Replace calls below
            ' substitute them according to the split check box.
            sql = StringResources.GetCachedString(1276474534) & periodFilter & StringResources.GetCachedString(1277038158) & dueFilter & StringResources.GetCachedString(1276474573) & dueFilter & _
                  StringResources.GetCachedString(1276474371) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1277033519), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & _
                  StringResources.GetCachedString(1276474861) & AppSession.GetDatabase().MontaCriteriosSql(criteria & daysFilter, True) & StringResources.GetCachedString(1276474630)
            ' In split mode the placeholders become fixed fragments. Otherwise both placeholders
            ' take movementSql, and the first also gets a closing fragment.
            If GetCheckSplitEntries().Checked Then
                sql = Replace(sql, StringResources.GetCachedString(1276903023), StringResources.GetCachedString(1276474081))
                sql = Replace(sql, StringResources.GetCachedString(1276903029), StringResources.GetCachedString(1276644595))
            Else
                sql = Replace(sql, StringResources.GetCachedString(1276903023), StringResources.GetCachedString(1276644857) & movementSql & StringResources.GetCachedString(1276474108))
                sql = Replace(sql, StringResources.GetCachedString(1276903029), StringResources.GetCachedString(1276644857) & movementSql)
            End If
            ' The ORDER BY part is appended only after the placeholders are replaced, so it never
            ' takes part in the substitution.
            sql = sql & StringResources.GetCachedString(1276644595) & orderBy

            Dim binder As New GridBinder()
            binder.Initialize(GetGridEntries(), True)
            ' The format array has five entries, and the last one depends on split mode.
            binder.Fill(StringResources.GetCachedString(1276474071), sql, New String() {StringResources.GetCachedString(1276848256), _
                                                                                       New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                                                                                       StringResources.GetCachedString(1277042342), _
                                                                                       StringResources.GetCachedString(1277042342), _
                                                                                       If(GetCheckSplitEntries().Checked, StringResources.GetCachedString(1276679783), StringResources.GetCachedString(1277034657))}, True, True, Nothing)
            ' Sets the captions and data types of three named columns after Fill, because Fill
            ' creates the columns.
            GetGridEntries().SetCol(StringResources.GetCachedString(1276473915), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(True, True), TiposDados.Numero, False, 0, False, Nothing, False)
            GetGridEntries().SetCol(StringResources.GetCachedString(1276473868), StringResources.GetCachedString(1276833962), TiposDados.Texto, True, 0, False, Nothing, False)
            GetGridEntries().SetCol(StringResources.GetCachedString(1276473885), StringResources.GetCachedString(1276324517), TiposDados.Numero, True, 0, False, Nothing, False)
            ' The _mode4 column is shown only when split mode is off.
            GetGridEntries().ColVisible(_mode4) = Not GetCheckSplitEntries().Checked

            ' Any row with both debit and credit above zero becomes two rows. The original keeps
            ' the debit, and its credit cell is overwritten with a fixed resource string. The copy
            ' keeps the credit, and its debit cell is overwritten the same way.
            If GetCheckSplitEntries().Checked Then
                row = 0
                ' Rows is read again on every pass, because DuplicateRow adds rows while the loop
                ' runs.
                While row < GetGridEntries().Rows
                    If Val(GetGridEntries().TextMatrix(row, _debitColumn)) > 0 AndAlso Val(GetGridEntries().TextMatrix(row, _creditColumn)) > 0 Then
                        newRow = GetGridEntries().DuplicateRow(row)
                        GetGridEntries().TextMatrix(row, _creditColumn) = StringResources.GetCachedString(1276648305)
                        GetGridEntries().TextMatrix(newRow, _debitColumn) = StringResources.GetCachedString(1276648305)
                        ' Jumping to the copy's index and then incrementing moves past the copy,
                        ' so the copy is not tested again.
                        row = newRow
                    End If
                    row += 1
                End While
            End If

            ' IsReady stays False while cells are written in bulk and is set back to True after
            ' the loop.
            GetGridEntries().IsReady = False
            Dim days As Integer = CInt(Val(GetTextBoxCode().Text))
            For i = 0 To GetGridEntries().Rows - 1
                rs = Nothing
                ' Doubling single quotes keeps the row code inside the quoted literal of the
                ' lookup SQL.
                Dim code As String = Replace(GetGridEntries().TextMatrix(i, 0), "'", "''")
                ' The lookup text depends on whether this row's credit is above zero. After a
                ' split, the original row and its copy can therefore take different branches.
                Dim isCredit As Boolean = Val(GetGridEntries().TextMatrix(i, _creditColumn)) > 0
                Dim db As BaseDadosX = AppSession.GetDatabase()
                Dim lookupSql As String = StringResources.GetCachedString(1276473974) & days & StringResources.GetCachedString(1276470669) & code & StringResources.GetCachedString(1276470755) & _
                                          If(isCredit, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276648305))
                Dim errorText As String = String.Empty
                ' Value and date are written only when TBExecutaSql returns a count above zero.
                ' Otherwise the row keeps its cells, and RecalculateTotals is not called for it
                ' here.
                If db.TBExecutaSql(lookupSql, rs, errorText, True, String.Empty, False) > 0 Then
                    GetGridEntries().TextMatrix(i, _valueColumn) = rs.ValueDouble(StringResources.GetCachedString(1276159173), 9)
                    GetGridEntries().TextMatrix(i, _dateColumn) = rs.ValueDate(StringResources.GetCachedString(1276474296))
                    RecalculateTotals(i)
                End If
            Next
            GetGridEntries().IsReady = True
            ' Passing -1 matches no row, so this call only adds up the _mode7 column again and
            ' updates the label.
            RecalculateTotals(-1)

            ' The totals panel, the label and the value, date and _mode7 columns are shown only in
            ' split mode.
            If GetCheckSplitEntries().Checked Then
                GetPanelTotals().Visible = True
                GetLabelTotal().Visible = True
                GetGridEntries().ColVisible(_valueColumn) = True
                GetGridEntries().ColVisible(_dateColumn) = True
                GetGridEntries().ColVisible(_mode7) = True
            Else
                GetPanelTotals().Visible = False
                GetLabelTotal().Visible = False
                GetGridEntries().ColVisible(_valueColumn) = False
                GetGridEntries().ColVisible(_dateColumn) = False
                GetGridEntries().ColVisible(_mode7) = False
            End If
            ' Turns on the grid's menus and adds one entry with two resource strings.
            GetGridEntries().AllowMenus = True
            GetGridEntries().AddMenu(StringResources.GetCachedString(1276474248), StringResources.GetCachedString(1276474354), String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes _mode7 for the row given by linhaalterada, then sums _mode7 over every row into
    ''' the total label. For example, value 2.5 with debit 3 and credit 0 stores 7.5.
    ''' </summary>
    Private Sub RecalculateTotals(ByVal linhaalterada As Integer)
        Dim totalB As Double = 0

        For row As Integer = 0 To GetGridEntries().Rows - 1
            If row = linhaalterada Then
                Dim valorTotal As Double = Numeros.ValEx(GetGridEntries().TextMatrix(row, _valueColumn))
                ' Val returns a Double, which is stored in an Integer here, so a fractional debit
                ' or credit is converted to a whole number before the multiplication.
                Dim parcela As Integer = Val(GetGridEntries().TextMatrix(row, _debitColumn))
                Dim intervalo As Integer = Val(GetGridEntries().TextMatrix(row, _creditColumn))
                Dim restante As Integer = parcela + intervalo
                GetGridEntries().TextMatrix(row, _mode7) = valorTotal * restante
            End If

            ' Every row counts toward the total, including rows not recomputed in this call, so
            ' their stored _mode7 text must already be current.
            totalB += Numeros.ValEx(GetGridEntries().TextMatrix(row, _mode7))
        Next

        ' The total is formatted with two decimals after a resource-string prefix.
        GetLabelTotal().Text = StringResources.GetCachedString(1276474366) & Formatacao.Formata_Numeros(totalB, 2)
    End Sub

    ''' <summary>
    ''' Recomputes a row only when a non-negative row index and the value column are given. Any
    ''' other column or a negative row leaves the grid and the label unchanged.
    ''' </summary>
    Private Sub RecalculateTotals(ByVal linhaalterada As Integer, ByVal colunaalterada As Integer, ByVal dadosatualizados As Boolean)
        If linhaalterada >= 0 Then
            If colunaalterada = _valueColumn Then
                RecalculateTotals(linhaalterada)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any event wired to this handler asks the form to move to the Refresh view state.
    ''' </summary>
    Private Sub OnAction(ByVal sender As Object, ByVal e As System.EventArgs)
        SetViewState(FormStateHelpers.DialogAction.Refresh)
    End Sub

End Class
