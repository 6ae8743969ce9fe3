' Turns the form's filter boxes and checked field list into SQL text and then either previews it
' or hands it to the report runner; the link and lookup handlers open related forms or read a
' single description from a table. Each report method builds the same kind of criteria string from
' the text boxes, passes it through the database's MontaCriteriosSql and joins it into one or more
' query sections made of cached resource strings. The _previewMode field decides the output path:
' the shared PrintPreviewForm gets the title, SQL and column headers through ConfigureSource;
' otherwise _reportRunner.Fill gets the same values. The report methods use On Error to send any
' runtime error to ExibeErros, so nothing is thrown back to the caller.
Imports System.Runtime.InteropServices

Imports NORRARA.Constantes
Imports NORRARA.Enumeradores
Imports NORRARA.Tabelas
Imports NORRARA.Registros

Imports NORRARA
Imports NORRARA.Informacoes
Imports NORRARA.Seguranca
Imports NORRARA.Visual
Imports NORRARA.Comunicacao

Partial Public NotInheritable Class ReportForm
    Inherits System.Windows.Forms.Form

#Region " MÉTODOS PRIVADOS "

    ''' <summary>
    ''' Doubles every single quote so user text can sit inside a quoted SQL literal without ending
    ''' it early; for example O'Neil becomes O''Neil. A Nothing value becomes an empty string, so
    ''' the call never fails on a null box.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As String) As String
        Return If(value, String.Empty).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds one criteria string from every filter box and sends a query made of that string plus
    ''' the checked field list to either the preview form or the report runner.
    ''' </summary>
    Private Sub PrintCriteriaReport()
        ' Any runtime error below jumps to ErrHnd, which shows the exception and ends the method.
        ' The caller gets no signal that the report failed.
        On Error GoTo ErrHnd

        ' Numeric boxes add their fragment only when Val of the text is non-zero. Val stops at the
        ' first character that is not numeric, so "12ab" gives 12 and "ab" gives 0, which adds
        ' nothing. The two value boxes are skipped only when their text equals one particular
        ' resource string; an empty box still adds its fragment with Val("") = 0. Search text is
        ' escaped before it is quoted. The same expression appears in every report method here, so
        ' a change to the filter rules has to be repeated in each of them.
        Dim MontaSelect As String = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text), "") _
            & If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text), "") _
            & If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text), "") _
            & If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) _
            & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) _
            & BuildPeriodCriteria() _
            & BuildItemList(True, StringResources.GetCachedString(1276718919)) _
            & BuildTextFilter(StringResources.GetCachedString(1276718919)) _
            & If(txtSearchText.Text = "", "", StringResources.GetCachedString(1276189890) & EscapeSqlText(txtSearchText.Text) & StringResources.GetCachedString(1276189780))
        ' The raw fragments are replaced by whatever MontaCriteriosSql returns, and that result is
        ' what every query section below embeds.
        MontaSelect = AppSession.GetDatabase().MontaCriteriosSql(MontaSelect, True)

        Dim fgSql As String
        ' With nothing checked, JoinCheckedItemNames returns an empty string and the joining
        ' resource is left out. The result is then just the leading resource. With items checked,
        ' it is the leading resource, then the joining resource, then the names.
        Dim flds As String = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)
        flds = StringResources.GetCachedString(1277045744) & If(flds = "", "", StringResources.GetCachedString(1276644857)) & flds

        ' MontaSelect is inserted into two sections, so both parts of the query are filtered the
        ' same way. The fragment added in between is the same one every multi-section query in
        ' this file uses to join its parts.
        fgSql = StringResources.GetCachedString(1276211710) & MontaSelect & StringResources.GetCachedString(1276214818)
        fgSql &= StringResources.GetCachedString(1276776033)
        fgSql = fgSql & StringResources.GetCachedString(1276214892) & MontaSelect
        fgSql = fgSql & StringResources.GetCachedString(1276644595) & flds

        ' Both branches pass the same title and the same six headers. The header list is written
        ' twice, so an edit to one must be copied to the other or preview and report output will
        ' differ.
        If _previewMode Then
            Dim telaImpressao As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm
            Dim Titulo As String = StringResources.GetCachedString(1276215093)
            Dim NMCabs() As String = {StringResources.GetCachedString(1276644140), New String("@", 20) & StringResources.GetCachedString(1276641638), New String("@", 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276832721), _
                                      StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276827962)}
            ' Only the title, SQL and header array change between the report methods. The
            ' remaining ConfigureSource arguments are the same fixed values in every method.
            telaImpressao.ConfigureSource(Titulo, fgSql, NMCabs, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _reportRunner.Fill(StringResources.GetCachedString(1276215093), fgSql, { _
            StringResources.GetCachedString(1276644140), New String("@", 20) & StringResources.GetCachedString(1276641638), New String("@", 40) & StringResources.GetCachedString(1276641638), _
            StringResources.GetCachedString(1276832721), _
            StringResources.GetCachedString(1276832721), _
            StringResources.GetCachedString(1276827962)}, True, True, Nothing)
        End If

        ' Keeps the normal path from falling into the error handler below.
        Exit Sub
ErrHnd:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Builds the same criteria as the print methods but passes the raw fragments straight to the
    ''' record picker, without MontaCriteriosSql. It checks access first, then fills the picker, and
    ''' shows it only when rows were loaded.
    ''' </summary>
    Private Sub OpenResultsWindow()
        On Error GoTo ErrHnd

        Dim MontaSelect As String = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text), "") _
            & If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text), "") _
            & If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text), "") _
            & If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) _
            & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) _
            & BuildPeriodCriteria() _
            & BuildItemList(True, StringResources.GetCachedString(1276718919)) _
            & BuildTextFilter(StringResources.GetCachedString(1276718919)) _
            & If(txtSearchText.Text = "", "", StringResources.GetCachedString(1276189890) & EscapeSqlText(txtSearchText.Text) & StringResources.GetCachedString(1276189780))

        ' The access check runs after the criteria string is built but before the picker is
        ' touched. A False result leaves the method with no picker work done.
        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276643575), StringResources.GetCachedString(1276644140), DialogMode.Normal, True, String.Empty, False) Then Exit Sub

        ' Initialize runs before LoadItems on every call, so the picker is prepared again before
        ' each new load.
        AppHost.AppSession.RecordPickerForm.Initialize(False)

        ' LoadItems returns a count. Zero or a negative value means nothing to show, so the picker
        ' is not displayed.
        If AppHost.AppSession.RecordPickerForm.LoadItems(ReportEngine.ReportKind.Location, MontaSelect, 1) <= 0 Then
            ' The session's picker reference is cleared before the warning is shown, so this empty
            ' picker is not kept or displayed.
            AppHost.AppSession.RecordPickerForm = Nothing
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276215144), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If
        ' Opened modally, so this method returns only after the picker closes.
        AppHost.AppSession.RecordPickerForm.ShowDialog()
        Exit Sub
ErrHnd:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Same flow as PrintCriteriaReport, with three differences. An extra fixed fragment follows
    ''' the period criteria. The search text is wrapped in different resource strings. The query and
    ''' headers also differ, and here the second header is a plain resource rather than an @-padded
    ''' one.
    ''' </summary>
    Private Sub ExportDetailReport()
        On Error GoTo ErrHnd

        Dim MontaSelect As String = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text), "") _
            & If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text), "") _
            & If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text), "") _
            & If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) _
            & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) _
            & BuildPeriodCriteria() _
            & StringResources.GetCachedString(1276214458) _
            & BuildItemList(True, StringResources.GetCachedString(1276718919)) _
            & BuildTextFilter(StringResources.GetCachedString(1276718919)) _
            & If(txtSearchText.Text = "", "", StringResources.GetCachedString(1277163131) & EscapeSqlText(txtSearchText.Text) & StringResources.GetCachedString(1276885380))
        ' From here the SQL assembly follows the same pattern as the other reports: filtered
        ' criteria, the checked-field suffix, then two sections joined by the shared fragment.
        MontaSelect = AppSession.GetDatabase().MontaCriteriosSql(MontaSelect, True)

        Dim fgSql As String
        Dim flds As String = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)
        flds = StringResources.GetCachedString(1277045744) & If(flds = "", "", StringResources.GetCachedString(1276644857)) & flds

        ' The second section is made of two resource pieces followed by MontaSelect. The first
        ' section ends with its own closing resource before the joining fragment.
        fgSql = StringResources.GetCachedString(1276214492) & MontaSelect & StringResources.GetCachedString(1276213902)
        fgSql &= StringResources.GetCachedString(1276776033)
        fgSql = fgSql & StringResources.GetCachedString(1276213966) & StringResources.GetCachedString(1276213761) & MontaSelect
        fgSql = fgSql & StringResources.GetCachedString(1276644595) & flds

        ' Preview and runner again get an identical six-column header list that must be kept in
        ' step.
        If _previewMode Then
            Dim telaImpressao As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm
            Dim Titulo As String = StringResources.GetCachedString(1276214112)
            Dim NMCabs() As String = {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276680976), New String("@", 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276832721), _
                                      StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276827962)}
            telaImpressao.ConfigureSource(Titulo, fgSql, NMCabs, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _reportRunner.Fill(StringResources.GetCachedString(1276214112), fgSql, { _
            StringResources.GetCachedString(1276644140), _
            StringResources.GetCachedString(1276680976), _
            New String("@", 40) & StringResources.GetCachedString(1276641638), _
            StringResources.GetCachedString(1276832721), _
            StringResources.GetCachedString(1276832721), _
            StringResources.GetCachedString(1276827962)}, True, True, Nothing)
        End If

        Exit Sub
ErrHnd:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Uses the same criteria as ExportDetailReport, including the extra fragment and the alternate
    ''' search wrapping. It builds its own two-section query and passes seven column headers instead
    ''' of six.
    ''' </summary>
    Private Sub ExportSummaryReport()
        On Error GoTo ErrHnd

        Dim MontaSelect As String = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text), "") _
            & If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text), "") _
            & If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text), "") _
            & If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) _
            & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) _
            & BuildPeriodCriteria() _
            & StringResources.GetCachedString(1276214458) _
            & BuildItemList(True, StringResources.GetCachedString(1276718919)) _
            & BuildTextFilter(StringResources.GetCachedString(1276718919)) _
            & If(txtSearchText.Text = "", "", StringResources.GetCachedString(1277163131) & EscapeSqlText(txtSearchText.Text) & StringResources.GetCachedString(1276885380))
        MontaSelect = AppSession.GetDatabase().MontaCriteriosSql(MontaSelect, True)

        Dim fgSql As String
        Dim flds As String = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)
        flds = StringResources.GetCachedString(1277045744) & If(flds = "", "", StringResources.GetCachedString(1276644857)) & flds

        ' Both sections embed the same filtered MontaSelect, so totals and details see identical
        ' criteria.
        fgSql = StringResources.GetCachedString(1276214106) & MontaSelect & StringResources.GetCachedString(1276213518)
        fgSql &= StringResources.GetCachedString(1276776033)
        fgSql = fgSql & StringResources.GetCachedString(1276217005) & StringResources.GetCachedString(1276217061) & MontaSelect
        fgSql = fgSql & StringResources.GetCachedString(1276644595) & flds

        ' The seven-header list appears in both branches and must stay identical between them.
        If _previewMode Then
            Dim telaImpressao As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm
            Dim Titulo As String = StringResources.GetCachedString(1276217283)
            Dim NMCabs() As String = {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276676932), StringResources.GetCachedString(1276680976), New String("@", 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276832721), _
                                      StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276827962)}
            telaImpressao.ConfigureSource(Titulo, fgSql, NMCabs, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _reportRunner.Fill(StringResources.GetCachedString(1276217283), fgSql, {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276676932), StringResources.GetCachedString(1276680976), _
                                   New String("@", 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276832721), _
                                   StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276827962)}, True, True, Nothing)
        End If
        Exit Sub
