Imports NORRARA
Imports NORRARA.Dados

Partial Public NotInheritable Class QueryForm23
   Inherits System.Windows.Forms.Form

   Private Sub ShowReport(comSaldo As Boolean)
      On Error GoTo L0
      Dim crit_cad As String
      crit_cad = If(Val(GetCustomerBox().Text) <> 0, StringResources.GetCachedString(1277052218) & Val(GetCustomerBox().Text), String.Empty) & _
                 If(Val(GetDescriptionToBox().Text) <> 0, StringResources.GetCachedString(1276146076) & Val(GetDescriptionToBox().Text), String.Empty) & _
                 If(Val(GetSectorBox().Text) <> 0, StringResources.GetCachedString(1276273968) & Val(GetSectorBox().Text), String.Empty) & _
                 If(Trim(GetSearchTextBox().Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276273946) & Replace(GetSearchTextBox().Text, "'", "''") & StringResources.GetCachedString(1276645316)) & _
                 If(GetDocumentToBox().Text <> String.Empty, StringResources.GetCachedString(1276273985) & AppSession.GetDatabase().CarLike & Replace(GetDocumentToBox().Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                 BuildPeriodClause() & GetSituationFilter() & _
                 If(GetTaxIdBox().Text = String.Empty, String.Empty, StringResources.GetCachedString(1276273321) & Replace(GetTaxIdBox().Text, "'", "''") & StringResources.GetCachedString(1276189780))
      crit_cad &= If(GetIncludeCanceledCheck().Checked, StringResources.GetCachedString(1276273210) & AppSession.GetDatabase().CDataDB(CStr(GetIssueEndPicker().Value), True) & _
                     StringResources.GetCachedString(1276273640) & AppSession.GetDatabase().CDataDB(CStr(GetIssueStartPicker().Value), True) & StringResources.GetCachedString(1276273445), String.Empty)
      crit_cad &= GetCodeDescription()
      crit_cad = AppSession.GetDatabase().MontaCriteriosSql(crit_cad, True)

      Dim sql As String
      Dim dataini As Date
      Dim periodos, meses, criterios As String
      Dim periodo As Array
      Dim lista As NORRARA.Visual.ListView = GetResultList()
      criterios = FormStateHelpers.JoinCheckedItemNames(lista, False, String.Empty)
      SetResultList(lista)
      criterios = StringResources.GetCachedString(1276287874) & If(comSaldo, StringResources.GetCachedString(1276287986), StringResources.GetCachedString(1276287972)) & _
                  StringResources.GetCachedString(1276287993) & If(criterios <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & criterios

      meses = String.Empty
      dataini = GetEndDatePicker().Value
      periodos = StringResources.GetCachedString(1276287960) & New String("@"c, 40) & StringResources.GetCachedString(1276287789)
      While dataini <= GetStartDatePicker().Value
         meses = meses & StringResources.GetCachedString(1276287802) & Year(dataini) & StringResources.GetCachedString(1276287840) & Month(dataini) & _
                 StringResources.GetCachedString(1276287817) & Formatacao.Format(CStr(dataini), StringResources.GetCachedString(1276287158), False) & StringResources.GetCachedString(1276287104)
         periodos = periodos & StringResources.GetCachedString(1277035345) & ReportHelper.BuildDelimiterText(True) & StringResources.GetCachedString(1276165629)
         dataini = DateAdd(DateInterval.Month, 1, dataini)
      End While
      periodos = periodos & StringResources.GetCachedString(1277035345) & ReportHelper.BuildDelimiterText(True)

      periodo = Split(periodos, StringResources.GetCachedString(1276165629))

      sql = StringResources.GetCachedString(1276287113) & meses & StringResources.GetCachedString(1276287030) & _
            (DateDiff(DateInterval.Month, GetEndDatePicker().Value, GetStartDatePicker().Value) + 1) & _
            StringResources.GetCachedString(1276287075) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Conta, EnderecoService.TipoRegistro.Exercicio) & _
            StringResources.GetCachedString(1276645201) & crit_cad & StringResources.GetCachedString(1276287425)
      sql &= StringResources.GetCachedString(1276776033)
      sql = sql & StringResources.GetCachedString(1276287288) & meses & StringResources.GetCachedString(1276287322) & _
            EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Conta, EnderecoService.TipoRegistro.Exercicio) & _
            StringResources.GetCachedString(1276645201) & crit_cad
      sql = sql & StringResources.GetCachedString(1276644595) & criterios

      If IsLoaded Then
         Call PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276290591) & If(comSaldo, String.Empty, StringResources.GetCachedString(1276290632)) & StringResources.GetCachedString(1276290647), _
                                               sql, periodo, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
      Else
         Call _reportRenderer.Fill(StringResources.GetCachedString(1276290591) & If(comSaldo, String.Empty, StringResources.GetCachedString(1276290632)) & StringResources.GetCachedString(1276290647), _
                                   sql, periodo, True, True, Nothing)
      End If
      Exit Sub
