' Builds SQL report queries from the form's filter controls and hands each one, with a column
' layout, either to PrintPreviewForm or to the _criteria filler. Every loader concatenates the
' same chain of filter fragments, normalizes it through MontaCriteriosSql, and builds an ordering
' from the checked items in ResultsList. The shared _hasSearched flag picks between
' ConfigureSource on the preview form and _criteria.Fill. LoadReport runs a first pass to compute
' grand totals that it then embeds in its second query. LoadMonthlyGrid queries its month columns
' first and registers FillMonthlyValues as a callback that fills per-month amounts into the
' fetched recordset.
Imports NORRARA
Imports NORRARA.Dados
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Drawing.Printing

Partial Public NotInheritable Class ReportForm2
  Inherits System.Windows.Forms.Form

#Region " Campos "

#End Region 'Campos

#Region " Métodos - Montagem dos relatórios "

  ''' <summary>
  ''' Needs two queries over the same criteria: the first sums quantity and value, and the second
  ''' embeds those sums in the SQL the report runs.
  ''' </summary>
  Private Sub LoadReport()
    ' Any runtime error jumps to perr, which reports it through Geral.ExibeErros and ends the
    ' method without loading the report.
    On Error GoTo perr
    Dim rs As Recordset = Nothing
    Dim sql As String, criteria As String
    Dim statusFilter As String = String.Empty

    ' When ReportCombo holds the cached resource text, statusFilter stays empty and no status
    ' condition reaches the SQL.
    If ReportCombo.Text <> StringResources.GetCachedString(1276644933) Then
      ' Val reads only the leading number of the combo text, so "1 - x" selects case 1, and text
      ' with no leading digits gives 0. Any value other than 0 or 1 also leaves statusFilter
      ' empty.
      Select Case Val(ReportCombo.Text)
        Case 0
          statusFilter = StringResources.GetCachedString(1275657348)
        Case 1
          statusFilter = StringResources.GetCachedString(1275657227)
      End Select
    End If

    ' Every fragment is either a resource string plus a value or String.Empty, so unchecked or
    ' unset controls add nothing. Val turns non-numeric combo text into 0. Unlike LoadByStatus,
    ' this chain always ends with the 1275636877 fragment.
    criteria = Me.BuildFilterClause() & BuildTextFilter() & Me.BuildCodeFilter() &
                    If(CategoryCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654722) & Val(CategoryCombo.Text), String.Empty) &
                    If(SortCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654750) & Val(SortCombo.Text), String.Empty) &
                    If(ExactMatchCheckBox.Checked, StringResources.GetCachedString(1275655097) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & StringResources.GetCachedString(1275655060) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True), String.Empty) &
                    BuildNumericFilter() & GetCheckedItemsCriteria() & StringResources.GetCachedString(1275636877)
    ' This document fragment is the same one used by LoadRecord, LoadByStatus and the preview
    ' query. LoadDetails and LoadMonthlyGrid use different fragments for the same checkbox.
    criteria &= If(DocumentCheckBox.Checked, StringResources.GetCachedString(1275655134), String.Empty)
    ' Normalization runs after all fragments are joined, so any new fragment must be appended
    ' before this call to be included.
    criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

    Dim orderBy As String
    Dim quantityTotal, valueTotal As Double
    ' Passing False here differs from the other loaders, which pass True, so this report's
    ' ordering list is built in that other mode.
    orderBy = FormStateHelpers.JoinCheckedItemNames(ResultsList, False, String.Empty)
    ' The separator is inserted only when some items were checked. With nothing checked, orderBy
    ' is just the leading resource fragment.
    orderBy = StringResources.GetCachedString(1277063655) & If(orderBy = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & orderBy

    ' The status condition is prefixed here with its separator. LoadByStatus instead stores that
    ' prefix inside statusFilter itself.
    sql = StringResources.GetCachedString(1275663674) & criteria & StringResources.GetCachedString(1275663267) &
                If(statusFilter = String.Empty, String.Empty, StringResources.GetCachedString(1276495955) & statusFilter)
    ' Totals start at zero, so a query that returns no rows embeds zeros in the second SQL.
    quantityTotal = 0
    valueTotal = 0

    ' The loop runs only when TBExecutaSql reports a positive row count. Otherwise rs is never
    ' walked.
    If AppSession.GetDatabase().TBExecutaSql(sql, rs, String.Empty, True, String.Empty, False) > 0 Then
      Do While Not rs.EOF
        ' Each row's field is converted through a late-bound Numeros member, negative results are
        ' clamped to 0, and a late-bound Math member is applied with 4 as its second argument. For
        ' example, a row reading -3 adds nothing.
        quantityTotal += NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {If(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276375638))}, Nothing, Nothing, Nothing) < 0, 0, NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276375638))}, Nothing, Nothing, Nothing)), 4}, Nothing, Nothing, Nothing)
        ' Uses the same clamped quantity times a second converted field, with 2 as the second Math
        ' argument. For example, a quantity of 2.5 and a second field of 10 add 25, while a
        ' negative quantity adds 0 whatever the second field holds.
        valueTotal += NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {If(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276375638))}, Nothing, Nothing, Nothing) < 0, 0, NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276375638))}, Nothing, Nothing, Nothing)) * NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1275659886))}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing)
        rs.MoveNext()
      Loop
    End If

    ' The recordset is released before the second query string is built, because only the two
    ' accumulated totals are needed from here on.
    rs = Nothing

    ' Reuses the identical criteria and status condition as the totals pass, so the embedded
    ' totals match the rows the report will show.
    sql = StringResources.GetCachedString(1275663113) & criteria & StringResources.GetCachedString(1275666152) &
                If(statusFilter = String.Empty, String.Empty, StringResources.GetCachedString(1276495955) & statusFilter)
    ' The totals are formatted by Numeros.ValExStr and spliced into the SQL text as literals
    ' between resource fragments.
    sql &= StringResources.GetCachedString(1275666011) & Numeros.ValExStr(quantityTotal, True) & StringResources.GetCachedString(1275666385) & Numeros.ValExStr(valueTotal, True) _
            & StringResources.GetCachedString(1275666216)
    ' The ordering goes last, after the totals fragments.
    sql &= StringResources.GetCachedString(1276644595) & orderBy

    ' _hasSearched decides the destination. The preview form receives the query through
    ' ConfigureSource; otherwise _criteria.Fill loads it with the same layout.
    If _hasSearched Then
      With My.Forms.PrintPreviewForm
        ' The fourteen-entry layout array is duplicated verbatim in the Fill branch below, so any
        ' column change must be made in both places to keep preview and fill consistent.
        .ConfigureSource(StringResources.GetCachedString(1275666181), sql,
            {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String("@"c, 32) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276173388), StringResources.GetCachedString(1276834829), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276680204)},
            String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
      End With
    Else
      ' Unlike ConfigureSource, Fill gets no header text and no row callback here.
      _criteria.Fill(StringResources.GetCachedString(1275666181), sql,
                   {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), New String("@"c, 32) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276173388), StringResources.GetCachedString(1276834829), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276680204)},
                   True, True, Nothing)
    End If
    ' Exit Sub keeps the normal path from falling through into the error handler.
    Exit Sub
