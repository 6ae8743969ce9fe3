' Turns the form's filter controls into SQL criteria text and sends the resulting report statement
' to either the shared print preview form or the form's own renderer, in four layouts, while small
' handlers fill text boxes by reading one database field for a typed value. Each print method
' builds much the same base filter from the customer, seller, search, document and serial fields,
' adds helper clauses (BuildPeriodClause, GetSituationFilter, GetCodeDescription, and in three of
' the four GetCheckedItemsFilter), and passes the result once through MontaCriteriosSql. It then
' embeds that result several times in a larger statement, ending with the grouping text from the
' checked ResultList items. IsLoaded decides which output path is taken, and any runtime error
' sets the shared _queryFailed flag before the exception is reported. The two link handlers open
' other forms and copy a value into them only when ShowOrActivateForm returns True.
Partial Public NotInheritable Class QueryForm23
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls shared by the handlers below. CompanyNameBox receives the LookupCarMake result, and
    ''' SerialNumberBox feeds both that lookup and the serial clause of every report. SellerBox
    ''' feeds LookupByNumber and the seller clause, and DateFromPicker starts the date range that is
    ''' added when IncludeCanceledCheck is checked.
    ''' </summary>
    Friend WithEvents CompanyNameBox As System.Windows.Forms.TextBox
    Friend WithEvents SerialNumberBox As System.Windows.Forms.TextBox
    Friend WithEvents SellerBox As System.Windows.Forms.TextBox
    Friend WithEvents DateFromPicker As System.Windows.Forms.DateTimePicker

    ''' <summary>
    ''' Copies CustomerBox into RecordEditorForm5 only when ShowOrActivateForm returns True;
    ''' otherwise the other form's box is left as it was.
    ''' </summary>
    Public Sub OnPrimaryLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None) Then
            AppHost.AppSession.RecordEditorForm5.CustomerBox.Text = CustomerBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal, e.g. O'Brien
    ''' becomes O''Brien. Numeric inputs elsewhere go through Val instead and are appended as
    ''' numbers, so they need no quoting.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Builds the criterion by placing the quoted serial text between two resource strings, so
    ''' SqlText must stay between them to keep embedded quotes doubled. Whatever TBLerCampoTabela
    ''' returns, including an empty result, overwrites CompanyNameBox.
    ''' </summary>
    Private Sub LookupCarMake(ByVal sender As Object, ByVal e As System.EventArgs)
        CompanyNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(SerialNumberBox.Text) & StringResources.GetCachedString(1276645316), False)
    End Sub

    ''' <summary>
    ''' Shares its table and criterion prefix with LookupByNumber and LookupByValue; only the
    ''' requested field and the boxes differ. Val reads the leading number, so "12abc" looks up 12,
    ''' and an empty or non-numeric box looks up 0.
    ''' </summary>
    Private Sub LookupByCode(ByVal sender As Object, ByVal e As System.EventArgs)
        DescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & Val(DescriptionToBox.Text), False)
    End Sub

    ''' <summary>
    ''' Reads SellerBox through Val and writes the fetched field into CodeTextBox; a blank SellerBox
    ''' queries with 0 rather than clearing CodeTextBox.
    ''' </summary>
    Private Sub LookupByNumber(ByVal sender As Object, ByVal e As System.EventArgs)
        CodeTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(SellerBox.Text), False)
    End Sub

    ''' <summary>
    ''' Reads CustomerBox through Val and writes the fetched field into CustomerNameBox, so a number
    ''' followed by text such as "57 x" still looks up 57.
    ''' </summary>
    Private Sub LookupByValue(ByVal sender As Object, ByVal e As System.EventArgs)
        CustomerNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(CustomerBox.Text), False)
    End Sub

    ''' <summary>
    ''' Opens the lookup dialog with DocumentBox as its target. A nonzero customer number adds a
    ''' filter made of a resource prefix followed by that number (customer 57 gives the prefix then
    ''' 57); otherwise the filter argument is empty.
    ''' </summary>
    Private Sub EditSelectedValue(ByVal sender As Object, ByVal e As System.EventArgs)
        If Val(CustomerBox.Text) <> 0 Then
            FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645544), DocumentBox, If(Val(CustomerBox.Text) <> 0, StringResources.GetCachedString(1276141335) & Val(CustomerBox.Text), String.Empty), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
        Else
            FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645544), DocumentBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Uses the number in DocumentBox to fill DocumentToBox, whose text then drives the text-match
    ''' clause of every report and the value OnSecondaryLinkClicked copies.
    ''' </summary>
    Private Sub LookupByDescription(ByVal sender As Object, ByVal e As System.EventArgs)
        DocumentToBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276684943), StringResources.GetCachedString(1276644309) & Val(DocumentBox.Text), False)
    End Sub

    ''' <summary>
    ''' Mirrors OnPrimaryLinkClicked for RecordForm11: DocumentToBox is copied into its ProductBox
    ''' only when ShowOrActivateForm returns True.
    ''' </summary>
    Public Sub OnSecondaryLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm11, False, False, True, True, StringResources.GetCachedString(1276645544), DialogMode.Normal, DialogResult.None) Then
            AppHost.AppSession.RecordForm11.ProductBox.Text = DocumentToBox.Text
        End If
    End Sub

    ''' <summary>
    ''' First report layout. Unlike the other three, it adds GetSituationDescription to the filter,
    ''' leaves out GetCheckedItemsFilter, and builds a footer line that appears in three forms
    ''' inside the statement.
    ''' </summary>
    Private Sub PrintCriteriaReport()
        ' From here on, any runtime error in a lookup, a helper call or the output call jumps to
        ' L0 and abandons the report.
        On Error GoTo L0

        ' Each optional clause adds text only when its control holds a value: numeric boxes when
        ' Val is nonzero, text boxes when non-empty, and the search box after trimming. With every
        ' control blank, only the helper results remain. Text is passed through SqlText, and
        ' DocumentToBox is also wrapped on both sides in the database's CarLike value.
        Dim sql As String = If(Val(CustomerBox.Text) <> 0, StringResources.GetCachedString(1276276467) & Val(CustomerBox.Text), String.Empty) _
            & If(Val(DescriptionToBox.Text) <> 0, StringResources.GetCachedString(1276146076) & Val(DescriptionToBox.Text), String.Empty) _
            & If(Val(SellerBox.Text) <> 0, StringResources.GetCachedString(1276273968) & Val(SellerBox.Text), String.Empty) _
            & If(Trim(SearchTextBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276273946) & SqlText(SearchTextBox.Text) & StringResources.GetCachedString(1276645316)) & GetCodeDescription() & GetSituationDescription() _
            & If(DocumentToBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276273985) & AppSession.GetDatabase().CarLike & SqlText(DocumentToBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) _
            & BuildPeriodClause() _
            & GetSituationFilter() _
            & If(SerialNumberBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276276438) & SqlText(SerialNumberBox.Text) & StringResources.GetCachedString(1276885380))

        ' The date range from DateFromPicker to IssueStartPicker is added only when
        ' IncludeCanceledCheck is checked. Each picker value is converted with CStr and then
        ' CDataDB before being placed between its resource strings.
        sql = sql & If(Not IncludeCanceledCheck.Checked, String.Empty _
            , StringResources.GetCachedString(1276273210) & AppSession.GetDatabase().CDataDB(CStr(DateFromPicker.Value), True) _
            & StringResources.GetCachedString(1276273640) & AppSession.GetDatabase().CDataDB(CStr(IssueStartPicker.Value), True) _
            & StringResources.GetCachedString(1276273445))

        ' MontaCriteriosSql runs once here, and the single result is reused in every section
        ' below, so all sections filter on the same criteria.
        sql = AppSession.GetDatabase().MontaCriteriosSql(sql, True)

        ' Names of the checked ResultList items joined into one string; empty when nothing is
        ' checked.
        Dim Agrupado As String = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)

        ' The separator resource is added only when at least one item is checked, so with nothing
        ' checked the fixed prefix stands alone.
        Agrupado = StringResources.GetCachedString(1276276226) & If(Agrupado = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & Agrupado

        Dim LinhaRodapeRelat As String
        ' Print modes 1 and 3, and any run without IsLoaded, use a fixed resource footer. Every
        ' other mode gets 100 dots between two copies of the same resource string.
        If _printMode = 1 OrElse _printMode = 3 OrElse Not IsLoaded Then
            LinhaRodapeRelat = StringResources.GetCachedString(1276180253)

        Else
            LinhaRodapeRelat = StringResources.GetCachedString(1276645316) & New String("."c, 100) & StringResources.GetCachedString(1276645316)
        End If

        ' The statement is built in sections. Each section repeats the same BuildKeyString
        ' expression and the filtered sql, and the sections are joined by a common separator
        ' resource.
        Dim sqlRelatorio As String = StringResources.GetCachedString(1276276343) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & sql

        sqlRelatorio = sqlRelatorio & StringResources.GetCachedString(1276776033)

        ' Two footer variants go in here. The first replaces one resource substring. The second
        ' first swaps the fixed footer text for another resource and then makes the same
        ' replacement.
        sqlRelatorio = sqlRelatorio _
            & StringResources.GetCachedString(1276275775) & Replace(LinhaRodapeRelat, StringResources.GetCachedString(1276641373), StringResources.GetCachedString(1276683989)) _
            & StringResources.GetCachedString(1276275779) & Replace(Replace(LinhaRodapeRelat, StringResources.GetCachedString(1276180253), StringResources.GetCachedString(1277037562)), StringResources.GetCachedString(1276641373), StringResources.GetCachedString(1276683989)) _
            & StringResources.GetCachedString(1276276113) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & sql _
            & StringResources.GetCachedString(1276275369)

        sqlRelatorio = sqlRelatorio & StringResources.GetCachedString(1276776033)

        ' The last section carries the footer unchanged and ends with the grouping text built
        ' above.
        sqlRelatorio = sqlRelatorio _
            & StringResources.GetCachedString(1276275339) & LinhaRodapeRelat & StringResources.GetCachedString(1276275413) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276645201) & sql _
            & StringResources.GetCachedString(1276275662) & Agrupado

        ' With IsLoaded the statement goes to the shared PrintPreviewForm; otherwise
        ' _reportRenderer fills it. Both calls receive the same report name, statement and
        ' 14-entry string array, so a change to one array has to be repeated in the other. Some
        ' entries are runs of '@' (30 and 10) joined to a resource string.
        If IsLoaded Then
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276275465), sqlRelatorio, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1277068487), StringResources.GetCachedString(1276834912), String.Concat(New String("@"c, 30), StringResources.GetCachedString(1276641638)), StringResources.GetCachedString(1276844944), String.Concat(StringResources.GetCachedString(1276207130), ReportHelper.BuildPaddedUnitText(True, True)), StringResources.GetCachedString(1277068487), StringResources.GetCachedString(1276680308), String.Concat(New String("@"c, 10), StringResources.GetCachedString(1276641638))}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else
            _reportRenderer.Fill(StringResources.GetCachedString(1276275465), sqlRelatorio, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1277068487), StringResources.GetCachedString(1276834912), String.Concat(New String("@"c, 30), StringResources.GetCachedString(1276641638)), StringResources.GetCachedString(1276844944), String.Concat(StringResources.GetCachedString(1276207130), ReportHelper.BuildPaddedUnitText(True, True)), StringResources.GetCachedString(1277068487), StringResources.GetCachedString(1276680308), String.Concat(New String("@"c, 10), StringResources.GetCachedString(1276641638))}, True, True, Nothing)

        End If
        ' Exit Sub keeps a successful run from falling into the error block below.
        Exit Sub

