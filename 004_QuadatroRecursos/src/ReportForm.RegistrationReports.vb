Imports NORRARA

Partial Public NotInheritable Class ReportForm
    Inherits Form

#Region "Relatórios"
    Private Sub PrintRegistrations()
        On Error GoTo ErrorHandler

        Dim sql As String
        Dim criteria As String = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & CStr(Val(txtCompanyCode.Text)), String.Empty) & _
                                 If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & CStr(Val(txtLinkedCode.Text)), String.Empty) & _
                                 If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & CStr(Val(txtSecondaryLinkedCode.Text)), String.Empty) & _
                                 If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & CStr(Val(txtFirstValue.Text))) & _
                                 If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & CStr(Val(txtSecondValue.Text))) & _
                                 BuildPeriodCriteria() & _
                                 BuildItemList(True, StringResources.GetCachedString(1276718919)) & _
                                 BuildTextFilter(StringResources.GetCachedString(1276718919)) & _
                                 If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276189890) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276189780))

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim order As String
        order = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)
        order = StringResources.GetCachedString(1277045744) & If(order = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & order

        sql = StringResources.GetCachedString(1276225309) & criteria
        sql = sql & StringResources.GetCachedString(1276224997) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & order

        If _previewMode Then
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276224056), sql, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), _
                              StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276858993), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), _
                              StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), _
                              StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _reportRunner.Fill(StringResources.GetCachedString(1276224056), sql, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), _
                              StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276858993), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), _
                              StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), _
                              StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721)}, _
                True, True, Nothing)
        End If
        Exit Sub

ErrorHandler:
        Dim ex As Exception = Err.GetException
        NORRARA.Geral.ExibeErros(ex, String.Empty)
    End Sub

    Private Sub PrintBasicList()
        On Error GoTo ErrorHandler

        Dim sql As String
        Dim order As String
        Dim criteria As String = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & CStr(Val(txtCompanyCode.Text)), String.Empty) & _
                                 If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & CStr(Val(txtLinkedCode.Text)), String.Empty) & _
                                 If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & CStr(Val(txtSecondaryLinkedCode.Text)), String.Empty) & _
                                 If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & CStr(Val(txtFirstValue.Text))) & _
                                 If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & CStr(Val(txtSecondValue.Text))) & _
                                 BuildPeriodCriteria() & _
                                 StringResources.GetCachedString(1276214458) & _
                                 BuildItemList(True, StringResources.GetCachedString(1276718919)) & _
                                 BuildTextFilter(StringResources.GetCachedString(1276718919)) & _
                                 If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1277163131) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276885380))

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        order = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)
        order = StringResources.GetCachedString(1277045744) & If(order = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & order

        sql = StringResources.GetCachedString(1276224117) & criteria & StringResources.GetCachedString(1276223492)
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276223556) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & order

        If _previewMode Then
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276227227), sql, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _reportRunner.Fill(StringResources.GetCachedString(1276227227), sql, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276858993), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721)}, _
                True, True, Nothing)
        End If
        Exit Sub