perr:
    Call Geral.ExibeErros(Err.GetException(), String.Empty)
  End Sub

  ''' <summary>
  ''' Builds a single detail query without totals or status filtering. Its report name changes
  ''' according to TypeCombo.
  ''' </summary>
  Private Sub LoadDetails()
    On Error GoTo perr
    Dim criteria As String = Me.BuildFilterClause() & BuildTextFilter() & Me.BuildCodeFilter() &
                    If(CategoryCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654722) & Val(CategoryCombo.Text), String.Empty) &
                    If(SortCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654750) & Val(SortCombo.Text), String.Empty) &
                    If(ExactMatchCheckBox.Checked, StringResources.GetCachedString(1275655097) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & StringResources.GetCachedString(1275655060) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True), String.Empty) &
                    BuildNumericFilter() & GetCheckedItemsCriteria()
    ' This checkbox adds a different resource fragment here than in LoadReport and LoadRecord.
    criteria &= If(DocumentCheckBox.Checked, StringResources.GetCachedString(1275656880), String.Empty)
    criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
    Dim typeSuffix, sql, orderBy As String

    ' True here gives the other ordering mode of JoinCheckedItemNames, and no separator is
    ' inserted before it.
    orderBy = FormStateHelpers.JoinCheckedItemNames(ResultsList, True, String.Empty)

    sql = StringResources.GetCachedString(1275665565) & criteria & StringResources.GetCachedString(1276644595) & orderBy

    ' TypeCombo is checked case-insensitively for two resource substrings in order, so the first
    ' match wins. If neither is found, the suffix is empty and the base report name is used.
    typeSuffix = If(InStr(1, TypeCombo.Text, StringResources.GetCachedString(1275653868), CompareMethod.Text) > 0, StringResources.GetCachedString(1275665667), If(InStr(1, TypeCombo.Text, StringResources.GetCachedString(1275653882), CompareMethod.Text) > 0, StringResources.GetCachedString(1275665711), String.Empty))

    ' Both branches share the same nine-entry layout array, so keep them identical when editing.
    If _hasSearched Then
      With My.Forms.PrintPreviewForm
        .ConfigureSource(StringResources.GetCachedString(1275665687) & typeSuffix, sql,
            {StringResources.GetCachedString(1276834912), New String("@"c, 29) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276173388), StringResources.GetCachedString(1276858993), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834912), StrDup(20, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276680976)},
            String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
      End With
    Else
      _criteria.Fill(StringResources.GetCachedString(1275665687) & typeSuffix, sql,
            {StringResources.GetCachedString(1276834912), New String("@"c, 29) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276173388), StringResources.GetCachedString(1276858993), New String("@"c, 20) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276834912), StrDup(20, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276680976)},
            True, True, Nothing)
    End If
    Exit Sub