L0:
        ' _queryFailed is set here and in the matching blocks of the other print methods, and
        ' nothing in them clears it on success.
        _queryFailed = True
        Dim ex As Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(ex, String.Empty)
    End Sub

    ''' <summary>
    ''' Summary layout. Its customer clause uses a different prefix resource from
    ''' PrintCriteriaReport's, it has no GetSituationDescription, and it adds GetCheckedItemsFilter
    ''' before MontaCriteriosSql runs.
    ''' </summary>
    Private Sub PrintSummaryReport()
        On Error GoTo L0

        Dim sql As String = If(Val(CustomerBox.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(CustomerBox.Text), String.Empty) _
            & If(Val(DescriptionToBox.Text) <> 0, StringResources.GetCachedString(1276146076) & Val(DescriptionToBox.Text), String.Empty) _
            & If(Val(SellerBox.Text) <> 0, StringResources.GetCachedString(1276273968) & Val(SellerBox.Text), String.Empty) _
            & If(Trim(SearchTextBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276273946) & SqlText(SearchTextBox.Text) & StringResources.GetCachedString(1276645316)) & GetCodeDescription() _
            & If(DocumentToBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276273985) & AppSession.GetDatabase().CarLike & SqlText(DocumentToBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) _
            & BuildPeriodClause() _
            & GetSituationFilter() _
            & If(SerialNumberBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276276438) & SqlText(SerialNumberBox.Text) & StringResources.GetCachedString(1276885380))

        sql = sql & If(Not IncludeCanceledCheck.Checked, String.Empty _
            , StringResources.GetCachedString(1276273210) & AppSession.GetDatabase().CDataDB(CStr(DateFromPicker.Value), True) _
            & StringResources.GetCachedString(1276273640) & AppSession.GetDatabase().CDataDB(CStr(IssueStartPicker.Value), True) _
            & StringResources.GetCachedString(1276273445))

        ' The separator and the checked-items filter are appended unconditionally, before the
        ' combined text goes through MontaCriteriosSql.
        sql = sql & StringResources.GetCachedString(1276644595) & GetCheckedItemsFilter()

        sql = AppSession.GetDatabase().MontaCriteriosSql(sql, True)

        Dim Agrupado As String = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)

        ' Same grouping rule as the criteria report, with its own prefix resource: the separator
        ' appears only when ResultList has checked items.
        Agrupado = StringResources.GetCachedString(1276275540) & If(Agrupado <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & Agrupado

        ' Three sections repeat the BuildKeyString expression and the filtered sql. This layout
        ' uses no footer, and only the middle section has a closing resource.
        Dim sqlRelatorio As String = StringResources.GetCachedString(1276274818) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276274986) & sql

        sqlRelatorio = sqlRelatorio & StringResources.GetCachedString(1276278448) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276274986) & sql _
        & StringResources.GetCachedString(1276278780)

        sqlRelatorio = sqlRelatorio & StringResources.GetCachedString(1276278600) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276274986) & sql

        sqlRelatorio = sqlRelatorio _
        & StringResources.GetCachedString(1276644595) & Agrupado

        ' Both output paths take a 13-entry string array, including '@' runs of 21 and 11
        ' characters, and it must stay identical between the two calls.
        If IsLoaded Then
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276277827), sqlRelatorio, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1277050649), StringResources.GetCachedString(1276834912), String.Concat(New String("@"c, 21), StringResources.GetCachedString(1276641638)), String.Concat(New String("@"c, 11), StringResources.GetCachedString(1276641638)), StringResources.GetCachedString(1276844944), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(True, True)), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedQuantityText(True, True)), StringResources.GetCachedString(1276832721)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else
            _reportRenderer.Fill(StringResources.GetCachedString(1276277827), sqlRelatorio, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1277050649), StringResources.GetCachedString(1276834912), String.Concat(New String("@"c, 21), StringResources.GetCachedString(1276641638)), String.Concat(New String("@"c, 11), StringResources.GetCachedString(1276641638)), StringResources.GetCachedString(1276844944), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(True, True)), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedQuantityText(True, True)), StringResources.GetCachedString(1276832721)}, True, True, Nothing)

        End If
        Exit Sub

L0:
        _queryFailed = True
        Dim ex As Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(ex, String.Empty)
    End Sub

    ''' <summary>
    ''' Detailed layout. It builds the same filter as PrintSummaryReport but embeds it in two
    ''' sections joined by the common separator.
    ''' </summary>
    Private Sub PrintDetailedReport()
        On Error GoTo L0

        Dim sql As String = If(Val(CustomerBox.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(CustomerBox.Text), String.Empty) _
            & If(Val(DescriptionToBox.Text) <> 0, StringResources.GetCachedString(1276146076) & Val(DescriptionToBox.Text), String.Empty) _
            & If(Val(SellerBox.Text) <> 0, StringResources.GetCachedString(1276273968) & Val(SellerBox.Text), String.Empty) _
            & If(Trim(SearchTextBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276273946) & SqlText(SearchTextBox.Text) & StringResources.GetCachedString(1276645316)) & GetCodeDescription() _
            & If(DocumentToBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276273985) & AppSession.GetDatabase().CarLike & SqlText(DocumentToBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) _
            & BuildPeriodClause() _
            & GetSituationFilter() _
            & If(SerialNumberBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276276438) & SqlText(SerialNumberBox.Text) & StringResources.GetCachedString(1276885380))

        sql = sql & If(Not IncludeCanceledCheck.Checked, String.Empty _
            , StringResources.GetCachedString(1276273210) & AppSession.GetDatabase().CDataDB(CStr(DateFromPicker.Value), True) _
            & StringResources.GetCachedString(1276273640) & AppSession.GetDatabase().CDataDB(CStr(IssueStartPicker.Value), True) _
            & StringResources.GetCachedString(1276273445))

        ' As in the summary layout, the checked-items filter is appended on every run, after the
        ' optional clauses and before MontaCriteriosSql.
        sql = sql & StringResources.GetCachedString(1276644595) & GetCheckedItemsFilter()

        sql = AppSession.GetDatabase().MontaCriteriosSql(sql, True)

        Dim Agrupado As String = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)

        ' The grouping prefix resource here is the same one PrintSimpleReport uses.
        Agrupado = StringResources.GetCachedString(1277063655) & If(Agrupado <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & Agrupado

        ' The first section ends with a closing resource, and the shared separator follows before
        ' the second section repeats the key expression and filtered sql.
        Dim sqlRelatorio As String = StringResources.GetCachedString(1276278182) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276277479) & sql _
        & StringResources.GetCachedString(1276277357)

        sqlRelatorio = sqlRelatorio & StringResources.GetCachedString(1276776033)

        sqlRelatorio = sqlRelatorio & StringResources.GetCachedString(1276277632) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276277479) & sql

        sqlRelatorio = sqlRelatorio _
        & StringResources.GetCachedString(1276644595) & Agrupado

        ' Both output paths take an 8-entry array. Its two padded-unit entries are each followed
        ' by an entry built with BuildDelimiterText, and both paths must keep the same order.
        If IsLoaded Then
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276276892), sqlRelatorio, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), String.Concat(New String("@"c, 40), StringResources.GetCachedString(1276641638)), StringResources.GetCachedString(1276844944), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(True, True)), String.Concat(StringResources.GetCachedString(1276834650), ReportHelper.BuildDelimiterText(True)), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(True, True)), String.Concat(StringResources.GetCachedString(1276834650), ReportHelper.BuildDelimiterText(True))}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else
            _reportRenderer.Fill(StringResources.GetCachedString(1276276892), sqlRelatorio, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), String.Concat(New String("@"c, 40), StringResources.GetCachedString(1276641638)), StringResources.GetCachedString(1276844944), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(True, True)), String.Concat(StringResources.GetCachedString(1276834650), ReportHelper.BuildDelimiterText(True)), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(True, True)), String.Concat(StringResources.GetCachedString(1276834650), ReportHelper.BuildDelimiterText(True))}, True, True, Nothing)

        End If
        Exit Sub

L0:
        _queryFailed = True
        Dim ex As Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(ex, String.Empty)
    End Sub

    ''' <summary>
    ''' Simple layout. It matches PrintDetailedReport except for its section resources, its report
    ''' name and a shorter 6-entry array.
    ''' </summary>
    Private Sub PrintSimpleReport()
        On Error GoTo L0

        Dim sql As String = If(Val(CustomerBox.Text) <> 0, StringResources.GetCachedString(1277052218) & Val(CustomerBox.Text), String.Empty) _
            & If(Val(DescriptionToBox.Text) <> 0, StringResources.GetCachedString(1276146076) & Val(DescriptionToBox.Text), String.Empty) _
            & If(Val(SellerBox.Text) <> 0, StringResources.GetCachedString(1276273968) & Val(SellerBox.Text), String.Empty) _
            & If(Trim(SearchTextBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276273946) & SqlText(SearchTextBox.Text) & StringResources.GetCachedString(1276645316)) & GetCodeDescription() _
            & If(DocumentToBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276273985) & AppSession.GetDatabase().CarLike & SqlText(DocumentToBox.Text) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) _
            & BuildPeriodClause() _
            & GetSituationFilter() _
            & If(SerialNumberBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276276438) & SqlText(SerialNumberBox.Text) & StringResources.GetCachedString(1276885380))

        sql = sql & If(Not IncludeCanceledCheck.Checked, String.Empty _
            , StringResources.GetCachedString(1276273210) & AppSession.GetDatabase().CDataDB(CStr(DateFromPicker.Value), True) _
            & StringResources.GetCachedString(1276273640) & AppSession.GetDatabase().CDataDB(CStr(IssueStartPicker.Value), True) _
            & StringResources.GetCachedString(1276273445))

        sql = sql & StringResources.GetCachedString(1276644595) & GetCheckedItemsFilter()

        sql = AppSession.GetDatabase().MontaCriteriosSql(sql, True)

        Dim Agrupado As String = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)

        Agrupado = StringResources.GetCachedString(1277063655) & If(Agrupado <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & Agrupado

        ' The section structure is the same as in the detailed layout; only the opening resources
        ' of the two sections differ.
        Dim sqlRelatorio As String = StringResources.GetCachedString(1276276955) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276277479) & sql _
        & StringResources.GetCachedString(1276277357)

        sqlRelatorio = sqlRelatorio & StringResources.GetCachedString(1276776033)

        sqlRelatorio = sqlRelatorio & StringResources.GetCachedString(1276277027) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276277479) & sql

        sqlRelatorio = sqlRelatorio _
        & StringResources.GetCachedString(1276644595) & Agrupado

        ' The 6-entry array ends with two identical padded-unit entries and must match in both
        ' output calls.
        If IsLoaded Then
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276280535), sqlRelatorio, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), String.Concat(New String("@"c, 40), StringResources.GetCachedString(1276641638)), StringResources.GetCachedString(1276844944), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(True, True)), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(True, True))}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

        Else
            _reportRenderer.Fill(StringResources.GetCachedString(1276280535), sqlRelatorio, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276834912), String.Concat(New String("@"c, 40), StringResources.GetCachedString(1276641638)), StringResources.GetCachedString(1276844944), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(True, True)), String.Concat(StringResources.GetCachedString(1276843871), ReportHelper.BuildPaddedUnitText(True, True))}, True, True, Nothing)

        End If
        Exit Sub

L0:
        ' As in the other print methods, the failure flag is set before the exception is passed to
        ' NORRARA.Geral.ExibeErros.
        _queryFailed = True
        Dim ex As Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(ex, String.Empty)
    End Sub

End Class