L0:
      _queryFailed = True
      Geral.ExibeErros(Err.GetException(), String.Empty)
   End Sub

   Private Sub ShowRecordCount()
      On Error GoTo L0
      Dim sql, nsql, pedidos As String
      Dim comissao As Boolean
      Dim rels As Recordset = Nothing
      comissao = False

      nsql = If(Val(GetCustomerBox().Text) <> 0, StringResources.GetCachedString(1277052218) & Val(GetCustomerBox().Text), String.Empty) & _
             If(Val(GetDescriptionToBox().Text) <> 0, StringResources.GetCachedString(1276146076) & Val(GetDescriptionToBox().Text), String.Empty) & _
             If(Val(GetSectorBox().Text) <> 0, StringResources.GetCachedString(1276273968) & Val(GetSectorBox().Text), String.Empty) & _
             If(Trim(GetSearchTextBox().Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276273946) & Replace(GetSearchTextBox().Text, "'", "''") & StringResources.GetCachedString(1276645316)) & _
             If(GetDocumentToBox().Text <> String.Empty, StringResources.GetCachedString(1276273985) & AppSession.GetDatabase().CarLike & Replace(GetDocumentToBox().Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
             BuildPeriodClause() & GetSituationFilter() & _
             If(GetTaxIdBox().Text = String.Empty, String.Empty, StringResources.GetCachedString(1276273321) & Replace(GetTaxIdBox().Text, "'", "''") & StringResources.GetCachedString(1276189780))
      nsql &= If(GetIncludeCanceledCheck().Checked, StringResources.GetCachedString(1276273210) & AppSession.GetDatabase().CDataDB(CStr(GetIssueEndPicker().Value), True) & _
                 StringResources.GetCachedString(1276273640) & AppSession.GetDatabase().CDataDB(CStr(GetIssueStartPicker().Value), True) & StringResources.GetCachedString(1276273445), String.Empty)
      nsql &= GetCodeDescription()
      nsql = AppSession.GetDatabase().MontaCriteriosSql(nsql, True)

      Dim rec2 As Integer
      Dim lista As NORRARA.Visual.ListView = GetResultList()
      pedidos = FormStateHelpers.JoinCheckedItemNames(lista, False, String.Empty)
      SetResultList(lista)
      pedidos = StringResources.GetCachedString(1276200475) & If(pedidos <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & pedidos

      rec2 = 0

      If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276290983) & _
                                               EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Conta, EnderecoService.TipoRegistro.Exercicio) & _
                                               StringResources.GetCachedString(1276277479) & nsql, rels, String.Empty, False, String.Empty, False) > 0 Then
         rec2 = rels.RecordCount
      End If

      sql = StringResources.GetCachedString(1276903352) & If(comissao, StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276648305)) & _
            StringResources.GetCachedString(1276290919) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Conta, EnderecoService.TipoRegistro.Exercicio) & _
            StringResources.GetCachedString(1276277479) & nsql & StringResources.GetCachedString(1276218666)
      If comissao Then
         sql &= StringResources.GetCachedString(1276776033)
         sql = sql & StringResources.GetCachedString(1276290118) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Conta, EnderecoService.TipoRegistro.Exercicio) & _
               StringResources.GetCachedString(1276277479) & nsql
      End If
      sql &= StringResources.GetCachedString(1276776033)
      sql = sql & StringResources.GetCachedString(1276218344) & rec2 & StringResources.GetCachedString(1276289779) & _
            EnderecoService.BuildKeyString(StringResources.GetCachedString(1276927322), EnderecoService.TipoEntidade.Conta, EnderecoService.TipoRegistro.Exercicio) & _
            StringResources.GetCachedString(1276277479) & nsql
      sql = sql & StringResources.GetCachedString(1276644595) & pedidos

      Dim param() As String

      If IsLoaded Then

         param = {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                  New String("@"c, 80) & StringResources.GetCachedString(1276641638), _
                  StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), _
                  StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}
         Call PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276289982) & If(comissao, StringResources.GetCachedString(1276202814), String.Empty), _
                                               sql, param, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

      Else

         param = {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                  New String("@"c, 80) & StringResources.GetCachedString(1276641638), _
                  StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), _
                  StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True)}
         Call _reportRenderer.Fill(StringResources.GetCachedString(1276289982) & If(comissao, StringResources.GetCachedString(1276202814), String.Empty), _
                                   sql, param, True, True, Nothing)

      End If

      rels = Nothing
      Exit Sub