ErrorHandler:
        Dim ex As Exception = Err.GetException
        NORRARA.Geral.ExibeErros(ex, String.Empty)
    End Sub

    Private Sub PrintFullRegistrations()
        On Error GoTo ErrorHandler

        Dim sql As String
        Dim criteria As String = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & CStr(Val(txtCompanyCode.Text)), String.Empty) & _
                                 If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & CStr(Val(txtLinkedCode.Text)), String.Empty) & _
                                 If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & CStr(Val(txtSecondaryLinkedCode.Text)), String.Empty) & _
                                 If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & CStr(Val(txtFirstValue.Text))) & _
                                 If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & CStr(Val(txtSecondValue.Text))) & _
                                 BuildPeriodCriteria() & _
                                 StringResources.GetCachedString(1276198358) & _
                                 BuildItemList(True, StringResources.GetCachedString(1276718919)) & _
                                 BuildTextFilter(StringResources.GetCachedString(1276718919)) & _
                                 GetCheckedItemsText() & _
                                 If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1277163131) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276885380))

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim order As String
        order = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)
        order = StringResources.GetCachedString(1276227292) & If(order = String.Empty, String.Empty, StringResources.GetCachedString(1276644857)) & order

        sql = StringResources.GetCachedString(1276227095) & criteria & StringResources.GetCachedString(1276226578)
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276226644) & criteria & StringResources.GetCachedString(1276178680)
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276226175) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & order

        If _previewMode Then
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276225745), sql, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                              StringResources.GetCachedString(1276676439), StringResources.GetCachedString(1276858993), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), _
                              StringResources.GetCachedString(1276832721)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _reportRunner.Fill(StringResources.GetCachedString(1276225745), sql, _
                New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                              StringResources.GetCachedString(1276676439), StringResources.GetCachedString(1276858993), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), _
                              StringResources.GetCachedString(1276832721)}, _
                True, True, Nothing)
        End If
        Exit Sub

ErrorHandler:
        Dim ex As Exception = Err.GetException
        NORRARA.Geral.ExibeErros(ex, String.Empty)
    End Sub

    Private Sub PrintGroupedReport(extraFilter As Boolean)
        On Error GoTo ErrorHandler

        Dim criteria As String = String.Empty
        Dim sql As String = String.Empty
        Dim order As String = String.Empty
        Dim extra As String = String.Empty

        criteria = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & CStr(Val(txtCompanyCode.Text)), String.Empty) & _
                   If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & CStr(Val(txtLinkedCode.Text)), String.Empty) & _
                   If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & CStr(Val(txtSecondaryLinkedCode.Text)), String.Empty) & _
                   If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & CStr(Val(txtFirstValue.Text))) & _
                   If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276225597) & CStr(Val(txtSecondValue.Text))) & _
                   BuildPeriodCriteria() & _
                   BuildItemList(True, StringResources.GetCachedString(1276718919)) & _
                   BuildTextFilter(StringResources.GetCachedString(1276718919)) & _
                   GetCheckedItemsText() & _
                   If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276225996) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276885380))

        If extraFilter Then
            extra &= StringResources.GetCachedString(1276225846)
        End If

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        order = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, False, String.Empty)
        order = StringResources.GetCachedString(1276225819) & If(order <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & order

        sql = StringResources.GetCachedString(1276229290) & AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276644595) & extra, True)
        sql &= StringResources.GetCachedString(1276776033)
        sql = sql & StringResources.GetCachedString(1276229502) & AppSession.GetDatabase().MontaCriteriosSql(Replace(criteria, StringResources.GetCachedString(1276228342), StringResources.GetCachedString(1276228302), 1, -1, CompareMethod.Text) & StringResources.GetCachedString(1276228159) & extra, True)
        sql = sql & StringResources.GetCachedString(1276644595) & order

        If _previewMode Then
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276228523) & If(extraFilter, StringResources.GetCachedString(1276228587), String.Empty), sql, _
                New String() {StringResources.GetCachedString(1276644140), New String("@"c, 15), StringResources.GetCachedString(1276858993), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), _
                              StringResources.GetCachedString(1276834912), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276844944), New String("@"c, 15), _
                              StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), _
                              StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(True, True), _
                              New String("@"c, 15), CStr(-1), CStr(-1)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _reportRunner.Fill(StringResources.GetCachedString(1276228523) & If(extraFilter, StringResources.GetCachedString(1276228587), String.Empty), sql, _
                New String() {StringResources.GetCachedString(1276644140), New String("@"c, 15), StringResources.GetCachedString(1276858993), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), _
                              StringResources.GetCachedString(1276834912), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276844944), New String("@"c, 15), _
                              StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), _
                              StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(True, True), _
                              New String("@"c, 15), CStr(-1), CStr(-1)}, _
                True, True, Nothing)
        End If
        Exit Sub