perr:
    Call Geral.ExibeErros(Err.GetException(), String.Empty)
  End Sub

  ''' <summary>
  ''' Wired to the form's Load event, so it runs with the controls' initial values. The On Error
  ''' handler reports any failure instead of aborting form creation.
  ''' </summary>
  Private Sub LoadRecord() Handles MyBase.Load
    On Error GoTo perr
    Dim criteria As String = Me.BuildFilterClause() & BuildTextFilter() & Me.BuildCodeFilter() &
                     If(CategoryCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654722) & Val(CategoryCombo.Text), String.Empty) &
                     If(SortCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654750) & Val(SortCombo.Text), String.Empty) &
                     If(ExactMatchCheckBox.Checked, StringResources.GetCachedString(1275655097) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & StringResources.GetCachedString(1275655060) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True), String.Empty) &
                     BuildNumericFilter() & GetCheckedItemsCriteria()
    criteria &= If(DocumentCheckBox.Checked, StringResources.GetCachedString(1275655134), String.Empty)
    criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

    Dim headerText, sql, orderBy As String

    orderBy = FormStateHelpers.JoinCheckedItemNames(ResultsList, True, String.Empty)

    ' Starts empty, so it always holds one of the two branch values below before use.
    headerText = String.Empty

    ' When TBRegistroExiste finds the record, the header becomes the date-range text from
    ' FiscalItemRules wrapped on both sides by the same resource string. Otherwise a fixed
    ' resource header is used.
    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276687544), StringResources.GetCachedString(1275665746), True, StringResources.GetCachedString(1276644844)) Then
      headerText = StringResources.GetCachedString(1276486020) & FiscalItemRules.GetDateRangeText(#1/1/1753#, #1/1/1753#, String.Empty, String.Empty) & StringResources.GetCachedString(1276486020)
    Else
      headerText = StringResources.GetCachedString(1275665059)
    End If

    ' The SQL does not depend on headerText. Only the report title or header changes between the
    ' two cases.
    sql = StringResources.GetCachedString(1275665025) & criteria & StringResources.GetCachedString(1276644595) & orderBy

    If _hasSearched Then
      With My.Forms.PrintPreviewForm
        ' Here headerText goes into ConfigureSource's header argument.
        .ConfigureSource(StringResources.GetCachedString(1275664512), sql,
            {StringResources.GetCachedString(1276834912), New String("@"c, 29) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276173388), StringResources.GetCachedString(1276680976), StringResources.GetCachedString(1275664421), StringResources.GetCachedString(1275664421), StringResources.GetCachedString(1276680976)},
            headerText, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
      End With
    Else
      ' In the Fill branch the header text is appended to the report name instead, since Fill
      ' takes no header argument.
      _criteria.Fill(StringResources.GetCachedString(1275664512) & headerText, sql,
            {StringResources.GetCachedString(1276834912), New String("@"c, 29) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276173388), StringResources.GetCachedString(1276680976), StringResources.GetCachedString(1275664421), StringResources.GetCachedString(1275664421), StringResources.GetCachedString(1276680976)},
            True, True, Nothing)
    End If
    Exit Sub