ErrHnd:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' LinkClicked handler. The code from txtSecondaryLinkedCode is copied into the customer form's
    ''' code box only when ShowOrActivateForm returns True. The text is copied unchanged, without
    ''' Val.
    ''' </summary>
    Public Sub ChooseLinkedRecord(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CustomerForm, False, False, True, True, StringResources.GetCachedString(1276645901), DialogMode.Normal, DialogResult.None) Then
            AppHost.AppSession.CustomerForm.CodeBox.Text = txtSecondaryLinkedCode.Text
        End If
    End Sub

    ''' <summary>
    ''' Reads one field from a table for the code in txtSecondaryLinkedCode. Val forces the
    ''' condition to a number, so text such as "7x" looks up 7 and an empty box looks up 0.
    ''' </summary>
    Private Sub RefreshLookupText(ByVal sender As Object, ByVal e As System.EventArgs)
        LookupDescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & Val(txtSecondaryLinkedCode.Text), False)
    End Sub

    ''' <summary>
    ''' Single-section variant. An extra fragment is added to the criteria before MontaCriteriosSql,
    ''' and the query is one resource followed by the filtered criteria, with no field suffix. It
    ''' uses six headers of its own, one padded with 50 @ characters.
    ''' </summary>
    Private Sub PrintFilteredList()
        On Error GoTo ErrHnd

        Dim MontaSelect As String = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text), "") _
            & If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text), "") _
            & If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text), "") _
            & If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) _
            & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) _
            & BuildPeriodCriteria() _
            & BuildItemList(True, StringResources.GetCachedString(1276718919)) _
            & BuildTextFilter(StringResources.GetCachedString(1276718919)) _
            & If(txtSearchText.Text = "", "", StringResources.GetCachedString(1276189890) & EscapeSqlText(txtSearchText.Text) & StringResources.GetCachedString(1276189780))
        ' The extra fragment goes in before MontaCriteriosSql, so that call processes it along
        ' with the filters.
        MontaSelect = AppSession.GetDatabase().MontaCriteriosSql(MontaSelect & StringResources.GetCachedString(1276217088), True)

        FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, True, String.Empty)

        ' No checked-field suffix is added to this query, unlike the other report methods.
        Dim fgSql As String = StringResources.GetCachedString(1276217168) & MontaSelect

        ' As in the other methods, the header array is repeated in both branches.
        If _previewMode Then
            Dim telaImpressao As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm
            Dim Titulo As String = StringResources.GetCachedString(1276216767)
            Dim NMCabs() As String = {StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), New String("@", 50) & StringResources.GetCachedString(1276641638), _
                                      StringResources.GetCachedString(1276881001), StringResources.GetCachedString(1276216808)}
            telaImpressao.ConfigureSource(Titulo, fgSql, NMCabs, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _reportRunner.Fill(StringResources.GetCachedString(1276216767), fgSql, {StringResources.GetCachedString(1276833962), StringResources.GetCachedString(1276844944), _
                                   StringResources.GetCachedString(1276858993), New String("@", 50) & StringResources.GetCachedString(1276641638), _
                                   StringResources.GetCachedString(1276881001), StringResources.GetCachedString(1276216808)}, True, True, Nothing)
        End If
        Exit Sub
ErrHnd:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' The widest report. NomeSql is spliced into three query sections, and each repeats the
    ''' filtered criteria. Its field suffix starts with a different leading resource, and it passes
    ''' twenty column headers.
    ''' </summary>
    Private Sub ExportFullGrid()
        On Error GoTo ErrHnd

        Dim MontaSelect As String = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & Val(txtCompanyCode.Text), "") _
            & If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & Val(txtLinkedCode.Text), "") _
            & If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & Val(txtSecondaryLinkedCode.Text), "") _
            & If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190665) & Val(txtFirstValue.Text)) _
            & If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), "", StringResources.GetCachedString(1276190518) & Val(txtSecondValue.Text)) _
            & BuildPeriodCriteria() _
            & BuildItemList(True, StringResources.GetCachedString(1276718919)) _
            & BuildTextFilter(StringResources.GetCachedString(1276718919)) _
            & If(txtSearchText.Text = "", "", StringResources.GetCachedString(1276189890) & EscapeSqlText(txtSearchText.Text) & StringResources.GetCachedString(1276189780))
        MontaSelect = AppSession.GetDatabase().MontaCriteriosSql(MontaSelect, True)

        Dim fgSql As String
        Dim flds As String = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)
        ' Same empty-list rule as the other field suffixes, but with a different leading resource
        ' for this report.
        flds = StringResources.GetCachedString(1276182296) & If(flds = "", "", StringResources.GetCachedString(1276644857)) & flds

        ' NomeSql is inserted into all three sections below, so changing it affects each of them.
        Dim NomeSql As String = StringResources.GetCachedString(1276192282)

        fgSql = StringResources.GetCachedString(1276190096) & NomeSql & StringResources.GetCachedString(1276216823) & MontaSelect
        fgSql &= StringResources.GetCachedString(1276776033)
        ' The middle section ends with an extra closing resource after MontaSelect. The joining
        ' fragment follows it, as after the first section.
        fgSql = fgSql & StringResources.GetCachedString(1276189587) & NomeSql & StringResources.GetCachedString(1276216204) & MontaSelect & StringResources.GetCachedString(1276188768)
        fgSql &= StringResources.GetCachedString(1276776033)
        ' The checked-field suffix is added only to the last section.
        fgSql = fgSql & StringResources.GetCachedString(1276189090) & NomeSql & StringResources.GetCachedString(1276215382) & MontaSelect & StringResources.GetCachedString(1276644595) & flds

        ' Both branches pass twenty headers, many of them repeats of one resource. The count and
        ' order must match in both lists.
        If _previewMode Then
            Dim telaImpressao As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm
            Dim Title As String = StringResources.GetCachedString(1276218902)
            Dim NMCabs() As String = {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), _
                                      StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), _
                                      StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345), New String("@", 13) & StringResources.GetCachedString(1276641638), _
                                      StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), _
                                      StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), _
                                      StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), _
                                      StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721)}
            telaImpressao.ConfigureSource(Title, fgSql, NMCabs, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _reportRunner.Fill(StringResources.GetCachedString(1276218902), fgSql, { _
            StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), _
            StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276832721), _
            StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1277035345), New String("@", 13) & StringResources.GetCachedString(1276641638), _
            StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), _
            StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), _
            StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), _
            StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721)}, True, True, Nothing)
        End If

        Exit Sub
ErrHnd:
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    ''' <summary>
    ''' Unlike RefreshLookupText, this uses the search box as quoted text. The value is escaped and
    ''' placed between two resources, so a quote typed in the box doubles instead of breaking the
    ''' condition.
    ''' </summary>
    Private Sub RefreshSecondaryLookupText(ByVal sender As Object, ByVal e As System.EventArgs)
        SecondaryDescriptionBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapeSqlText(txtSearchText.Text) & StringResources.GetCachedString(1276645316), False)
    End Sub

    ''' <summary>
    ''' Has the standard EventHandler signature, so it can be attached to any control event that
    ''' should open the lookup.
    ''' </summary>
    Private Sub OpenSelectorForTextBox(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The lookup dialog writes its choice into txtSearchText. Assigning that text may in
        ' turn trigger the description refresh, if that handler is wired to the box.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), txtSearchText, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' LinkClicked handler. The search box text is copied into the product form's PhoneBox only
    ''' when ShowOrActivateForm returns True.
    ''' </summary>
    Public Sub ChooseSecondaryLinkedRecord(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) Then
            AppHost.AppSession.ProductForm.PhoneBox.Text = txtSearchText.Text
        End If
    End Sub
#End Region
End Class