L0:
      _queryFailed = True
      Geral.ExibeErros(Err.GetException(), String.Empty)
      rels = Nothing
   End Sub

   Private Sub ShowDetailReport()
      On Error GoTo L0
      Dim sql, crit_cad, coluna, pedidos, fieldconta As String

      If Val(GetTypeCombo().Text) = 0 And GetTypeCombo().Text <> StringResources.GetCachedString(1276644933) Then

         coluna = StringResources.GetCachedString(1277119643)
         fieldconta = StringResources.GetCachedString(1276289997)

      Else

         coluna = StringResources.GetCachedString(1276847112)
         fieldconta = StringResources.GetCachedString(1276289865)

      End If

      crit_cad = If(Val(GetCustomerBox().Text) <> 0, StringResources.GetCachedString(1277052218) & Val(GetCustomerBox().Text), String.Empty) & _
                 If(Val(GetDescriptionToBox().Text) <> 0, StringResources.GetCachedString(1276146076) & Val(GetDescriptionToBox().Text), String.Empty) & _
                 If(Val(GetSectorBox().Text) <> 0, StringResources.GetCachedString(1276273968) & Val(GetSectorBox().Text), String.Empty) & _
                 If(Trim(GetSearchTextBox().Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276273946) & Replace(GetSearchTextBox().Text, "'", "''") & StringResources.GetCachedString(1276645316)) & _
                 GetCodeDescription() & GetSituationDescription() & _
                 If(GetDocumentToBox().Text <> String.Empty, StringResources.GetCachedString(1276273985) & AppSession.GetDatabase().CarLike & Replace(GetDocumentToBox().Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                 BuildPeriodClause() & GetSituationFilter() & _
                 If(GetTaxIdBox().Text = String.Empty, String.Empty, StringResources.GetCachedString(1276276438) & Replace(GetTaxIdBox().Text, "'", "''") & StringResources.GetCachedString(1276885380))
      crit_cad &= If(GetIncludeCanceledCheck().Checked, StringResources.GetCachedString(1276289214) & AppSession.GetDatabase().CDataDB(CStr(GetIssueEndPicker().Value), True) & _
                     StringResources.GetCachedString(1276284565) & AppSession.GetDatabase().CDataDB(CStr(GetIssueStartPicker().Value), True) & StringResources.GetCachedString(1276284612), String.Empty)

      crit_cad = AppSession.GetDatabase().MontaCriteriosSql(crit_cad, True)

      Dim lista As NORRARA.Visual.ListView = GetResultList()
      pedidos = FormStateHelpers.JoinCheckedItemNames(lista, False, String.Empty)
      SetResultList(lista)
      pedidos = StringResources.GetCachedString(1276289125) & If(pedidos <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & pedidos

      sql = StringResources.GetCachedString(1276289119) & coluna & StringResources.GetCachedString(1276289285) & coluna & _
            StringResources.GetCachedString(1276292654) & crit_cad & StringResources.GetCachedString(1276292893)
      sql &= StringResources.GetCachedString(1276776033)
      sql = sql & StringResources.GetCachedString(1276292273) & coluna & StringResources.GetCachedString(1276292516) & crit_cad & StringResources.GetCachedString(1276291764)
      sql &= StringResources.GetCachedString(1276776033)
      sql = sql & StringResources.GetCachedString(1276291658) & fieldconta & StringResources.GetCachedString(1276291901) & _
            AppSession.GetDatabase().MontaCriteriosSql(crit_cad & StringResources.GetCachedString(1276291285), True) & StringResources.GetCachedString(1276291195)
      sql &= StringResources.GetCachedString(1276776033)
      sql &= StringResources.GetCachedString(1276291581)
      sql &= StringResources.GetCachedString(1276776033)
      sql = sql & StringResources.GetCachedString(1276294820) & coluna & StringResources.GetCachedString(1276294728) & coluna & _
            StringResources.GetCachedString(1276294929) & crit_cad & StringResources.GetCachedString(1276294631)
      sql &= StringResources.GetCachedString(1276776033)
      sql = sql & StringResources.GetCachedString(1276293799) & fieldconta & StringResources.GetCachedString(1276293657) & fieldconta & _
            StringResources.GetCachedString(1276294095) & AppSession.GetDatabase().MontaCriteriosSql(crit_cad & StringResources.GetCachedString(1276291285), True) & _
            StringResources.GetCachedString(1276293229)
      sql = sql & StringResources.GetCachedString(1276644595) & pedidos

      Dim param() As String

      If IsLoaded Then

         param = {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                  StringResources.GetCachedString(1277035333), StringResources.GetCachedString(1276834912), _
                  New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), _
                  StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), _
                  StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), _
                  StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), _
                  StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True)}
         Call PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276293617), sql, param, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)

      Else

         param = {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                  StringResources.GetCachedString(1277035333), StringResources.GetCachedString(1276834912), _
                  New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), _
                  StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), _
                  StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), _
                  StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), _
                  StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True)}
         Call _reportRenderer.Fill(StringResources.GetCachedString(1276293617), sql, param, True, True, Nothing)

      End If

      Exit Sub