perr:
    Call Geral.ExibeErros(Err.GetException(), String.Empty)
  End Sub

  ''' <summary>
  ''' Looks up a table field for the account number and writes it into CodeTextBox. Val makes
  ''' non-numeric or empty account text query with 0.
  ''' </summary>
  Private Sub FillDescription(sender As System.Object, e As System.EventArgs)
    CodeTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276684491), StringResources.GetCachedString(1276644309) & Val(AccountTextBox.Text), False)
  End Sub

  ''' <summary>
  ''' Opens the shared lookup dialog bound to AccountTextBox, so a chosen value lands in that box,
  ''' which FillDescription reads.
  ''' </summary>
  Private Sub LookUpCode(sender As System.Object, e As System.EventArgs)
    FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646312), AccountTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
  End Sub

  ''' <summary>
  ''' The account text is copied into RecordForm12.CodeBox only when ShowOrActivateForm returns
  ''' True.
  ''' </summary>
  Public Sub OnHelpLinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm12, False, False, True, True, StringResources.GetCachedString(1276646312), DialogMode.None, DialogResult.None) Then My.Forms.RecordForm12.CodeBox.Text = AccountTextBox.Text
  End Sub

  ''' <summary>
  ''' The limit is 20 characters when FieldCombo contains the resource substring (case-insensitive)
  ''' and 13 otherwise. Shortening it does not truncate text that is already typed.
  ''' </summary>
  Private Sub ApplyMaxLength(sender As System.Object, e As System.EventArgs)
    DocumentTextBox.MaxLength = If(InStr(1, FieldCombo.Text, StringResources.GetCachedString(1275653285), CompareMethod.Text) > 0, 20, 13)
  End Sub

  ''' <summary>
  ''' Builds a status-filtered report whose status condition is derived from ReportCombo differently
  ''' from LoadReport.
  ''' </summary>
  Private Sub LoadByStatus()
    On Error GoTo perr
    Dim statusFilter As String = String.Empty
    ' As in LoadReport, the cached resource text means no status condition at all, and
    ' statusFilter stays empty.
    If ReportCombo.Text <> StringResources.GetCachedString(1276644933) Then
      ' Values 3 and 4 map to the same two conditions that LoadReport uses for 0 and 1. Any other
      ' value, including 0 for non-numeric text, becomes a prefix plus the number; for example,
      ' Val 2 gives the prefix followed by "2".
      If Val(ReportCombo.Text) = 3 Then
        statusFilter = StringResources.GetCachedString(1275657348)
      ElseIf Val(ReportCombo.Text) = 4 Then
        statusFilter = StringResources.GetCachedString(1275657227)
      Else
        statusFilter = StringResources.GetCachedString(1275657609) & Val(ReportCombo.Text)
      End If
      ' The separator is stored inside statusFilter here, so the SQL below concatenates it without
      ' a further check.
      statusFilter = StringResources.GetCachedString(1276495955) & statusFilter
    End If

    ' Adds a CaseSensitiveCheckBox fragment that the other loaders lack. The 1275636877 fragment
    ' is skipped when ReportCombo's Val is 0, 3 or 4, unlike LoadReport, which always appends it.
    Dim criteria As String = Me.BuildFilterClause() & BuildTextFilter() & If(CaseSensitiveCheckBox.Checked, StringResources.GetCachedString(1275657542), String.Empty) & Me.BuildCodeFilter() &
                    If(CategoryCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654722) & Val(CategoryCombo.Text), String.Empty) &
                    If(SortCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654750) & Val(SortCombo.Text), String.Empty) &
                    If(Val(ReportCombo.Text) = 0 Or Val(ReportCombo.Text) = 3 Or Val(ReportCombo.Text) = 4, String.Empty, StringResources.GetCachedString(1275636877)) &
                    If(ExactMatchCheckBox.Checked, StringResources.GetCachedString(1275655097) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & StringResources.GetCachedString(1275655060) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True), String.Empty) &
                    BuildNumericFilter() & GetCheckedItemsCriteria()
    criteria &= If(DocumentCheckBox.Checked, StringResources.GetCachedString(1275655134), String.Empty)
    criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)
    Dim sql, orderBy As String

    orderBy = FormStateHelpers.JoinCheckedItemNames(ResultsList, True, String.Empty)
    ' statusFilter sits between two fixed fragments and may be empty, in which case those
    ' fragments meet directly.
    sql = StringResources.GetCachedString(1275664436) & criteria & StringResources.GetCachedString(1275668474) & statusFilter & StringResources.GetCachedString(1276644595) & orderBy

    If _hasSearched Then
      With My.Forms.PrintPreviewForm
        .ConfigureSource(StringResources.GetCachedString(1275667640), sql,
            {StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276173388), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276827962), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True)},
            String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
      End With
    Else
      _criteria.Fill(StringResources.GetCachedString(1275667640), sql,
            {StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276173388), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276827962), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(True, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True)},
            True, True, Nothing)
    End If
    Exit Sub