ErrorHandler:
        Dim ex As Exception = Err.GetException
        NORRARA.Geral.ExibeErros(ex, String.Empty)
    End Sub

    Private Sub PrintSortedReport(extraFilter As Boolean)
        On Error GoTo ErrorHandler

        Dim criteria As String = If(Val(txtCompanyCode.Text) <> 0, StringResources.GetCachedString(1276190291) & CStr(Val(txtCompanyCode.Text)), String.Empty) & _
                                 If(Val(txtLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190649) & CStr(Val(txtLinkedCode.Text)), String.Empty) & _
                                 If(Val(txtSecondaryLinkedCode.Text) <> 0, StringResources.GetCachedString(1276190689) & CStr(Val(txtSecondaryLinkedCode.Text)), String.Empty) & _
                                 If(txtFirstValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190665) & CStr(Val(txtFirstValue.Text))) & _
                                 If(txtSecondValue.Text = StringResources.GetCachedString(1276644933), String.Empty, StringResources.GetCachedString(1276190518) & CStr(Val(txtSecondValue.Text))) & _
                                 BuildPeriodCriteria() & _
                                 BuildItemList(True, StringResources.GetCachedString(1276718919)) & _
                                 BuildTextFilter(StringResources.GetCachedString(1276718919)) & _
                                 GetCheckedItemsText() & _
                                 If(txtSearchText.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276225996) & txtSearchText.Text.Replace("'", "''") & StringResources.GetCachedString(1276885380))

        If extraFilter Then
            criteria &= StringResources.GetCachedString(1276225846)
        End If

        criteria = AppSession.GetDatabase().MontaCriteriosSql(criteria, True)

        Dim sql As String, order As String
        order = FormStateHelpers.JoinCheckedItemNames(_fieldsCheckList, True, String.Empty)

        sql = StringResources.GetCachedString(1276228550) & criteria
        sql = sql & StringResources.GetCachedString(1276644595) & order

        If _previewMode Then
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276227976) & If(extraFilter, StringResources.GetCachedString(1276228587), String.Empty), sql, _
                New String() {New String("@"c, 15), StringResources.GetCachedString(1276858993), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), _
                              StringResources.GetCachedString(1276834912), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276844944), New String("@"c, 15), _
                              StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), _
                              StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(True, True), _
                              New String("@"c, 15)}, _
                String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            _reportRunner.Fill(StringResources.GetCachedString(1276227976) & If(extraFilter, StringResources.GetCachedString(1276228587), String.Empty), sql, _
                New String() {New String("@"c, 15), StringResources.GetCachedString(1276858993), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276643175), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276858993), _
                              StringResources.GetCachedString(1276834912), _
                              New String("@"c, 40) & StringResources.GetCachedString(1276641638), _
                              StringResources.GetCachedString(1276844944), New String("@"c, 15), _
                              StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedQuantityText(False, True), _
                              StringResources.GetCachedString(1276834650) & ReportHelper.BuildPaddedUnitText(True, True), _
                              New String("@"c, 15)}, _
                True, True, Nothing)
        End If
        Exit Sub

ErrorHandler:
        Dim ex As Exception = Err.GetException
        NORRARA.Geral.ExibeErros(ex, String.Empty)
    End Sub
#End Region

#Region "Funções"
    Private Function BuildNameFilter() As String
        Dim nameFilter As String = NORRARA.Formatacao.Tira_Acentos(LCase(Trim(CmbProdutos.Text)), StringResources.GetCachedString(1276653428))
        nameFilter = If(Trim(nameFilter) = String.Empty, String.Empty, StringResources.GetCachedString(1276228051) & nameFilter & StringResources.GetCachedString(1276885380))

        Dim typeFilter As String = If(Trim(CmbTipos.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276227894) & Trim(CmbTipos.Text) & StringResources.GetCachedString(1276645316))

        Return nameFilter & typeFilter
    End Function
#End Region

End Class