L0:
      _queryFailed = True
      Geral.ExibeErros(Err.GetException(), String.Empty)
   End Sub

   Private Function BuildPeriodClause() As String
      Dim sc As String = String.Empty
      Select Case GetGroupCombo().SelectedIndex
         Case 0
            sc = StringResources.GetCachedString(1276293429) & AppSession.GetDatabase().CDataDB(CStr(GetEndDatePicker().Value), True) & _
                 StringResources.GetCachedString(1276293400) & AppSession.GetDatabase().CDataDB(CStr(GetStartDatePicker().Value), True)
         Case 1
            sc = StringResources.GetCachedString(1276293503) & AppSession.GetDatabase().CDataDB(CStr(GetEndDatePicker().Value), True) & _
                 StringResources.GetCachedString(1276296871) & AppSession.GetDatabase().CDataDB(CStr(GetStartDatePicker().Value), True)
         Case 2
            sc = StringResources.GetCachedString(1276296847) & AppSession.GetDatabase().CDataDB(CStr(GetEndDatePicker().Value), True) & _
                 StringResources.GetCachedString(1276296948) & AppSession.GetDatabase().CDataDB(CStr(GetStartDatePicker().Value), True)
      End Select
      Return sc
   End Function

   Private Sub ShowTableReport()
      On Error GoTo L0
      Dim sql_cad As String = String.Empty
      Dim argums() As String
      Dim sql As String = String.Empty
      Dim criterio_date As String
      Dim comData As Boolean
      Dim pedidos As String = String.Empty
      criterio_date = String.Empty

      sql_cad = If(Val(GetCustomerBox().Text) <> 0, StringResources.GetCachedString(1277052218) & Val(GetCustomerBox().Text), String.Empty) & _
                If(Val(GetDescriptionToBox().Text) <> 0, StringResources.GetCachedString(1276146076) & Val(GetDescriptionToBox().Text), String.Empty) & _
                If(Val(GetSectorBox().Text) <> 0, StringResources.GetCachedString(1276273968) & Val(GetSectorBox().Text), String.Empty) & _
                If(Trim(GetSearchTextBox().Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276273946) & Replace(GetSearchTextBox().Text, "'", "''") & StringResources.GetCachedString(1276645316)) & _
                GetCodeDescription() & GetSituationDescription() & _
                If(GetDocumentToBox().Text <> String.Empty, StringResources.GetCachedString(1276273985) & AppSession.GetDatabase().CarLike & Replace(GetDocumentToBox().Text, "'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
                BuildPeriodClause() & GetSituationFilter() & _
                If(GetTaxIdBox().Text = String.Empty, String.Empty, StringResources.GetCachedString(1276276438) & Replace(GetTaxIdBox().Text, "'", "''") & StringResources.GetCachedString(1276885380))
      sql_cad &= If(GetIncludeCanceledCheck().Checked, StringResources.GetCachedString(1276273210) & AppSession.GetDatabase().CDataDB(CStr(GetIssueEndPicker().Value), True) & _
                    StringResources.GetCachedString(1276273640) & AppSession.GetDatabase().CDataDB(CStr(GetIssueStartPicker().Value), True) & StringResources.GetCachedString(1276273445), String.Empty)
      sql_cad = sql_cad & StringResources.GetCachedString(1276644595) & GetCheckedItemsFilter()

      sql_cad = AppSession.GetDatabase().MontaCriteriosSql(sql_cad, True)

      Dim lista As NORRARA.Visual.ListView = GetResultList()
      pedidos = FormStateHelpers.JoinCheckedItemNames(lista, True, String.Empty)
      SetResultList(lista)

      If AppSession.Session.FeatureFlags.IsEnabled() Then
         criterio_date = StringResources.GetCachedString(1276296925) & AppSession.GetDatabase().CDataDB(CStr(GetEndDatePicker().Value), True) & _
                         StringResources.GetCachedString(1276262222) & AppSession.GetDatabase().CDataDB(CStr(GetStartDatePicker().Value), True) & _
                         StringResources.GetCachedString(1276297210)
      End If
      comData = Len(criterio_date) > 0

      sql = StringResources.GetCachedString(1276297155) & If(comData, criterio_date & StringResources.GetCachedString(1276296394), String.Empty) & _
            StringResources.GetCachedString(1276296412) & If(comData, StringResources.GetCachedString(1276641573) & criterio_date, String.Empty) & _
            StringResources.GetCachedString(1276296643) & sql_cad & StringResources.GetCachedString(1276295808)

      sql = sql & StringResources.GetCachedString(1276644595) & pedidos

      argums = {StringResources.GetCachedString(1276834912), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), _
                StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), _
                StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), _
                StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True)}
      If comData Then
         ReDim Preserve argums(UBound(argums) + 1)
         argums(UBound(argums)) = StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True)
      End If

      If IsLoaded Then
         Call PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1276295892), sql, argums, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
      Else

         Call _reportRenderer.Fill(StringResources.GetCachedString(1276295892), sql, argums, True, True, Nothing)

      End If

      Exit Sub
L0:
      _queryFailed = True
      Geral.ExibeErros(Err.GetException(), String.Empty)
   End Sub

End Class