perr:
    Call Geral.ExibeErros(Err.GetException(), String.Empty)
  End Sub

  ''' <summary>
  ''' Has no error handler, so a failure in either query propagates to the caller.
  ''' </summary>
  Private Sub LoadMonthlyGrid()
    Dim columns() As String
    Dim rs As Recordset
    Dim criteria As String = Me.BuildFilterClause() & BuildTextFilter() & Me.BuildCodeFilter() &
                    If(CategoryCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654722) & Val(CategoryCombo.Text), String.Empty) &
                    If(SortCombo.Text <> StringResources.GetCachedString(1276644933), StringResources.GetCachedString(1275654750) & Val(SortCombo.Text), String.Empty) &
                    If(ExactMatchCheckBox.Checked, StringResources.GetCachedString(1275655097) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & StringResources.GetCachedString(1275655060) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True), String.Empty) &
                    BuildNumericFilter() & GetCheckedItemsCriteria()
    ' This uses yet another document fragment, distinct from those of the other loaders.
    criteria &= If(DocumentCheckBox.Checked, StringResources.GetCachedString(1275667706), String.Empty)
    criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

    Dim monthColumns As String
    Dim startIndex As Integer
    Dim sql, orderBy As String

    orderBy = FormStateHelpers.JoinCheckedItemNames(ResultsList, True, String.Empty)

    ' These are the four fixed leading layout entries. One entry per month row is appended after
    ' them, plus one closing entry.
    columns = {StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276173388)}
    monthColumns = String.Empty
    rs = Nothing

    ' The month query returns one row per column to add. If it returns no rows, no month columns
    ' or SQL fragments are added, but the closing entry below is still appended.
    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275667486), rs, String.Empty, True, String.Empty, False) > 0 Then
      startIndex = columns.Length
      ' The array grows by RecordCount while keeping the four base entries. For example, 12 rows
      ' take it from 4 to 16 entries.
      ReDim Preserve columns(startIndex + rs.RecordCount - 1)
      Do While Not rs.EOF
        ' Each row adds a SQL column fragment built from its field value. These are the columns
        ' FillMonthlyValues later recognizes by their name prefix.
        monthColumns &= StringResources.GetCachedString(1275667543) & rs.ValueStr(StringResources.GetCachedString(1276964611)) & StringResources.GetCachedString(1276644207)
        ' The slot is startIndex plus the recordset's AbsolutePosition, so the layout order
        ' follows the row order of the month query.
        columns(startIndex + rs.AbsolutePosition) = StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True)
        rs.MoveNext()
      Loop
    End If
    ' Setting the upper bound to the current Length adds exactly one element. For example, 16
    ' entries become 17, and the new last slot gets unit padding.
    ReDim Preserve columns(columns.Length)
    columns(columns.Length - 1) = StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(False, True)
    rs = Nothing

    ' The month fragments are placed between the leading fragment and the FROM-side fragment,
    ' before the criteria and ordering.
    sql = StringResources.GetCachedString(1275667880) & monthColumns & StringResources.GetCachedString(1275667790) & criteria & StringResources.GetCachedString(1276644595) & orderBy
    If _hasSearched Then
      With My.Forms.PrintPreviewForm
        ' AddressOf FillMonthlyValues is passed so the consumer can call it with the fetched
        ' recordset as sender.
        .ConfigureSource(StringResources.GetCachedString(1275667180), sql, columns, String.Empty, -1, False, False, True, 0, -1, AddressOf FillMonthlyValues, String.Empty, String.Empty)
      End With
    Else
      _criteria.Fill(StringResources.GetCachedString(1275667180), sql, columns, True, True, AddressOf FillMonthlyValues)
    End If
  End Sub

  ''' <summary>
  ''' Callback contract: sender must be the Recordset holding the grid rows. The amounts come from a
  ''' totals dictionary, not from the query itself.
  ''' </summary>
  Private Sub FillMonthlyValues(sender As System.Object, e As System.EventArgs)
    Dim rs As Recordset
    Dim monthCol, col As Short
    Dim rowTotal As Double
    ' Totals are loaded once per call for today's date, and every row and month looks into this
    ' same dictionary.
    Dim totals As Dictionary(Of String, Double) = AccountingRules.LoadTotalsByDate(Now.Date)
    rs = CType(sender, Recordset)
    Dim lastIndex, firstIndex As Short
    ' lastIndex = -1 means that if no column matches the prefix, both month loops are skipped and
    ' each row total becomes 0.
    firstIndex = 0 : lastIndex = -1
    For col = 0 To rs.FieldCount - 1
      ' Only columns whose names start with the resource prefix are month columns. Each one's
      ' digits become its new name.
      If rs.FieldName(col).StartsWith(StringResources.GetCachedString(1275666950)) Then
        ' So_Numeros keeps only the digits of the name, and ValInt converts them to the month
        ' number.
        Dim monthNumber As Integer = Numeros.ValInt(Formatacao.So_Numeros(rs.FieldName(col), False))
        ' firstIndex records the first matching column, and lastIndex moves to each later match.
        ' Every column in between is then treated as a month column, so month columns are expected
        ' to be adjacent.
        If firstIndex = 0 Then
          firstIndex = col
        End If
        lastIndex = col
        ' Renaming to the bare number is required because the dictionary key below is built from
        ' the column name.
        rs.SetFieldName(col, CStr(monthNumber))
      End If
    Next col
    ' The caller may have left the cursor anywhere, so the fill starts from the first row.
    rs.MoveFirst()
    Do While Not rs.EOF
      rowTotal = 0
      ' Each row's total covers only the month columns in the firstIndex..lastIndex range.
      For monthCol = firstIndex To lastIndex
        ' The key is the month-number column name, a separator, and the row's field value in
        ' lowercase. For example, column "3" with field "ABC" becomes "3" followed by the
        ' separator and "abc".
        Dim key As String = rs.FieldName(monthCol) & StringResources.GetCachedString(1276841046) & rs.ValueStr(StringResources.GetCachedString(1275653306)).ToLower
        ' A month with no dictionary entry shows 0 rather than failing.
        Dim amount As Double = If(totals.ContainsKey(key), totals(key), 0)
        ' Cells are rounded to 4 places, but rowTotal accumulates the unrounded amounts. For
        ' example, 1.00004 and 2.00004 display as 1 and 2, while the total rounds 3.00008 to
        ' 3.0001.
        rs.SetValue(monthCol, Math.Round(amount, 4))
        rowTotal += amount
      Next monthCol
      ' The row total is written into a named field, which is separate from the month range.
      rs.SetValue(StringResources.GetCachedString(1275666962), Math.Round(rowTotal, 4))
      rs.MoveNext()
    Loop
    ' Labels are appended only after all rows are filled, because the key lookup above needs the
    ' bare numeric names.
    For col = firstIndex To lastIndex
      ' Each month column name gets a separator and a table field looked up by CInt(Val(name)),
      ' the month number.
      rs.SetFieldName(col, rs.FieldName(col) & StringResources.GetCachedString(1276641573) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650195), StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & CInt(Val(rs.FieldName(col))), False))
    Next col
    ' Rewinds the recordset so the consumer reads the filled rows from the beginning.
    rs.MoveFirst()
  End Sub
#End Region

End Class
