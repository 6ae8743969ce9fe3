' Builds a paged report for a single transaction id, or returns an empty string when the header
' query yields no row. A header row read into rs_ev feeds the address and customer blocks,
' optional detail lines and two formatted dates. A second query supplies one more date. Two
' sections then each query the transaction's sub-rows and look up details for each row, first by
' one id column and, if that finds nothing, by a second id column. The values go into a per-row
' Hashtable that the row and its nested sub-table read in a fixed cell order. s, htm, erro, rs_pr
' and An_MSTransacaoSub are shared across all of these steps, so the order of the steps matters.
Imports NORRARA

Partial Public NotInheritable Class ReportBuilder
  ''' <summary>
  ''' showCustomer and customerOption go only to the customer block, and showAddress goes only to
  ''' the address block. showPaymentMode gates the payment-mode line, and includeClosingSection
  ''' gates the fixed closing strings. The result is whatever XHtml.GeraHtmlPaginadoDoc returns for
  ''' the assembled body. The only other result is the early empty return when the header query
  ''' yields no row.
  ''' </summary>
  Public Function BuildReportHtml(ByVal transactionId As Integer, ByVal showCustomer As Boolean, ByVal showAddress As Boolean, _
                         ByVal includeClosingSection As Boolean, ByVal customerOption As Boolean, ByVal showPaymentMode As Boolean) As String
    ' Accumulates the whole report body in order by repeated concatenation; nothing is ever
    ' removed from it.
    Dim s As String
    ' rs_ev holds the transaction's header row and is read only before the sections start. rs_pr
    ' is reused for the extra-date query and then for each section's row loop.
    Dim rs_ev As NORRARA.Dados.Recordset = Nothing
    Dim rs_pr As NORRARA.Dados.Recordset = Nothing
    ' Receives the per-row detail lookup in both sections and is cleared at the end of every row.
    Dim An_MSTransacaoSub As NORRARA.Dados.Recordset = Nothing
    Dim erro As String
    Dim sql As String
    ' Reused for three different things in turn: the extra date, each row's nested sub-table, and
    ' each section's footer. Every use either resets it or rebuilds it from its first string.
    Dim htm As String
    ' These two cached prefixes are read once, before the sections, and placed in front of cell
    ' content. ts_cct leads the first cell of some rows; ts_sub leads the rest.
    Dim ts_cct As String
    Dim ts_sub As String
    ' Set first so that the early Exit Function below returns an empty string rather than Nothing.
    BuildReportHtml = String.Empty

    ' Because transactionId is an Integer, the appended text can only be digits with an optional
    ' minus sign.
    sql = StringResources.GetCachedString(1276306800) & CStr(transactionId)

    erro = String.Empty
    ' A count of zero or less means no header row, so the method stops here and appends nothing.
    If AppSession.GetDatabase.TBExecutaSql(sql, rs_ev, erro, True, String.Empty, False) <= 0 Then
      rs_ev = Nothing
      Exit Function
    End If

    ' Both prefixes are read once here and then reused for every cell in both sections, rather
    ' than being looked up again per row.
    ts_sub = StringResources.GetCachedString(1276306081)
    ts_cct = StringResources.GetCachedString(1276306149)
    ' The label is the cached text followed by the transaction id. Of the caller's flags, only
    ' showAddress reaches this block; every other argument is fixed.
    s = ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276306131) & transactionId, True, True, True, True, showAddress, True, False, String.Empty)
    ' The customer id goes through Val and then CInt, so numeric text with trailing characters
    ' keeps its leading number ("12x" gives 12) and non-numeric text gives 0.
    s = s & ReportHelper.BuildCustomerBlock(CInt(Val(rs_ev.Value(StringResources.GetCachedString(1276685264)))), StringResources.GetCachedString(1276829666), True, True, True, showCustomer, True, customerOption)
    ' The line is written only when the first field has text. The second field, with its own
    ' prefix, is added only when it is also non-empty; otherwise nothing goes between the first
    ' field and the closing text.
    If rs_ev.ValueStr(StringResources.GetCachedString(1276305963)) <> String.Empty Then
      s = s & StringResources.GetCachedString(1276305973) & _
        rs_ev.ValueStr(StringResources.GetCachedString(1276305963)) & _
        If(rs_ev.ValueStr(StringResources.GetCachedString(1276305934)) = String.Empty, String.Empty, (StringResources.GetCachedString(1276305948) & rs_ev.ValueStr(StringResources.GetCachedString(1276305934)))) & _
        StringResources.GetCachedString(1276679588)
    End If
    ' AndAlso means the myo flag is not consulted at all when showPaymentMode is False.
    If showPaymentMode AndAlso AppSession.Session.FeatureFlags.myo() Then
      ' The mode is mapped from an integer column of the header row.
      Dim uci As InstallmentData.PaymentMode = InstallmentData.GetPaymentModeFor(rs_ev.ValueInteger(StringResources.GetCachedString(1276893498)))
      ' Comparing an enum with Nothing compares it with the enum's zero value, so a mode equal to
      ' zero writes no line. FEIRA selects one label, and every other non-zero mode selects the
      ' other.
      If uci <> Nothing Then
        s = s & StringResources.GetCachedString(1276306028) & If(uci = InstallmentData.PaymentMode.FEIRA, StringResources.GetCachedString(1276306340), StringResources.GetCachedString(1276306007)) & StringResources.GetCachedString(1276679588)
      End If
    End If

    ' The transaction id follows, then two header date columns, each formatted through
    ' Formata_Data with the Data format.
    s = s & StringResources.GetCachedString(1276306363) & transactionId
    s = s & StringResources.GetCachedString(1276306222) & Formatacao.Formata_Data(rs_ev.Value(StringResources.GetCachedString(1276822729)), Formatacao.FormatoDatas.Data)

    s = s & StringResources.GetCachedString(1276306186) & Formatacao.Formata_Data(rs_ev.Value(StringResources.GetCachedString(1276848150)), Formatacao.FormatoDatas.Data)

    ' htm is cleared before the query, so a query that returns no row leaves it empty and the
    ' fallback text is used below.
    erro = String.Empty
    htm = String.Empty
    If AppSession.GetDatabase.TBExecutaSql(StringResources.GetCachedString(1276315245) & _
                           transactionId & _
                           StringResources.GetCachedString(1276315444), rs_pr, erro, True, String.Empty, False) > 0 Then
      ' Only the first returned row's value is read.
      htm = rs_pr.Value(StringResources.GetCachedString(1276305482))
      ' A value that does not parse as a date is dropped, so the fallback text appears instead of
      ' raw content.
      If IsDate(htm) Then
        htm = NORRARA.Formatacao.Formata_Data(htm, NORRARA.Formatacao.FormatoDatas.Data, False)
      Else
        htm = String.Empty
      End If
    End If
    ' rs_pr is dropped here because it is reused for the first section's row query next.
    rs_pr = Nothing

    ' Trim means a value of only spaces also gets the fallback cached text.
    s = s & StringResources.GetCachedString(1276305493) & If(Trim(htm) = String.Empty, StringResources.GetCachedString(1276305846), htm)
    s = s & StringResources.GetCachedString(1276305815)

    ' The DayCalendar instance is used only in the first section's primary-lookup branch; it is
    ' released after that section whether or not the section ran.
    Dim MSTransacaoSub As New DayCalendar
    erro = String.Empty
    ' If this query returns no rows, the whole first section is skipped: no header, no rows and no
    ' footer. The method goes on to the second section.
    If AppSession.GetDatabase.TBExecutaSql(StringResources.GetCachedString(1276305904) & _
                           transactionId & _
                           StringResources.GetCachedString(1276309180), rs_pr, erro, True, String.Empty, False) > 0 Then

      s = s & StringResources.GetCachedString(1276309226)
      s = s & StringResources.GetCachedString(1276315476)

      ' The header cell strings are written in the same order as the data cells that each row
      ' writes below, so adding or removing a column means editing both lists together.
      s = s & StringResources.GetCachedString(1276309303) & ts_sub & StringResources.GetCachedString(1276309268)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276309315)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276308497)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276308687)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276308562)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276308609)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276308944)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276308876)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276314831)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276308756)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276308110)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276308170)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276307978)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276308037)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276308363)

      ' Every pass must reach the MoveNext call at the end of the loop; an early continue or exit
      ' added inside would stall the loop or cut the section off before its footer.
      While rs_pr.EOF = False

        ' Val turns the row's number column into a numeric value; an empty or non-numeric value
        ' prints as 0.
        s = s & StringResources.GetCachedString(1276308434) & Val(rs_pr.Value(StringResources.GetCachedString(1276989734))) & StringResources.GetCachedString(1276679197)

        s = s & StringResources.GetCachedString(1276308310) & ts_cct & StringResources.GetCachedString(1276307617) & rs_pr.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276641789) & _
                       rs_pr.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276681040)

        ' A fresh Hashtable is made per row so that values from the previous row cannot carry
        ' over. A key that was never set reads back as Nothing, which concatenates as empty text.
        Dim rs_htm As New Hashtable
        erro = String.Empty
        ' The primary lookup is keyed by Val of one id column of the current row, so a missing id
        ' becomes 0. If this returns a row, every key is filled from it.
        If AppSession.GetDatabase.TBExecutaSql(StringResources.GetCachedString(1276314740) & Val(rs_pr.Value(StringResources.GetCachedString(1276145274))), An_MSTransacaoSub, erro, True, String.Empty, False) > 0 Then
          rs_htm(StringResources.GetCachedString(1277004799)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277004799))
          rs_htm(StringResources.GetCachedString(1276307783)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1276307783))
          rs_htm(StringResources.GetCachedString(1276911482)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1276911482))
          rs_htm(StringResources.GetCachedString(1277010426)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277010426))
          ' The field is compared trimmed and upper-cased against a cached text; a match is shown
          ' as blank, and any other value is kept as it was read.
          rs_htm(StringResources.GetCachedString(1276307798)) = If(UCase(Trim(CStr(An_MSTransacaoSub.Value(StringResources.GetCachedString(1276307798))))) = StringResources.GetCachedString(1276311206), String.Empty, An_MSTransacaoSub.Value(StringResources.GetCachedString(1276307798)))
          rs_htm(StringResources.GetCachedString(1277019717)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277019717))
          rs_htm(StringResources.GetCachedString(1277010307)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277010307))
          rs_htm(StringResources.GetCachedString(1277004238)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277004238))
          rs_htm(StringResources.GetCachedString(1277010400)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277010400))
          rs_htm(StringResources.GetCachedString(1276847129)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1276847129))
          ' The value gets an extra cached suffix only when the flag column's Val is exactly 1;
          ' any other value, including empty, adds nothing.
          rs_htm(StringResources.GetCachedString(1277010321)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277010321)) & If(Val(An_MSTransacaoSub.Value(StringResources.GetCachedString(1277020077))) = 1, StringResources.GetCachedString(1276311225), String.Empty)
          rs_htm(StringResources.GetCachedString(1277019752)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277019752))
          rs_htm(StringResources.GetCachedString(1277010338)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277010338))
          ' The reference cell pairs a prefix with the id that found the row. The fallback branch
          ' uses a different prefix and the other id, so the printed reference shows which lookup
          ' supplied the data.
          rs_htm(StringResources.GetCachedString(1276311172)) = StringResources.GetCachedString(1276311191) & Val(rs_pr.Value(StringResources.GetCachedString(1276145274)))

          rs_htm(StringResources.GetCachedString(1277019665)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277019665))
          rs_htm(StringResources.GetCachedString(1277020142)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277020142))
          rs_htm(StringResources.GetCachedString(1277020159)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277020159))
          rs_htm(StringResources.GetCachedString(1277020108)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277020108))
          rs_htm(StringResources.GetCachedString(1277019938)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277019938))
          rs_htm(StringResources.GetCachedString(1277019952)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277019952))
          rs_htm(StringResources.GetCachedString(1277019965)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277019965))
          rs_htm(StringResources.GetCachedString(1277019924)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277019924))
          rs_htm(StringResources.GetCachedString(1277020014)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277020014))
          rs_htm(StringResources.GetCachedString(1276824784)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1276824784))
          ' If this field is blank after trimming, the value of the other field is shown in its
          ' place; the trim is used only for the test, and the value is stored as read.
          rs_htm(StringResources.GetCachedString(1277006211)) = If(Trim(CStr(An_MSTransacaoSub.Value(StringResources.GetCachedString(1277006211)))) = String.Empty, _
                                          An_MSTransacaoSub.Value(StringResources.GetCachedString(1276824784)), _
                                          An_MSTransacaoSub.Value(StringResources.GetCachedString(1277006211)))

          ' The day cell is filled only on this branch, from the DayCalendar instance, using the
          ' same primary id; both fallback branches leave it blank.
          rs_htm(StringResources.GetCachedString(1276311264)) = MSTransacaoSub.day(CInt(Val(rs_pr.Value(StringResources.GetCachedString(1276145274)))))
        Else
          ' The fallback lookup uses different query text and is keyed by the second id column of
          ' the current row.
          erro = String.Empty
          sql = StringResources.GetCachedString(1276314114) & Val(rs_pr.Value(StringResources.GetCachedString(1276145806)))
          If AppSession.GetDatabase.TBExecutaSql(sql, An_MSTransacaoSub, erro, True, String.Empty, False) > 0 Then
            rs_htm(StringResources.GetCachedString(1277004799)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277004799))
            rs_htm(StringResources.GetCachedString(1276307783)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1276307783))
            rs_htm(StringResources.GetCachedString(1276911482)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1276911482))
            rs_htm(StringResources.GetCachedString(1277010426)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277010426))
            rs_htm(StringResources.GetCachedString(1276307798)) = If(UCase(Trim(CStr(An_MSTransacaoSub.Value(StringResources.GetCachedString(1276307798))))) = StringResources.GetCachedString(1276311206), String.Empty, An_MSTransacaoSub.Value(StringResources.GetCachedString(1276307798)))
            ' A value whose Val equals 1753 is shown as blank, and any other value is kept as
            ' read; the primary branch applies no such check to this field.
            rs_htm(StringResources.GetCachedString(1277019717)) = If(Val(An_MSTransacaoSub.Value(StringResources.GetCachedString(1277019717))) = 1753, String.Empty, An_MSTransacaoSub.Value(StringResources.GetCachedString(1277019717)))

            ' These keys start blank and are filled only when the date test below succeeds, so the
            ' fallback row shows them only for far-future dates.
            rs_htm(StringResources.GetCachedString(1277010307)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277004238)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277010400)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276847129)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277010321)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277019752)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277010338)) = String.Empty

            rs_htm(StringResources.GetCachedString(1277019665)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277019665))

            ' The outer AndAlso ensures both CDate calls run only on a value that parses as a
            ' date. The inner And evaluates both comparisons. DateDiff by month counts
            ' calendar-month boundaries crossed, so a date in the same month one year ahead gives
            ' 12 and fails, while any day in the month after that gives 13 and passes.
            If IsDate(An_MSTransacaoSub.Value(StringResources.GetCachedString(1277010338))) AndAlso _
                (CDate(An_MSTransacaoSub.Value(StringResources.GetCachedString(1277010338))) > #1/1/1753# And _
                 DateDiff(DateInterval.Month, Today, (CDate(An_MSTransacaoSub.Value(StringResources.GetCachedString(1277010338))))) > 12) Then
              ' This copies the same four fields that the primary branch copies, including the
              ' flag-driven suffix on the second one.
              rs_htm(StringResources.GetCachedString(1276847129)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1276847129))
              rs_htm(StringResources.GetCachedString(1277010321)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277010321)) & If(Val(An_MSTransacaoSub.Value(StringResources.GetCachedString(1277020077))) = 1, StringResources.GetCachedString(1276311225), String.Empty)
              rs_htm(StringResources.GetCachedString(1277019752)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277019752))
              rs_htm(StringResources.GetCachedString(1277010338)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277010338))
            End If


            ' The fallback reference prefix paired with the second id, as opposed to the primary
            ' branch's prefix and first id.
            rs_htm(StringResources.GetCachedString(1276311172)) = StringResources.GetCachedString(1276310700) & Val(rs_pr.Value(StringResources.GetCachedString(1276145806)))

            ' Every remaining key is set explicitly, so that the cells and nested table below read
            ' empty text instead of depending on missing keys.
            rs_htm(StringResources.GetCachedString(1277020142)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277020159)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277020108)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277019938)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277019952)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277019965)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277019924)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277020014)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277006211)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276824784)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276311264)) = String.Empty
          Else
            ' When neither lookup finds a row, every key, including the reference, is blank, so
            ' the row still prints all its cells, just empty.
            rs_htm(StringResources.GetCachedString(1277004799)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276307783)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276911482)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277010426)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276307798)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277019717)) = String.Empty

            rs_htm(StringResources.GetCachedString(1277010307)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277004238)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277010400)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276847129)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277010321)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277019752)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277010338)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276311172)) = String.Empty

            rs_htm(StringResources.GetCachedString(1277019665)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277020142)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277020159)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277020108)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277019938)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277019952)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277019965)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277019924)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277020014)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277006211)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276824784)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276311264)) = String.Empty
          End If
        End If

        ' These checks run after every branch. A date at or before the cutoff literal is blanked.
        ' Blank text fails IsDate, so CDate is never reached for it.
        If IsDate(rs_htm(StringResources.GetCachedString(1277019752))) AndAlso CDate(rs_htm(StringResources.GetCachedString(1277019752))) <= #1/1/1753# Then rs_htm(StringResources.GetCachedString(1277019752)) = String.Empty
        If IsDate(rs_htm(StringResources.GetCachedString(1277010338))) AndAlso CDate(rs_htm(StringResources.GetCachedString(1277010338))) <= #1/1/1753# Then rs_htm(StringResources.GetCachedString(1277010338)) = String.Empty

        ' Starts the data row. Its cells follow the header order written before the loop.
        s = s & StringResources.GetCachedString(1276310716)
        ' Only this first cell uses the ts_cct prefix; the rest of the row uses ts_sub.
        s = s & StringResources.GetCachedString(1276683852) & ts_cct & StringResources.GetCachedString(1276310758) & rs_htm(StringResources.GetCachedString(1277004799)) & StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310635) & rs_htm(StringResources.GetCachedString(1276307798)) & StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310528) & rs_htm(StringResources.GetCachedString(1277010426)) & StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310610) & rs_htm(StringResources.GetCachedString(1277019717)) & StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310728) & rs_htm(StringResources.GetCachedString(1276307783)) & StringResources.GetCachedString(1276641789) & rs_htm(StringResources.GetCachedString(1276911482)) & StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276311011) & rs_htm(StringResources.GetCachedString(1277004238)) & StringResources.GetCachedString(1276679197)
        ' The value is date-formatted only when present and parseable. Anything else, including
        ' text that failed the cutoff check, becomes empty, not raw text.
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310970) & _
                If(rs_htm(StringResources.GetCachedString(1277010307)) IsNot Nothing AndAlso IsDate(rs_htm(StringResources.GetCachedString(1277010307))), _
                   Formatacao.Formata_Data(rs_htm(StringResources.GetCachedString(1277010307)), Formatacao.FormatoDatas.Data), String.Empty) & _
                StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310610) & rs_htm(StringResources.GetCachedString(1277019665)) & StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310610) & rs_htm(StringResources.GetCachedString(1277010400)) & StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310635) & rs_htm(StringResources.GetCachedString(1276847129)) & StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310635) & rs_htm(StringResources.GetCachedString(1277010321)) & StringResources.GetCachedString(1276679197)
        ' The same guarded formatting applies here. Values blanked by the cutoff check above
        ' arrive here as empty strings and stay empty.
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310970) & _
                If(rs_htm(StringResources.GetCachedString(1277019752)) IsNot Nothing AndAlso IsDate(rs_htm(StringResources.GetCachedString(1277019752))), _
                   Formatacao.Formata_Data(rs_htm(StringResources.GetCachedString(1277019752)), Formatacao.FormatoDatas.Data), String.Empty) & _
                StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310970) & _
                If(rs_htm(StringResources.GetCachedString(1277010338)) IsNot Nothing AndAlso IsDate(rs_htm(StringResources.GetCachedString(1277010338))), _
                   Formatacao.Formata_Data(rs_htm(StringResources.GetCachedString(1277010338)), Formatacao.FormatoDatas.Data), String.Empty) & _
                StringResources.GetCachedString(1276679197)
        ' Shows the reference text built in whichever lookup branch ran.
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310986) & rs_htm(StringResources.GetCachedString(1276311172)) & StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276680144)
        s = s & StringResources.GetCachedString(1276680178)
        ' A second row follows, holding the day value; it is blank unless the primary lookup
        ' succeeded.
        s = s & StringResources.GetCachedString(1276308310) & ts_cct & StringResources.GetCachedString(1276310787)
        s = s & StringResources.GetCachedString(1276308310) & ts_sub & StringResources.GetCachedString(1276310906) & rs_htm(StringResources.GetCachedString(1276311264)) & StringResources.GetCachedString(1276681040)

        ' This is a case-insensitive substring test of one row column against two cached texts. Or
        ' evaluates both tests, and only a row matching either gets the nested sub-table.
        If InStr(1, CStr(rs_pr.Value(StringResources.GetCachedString(1276650351))), StringResources.GetCachedString(1277077449), CompareMethod.Text) <> 0 Or _
           InStr(1, CStr(rs_pr.Value(StringResources.GetCachedString(1276650351))), StringResources.GetCachedString(1276977503), CompareMethod.Text) <> 0 Then

          ' htm is rebuilt from its first string here, so the earlier date or the previous row's
          ' sub-table is discarded.
          htm = StringResources.GetCachedString(1276310203)
          htm = htm & StringResources.GetCachedString(1276310142)

          htm = htm & StringResources.GetCachedString(1276683852) & ts_cct & StringResources.GetCachedString(1276310107)
          htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310427)
          htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310485)
          htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310286)
          htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310339)
          htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276309677)
          htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276309730)
          htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276309717)
          htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276309516)
          htm = htm & StringResources.GetCachedString(1276680144)
          htm = htm & StringResources.GetCachedString(1276310716)
          ' The value row of the sub-table reads keys that every lookup branch sets, blank where
          ' that branch had no data.
          htm = htm & StringResources.GetCachedString(1276683852) & ts_cct & StringResources.GetCachedString(1276309629) & rs_htm(StringResources.GetCachedString(1277020142)) & StringResources.GetCachedString(1276679197)
          htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276309629) & rs_htm(StringResources.GetCachedString(1277020159)) & StringResources.GetCachedString(1276679197)
          htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276309629) & rs_htm(StringResources.GetCachedString(1277020108)) & StringResources.GetCachedString(1276679197)
          htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276309629) & rs_htm(StringResources.GetCachedString(1277019938)) & StringResources.GetCachedString(1276679197)
          htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276309629) & rs_htm(StringResources.GetCachedString(1277019952)) & StringResources.GetCachedString(1276679197)
          htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276309629) & rs_htm(StringResources.GetCachedString(1277019965)) & StringResources.GetCachedString(1276679197)
          htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276309629) & rs_htm(StringResources.GetCachedString(1277019924)) & StringResources.GetCachedString(1276679197)
          htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276309629) & rs_htm(StringResources.GetCachedString(1277020014)) & StringResources.GetCachedString(1276679197)
          ' This shows the field after the fallback applied in the primary branch; in the fallback
          ' and no-row branches it is always blank.
          htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276309629) & rs_htm(StringResources.GetCachedString(1277006211)) & StringResources.GetCachedString(1276679197)
          htm = htm & StringResources.GetCachedString(1276680144)
          htm = htm & StringResources.GetCachedString(1276681624)

          ' The nested table is appended inside a wrapper and then closed with the same cached
          ' text as the day row.
          s = s & StringResources.GetCachedString(1276309930) & ts_sub & StringResources.GetCachedString(1276309941)
          s = s & htm & StringResources.GetCachedString(1276681040)
        End If
        ' Both are dropped at the end of each row, so the next row starts with a new Hashtable and
        ' a cleared lookup reference.
        rs_htm = Nothing
        An_MSTransacaoSub = Nothing

        ' Advances the row query; without this the loop would never reach EOF.
        rs_pr.MoveNext()
      End While

      ' Closes the section, then adds a footer listing the field names from
      ' InstallmentData.GetFullFieldNames joined with a cached separator.
      s = s & StringResources.GetCachedString(1276681624)
      htm = StringResources.GetCachedString(1276309914) & Conversoes.ColecaoParaString(InstallmentData.GetFullFieldNames(), StringResources.GetCachedString(1276647805)) & StringResources.GetCachedString(1276679588)
      s = s & htm & StringResources.GetCachedString(1276679749)

    End If
    ' Released after the first section, whether or not that section ran.
    MSTransacaoSub = Nothing

    erro = String.Empty
    ' Uses the same closing query text as the first section's row query, with a different opening
    ' text; if no rows come back, the whole second section is skipped.
    If AppSession.GetDatabase.TBExecutaSql(StringResources.GetCachedString(1276309796) & _
                           transactionId & _
                           StringResources.GetCachedString(1276309180), rs_pr, erro, True, String.Empty, False) > 0 Then


      s = s & StringResources.GetCachedString(1276313244)
      s = s & StringResources.GetCachedString(1276313527)
      s = s & StringResources.GetCachedString(1276309303) & ts_sub & StringResources.GetCachedString(1276313397)

      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276313853)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276313647)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276313702)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276313680)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276313993)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276314050)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276313896)
      s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276313954)

      ' This loop has the same shape as the first section's: it reaches MoveNext on every pass and
      ' uses a fresh Hashtable per row.
      While rs_pr.EOF = False
        s = s & StringResources.GetCachedString(1276313076) & Val(rs_pr.Value(StringResources.GetCachedString(1276989734))) & StringResources.GetCachedString(1276679197)

        s = s & StringResources.GetCachedString(1276308310) & ts_cct & StringResources.GetCachedString(1276312959) & rs_pr.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276641789) & rs_pr.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276681040)

        Dim rs_htm As New Hashtable
        erro = String.Empty
        ' Unlike the first section, both the primary and the fallback lookup use the same query
        ' text and differ only in which id column of the row is appended.
        If AppSession.GetDatabase.TBExecutaSql(StringResources.GetCachedString(1276312926) & Val(rs_pr.Value(StringResources.GetCachedString(1276145274))), An_MSTransacaoSub, erro, True, String.Empty, False) > 0 Then

          rs_htm(StringResources.GetCachedString(1276911482)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1276911482))
          rs_htm(StringResources.GetCachedString(1277022219)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022219))
          rs_htm(StringResources.GetCachedString(1276912330)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1276912330))
          rs_htm(StringResources.GetCachedString(1277019717)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277019717))
          rs_htm(StringResources.GetCachedString(1277022266)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022266))
          ' The key this value is stored under is not the column it comes from, so the cells below
          ' must read it by the key, not by the column name.
          rs_htm(StringResources.GetCachedString(1276312219)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022236))
          rs_htm(StringResources.GetCachedString(1276311172)) = StringResources.GetCachedString(1276311191) & Val(rs_pr.Value(StringResources.GetCachedString(1276145274)))
          rs_htm(StringResources.GetCachedString(1277022326)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022326))
          rs_htm(StringResources.GetCachedString(1277022333)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022333))
          rs_htm(StringResources.GetCachedString(1277022281)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022281))
          ' This value is built from a column, a separator, one of two cached texts chosen by
          ' whether the flag column's Val is exactly 1, and a closing text. An empty or
          ' non-numeric flag gives 0 and selects the second text.
          rs_htm(StringResources.GetCachedString(1277024100)) = (An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022627)) & _
                                        StringResources.GetCachedString(1276838507) & _
                                        If(Val(An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022708))) = 1, StringResources.GetCachedString(1276312256), StringResources.GetCachedString(1276312306))) & _
                                        StringResources.GetCachedString(1276312278)

          ' These four values are also stored under keys different from their source columns.
          rs_htm(StringResources.GetCachedString(1276970621)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022647))
          rs_htm(StringResources.GetCachedString(1276312116)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022598))
          rs_htm(StringResources.GetCachedString(1276970665)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022609))
          rs_htm(StringResources.GetCachedString(1276312125)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022688))

          rs_htm(StringResources.GetCachedString(1277022418)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022418))
          rs_htm(StringResources.GetCachedString(1277022246)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022246))
          rs_htm(StringResources.GetCachedString(1277006211)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277006211))

        Else
          erro = String.Empty
          sql = StringResources.GetCachedString(1276312926) & Val(rs_pr.Value(StringResources.GetCachedString(1276145806)))
          If AppSession.GetDatabase.TBExecutaSql(sql, An_MSTransacaoSub, erro, True, String.Empty, False) > 0 Then

            rs_htm(StringResources.GetCachedString(1276911482)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1276911482))
            rs_htm(StringResources.GetCachedString(1277022219)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022219))
            rs_htm(StringResources.GetCachedString(1276912330)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1276912330))
            rs_htm(StringResources.GetCachedString(1277019717)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277019717))
            rs_htm(StringResources.GetCachedString(1277022266)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022266))
            rs_htm(StringResources.GetCachedString(1276312219)) = An_MSTransacaoSub.Value(StringResources.GetCachedString(1277022236))
            ' The fallback reference uses the same prefix and second id column as in the first
            ' section.
            rs_htm(StringResources.GetCachedString(1276311172)) = StringResources.GetCachedString(1276310700) & Val(rs_pr.Value(StringResources.GetCachedString(1276145806)))
            rs_htm(StringResources.GetCachedString(1277022326)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277022333)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277022281)) = String.Empty
            ' This key gets a fixed cached text rather than blank, here and when neither lookup
            ' finds a row, so its cell never comes out empty.
            rs_htm(StringResources.GetCachedString(1277024100)) = StringResources.GetCachedString(1276312073)
            rs_htm(StringResources.GetCachedString(1276970621)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276312116)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276970665)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276312125)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277022418)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277022246)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277006211)) = String.Empty
          Else
            ' When neither lookup finds a row, every key except that one is blank, so the row and
            ' its sub-table still print all their cells.
            rs_htm(StringResources.GetCachedString(1276911482)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277022219)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276912330)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277019717)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277022266)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276312219)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276311172)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277022326)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277022333)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277022281)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277024100)) = StringResources.GetCachedString(1276312073)
            rs_htm(StringResources.GetCachedString(1276970621)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276312116)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276970665)) = String.Empty
            rs_htm(StringResources.GetCachedString(1276312125)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277022418)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277022246)) = String.Empty
            rs_htm(StringResources.GetCachedString(1277006211)) = String.Empty
          End If
        End If

        ' This section applies no date cutoff or date formatting; each value is written as stored
        ' in the Hashtable.
        s = s & StringResources.GetCachedString(1276310716)
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276312455) & rs_htm(StringResources.GetCachedString(1276912330)) & StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276312455) & rs_htm(StringResources.GetCachedString(1277022219)) & StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310610) & rs_htm(StringResources.GetCachedString(1277019717)) & StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276683852) & ts_cct & StringResources.GetCachedString(1276312156) & rs_htm(StringResources.GetCachedString(1276911482)) & StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276312455) & rs_htm(StringResources.GetCachedString(1277022266)) & StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276310610) & rs_htm(StringResources.GetCachedString(1276312219)) & StringResources.GetCachedString(1276679197)
        ' This cell is a fixed string with no per-row value.
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276312559)
        s = s & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276312537) & rs_htm(StringResources.GetCachedString(1276311172)) & StringResources.GetCachedString(1276679197)
        s = s & StringResources.GetCachedString(1276680144)

        ' Unlike the first section, the nested sub-table is built for every row, with no test on
        ' row content.
        htm = StringResources.GetCachedString(1276310203)
        htm = htm & StringResources.GetCachedString(1276310142)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_cct & StringResources.GetCachedString(1276312321)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276312438)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276311716)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276311702)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276311745)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276311600)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276311651)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276311634)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276311996)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276312053)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276311858)
        htm = htm & StringResources.GetCachedString(1276680144)
        htm = htm & StringResources.GetCachedString(1276310716)
        ' These cells read the keys set in whichever branch ran above, in a fixed order that must
        ' match the sub-table's header cells.
        htm = htm & StringResources.GetCachedString(1276683852) & ts_cct & StringResources.GetCachedString(1276309629) & rs_htm(StringResources.GetCachedString(1277022326)) & StringResources.GetCachedString(1276679197)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276309629) & rs_htm(StringResources.GetCachedString(1277022333)) & StringResources.GetCachedString(1276679197)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276311906) & rs_htm(StringResources.GetCachedString(1277022281)) & StringResources.GetCachedString(1276679197)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276311882) & rs_htm(StringResources.GetCachedString(1277024100)) & StringResources.GetCachedString(1276679197)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276315314) & rs_htm(StringResources.GetCachedString(1276970621)) & StringResources.GetCachedString(1276679197)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276315314) & rs_htm(StringResources.GetCachedString(1276312116)) & StringResources.GetCachedString(1276679197)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276315314) & rs_htm(StringResources.GetCachedString(1276970665)) & StringResources.GetCachedString(1276679197)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276311906) & rs_htm(StringResources.GetCachedString(1276312125)) & StringResources.GetCachedString(1276679197)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276309629) & rs_htm(StringResources.GetCachedString(1277022418)) & StringResources.GetCachedString(1276679197)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276309629) & rs_htm(StringResources.GetCachedString(1277022246)) & StringResources.GetCachedString(1276679197)
        htm = htm & StringResources.GetCachedString(1276683852) & ts_sub & StringResources.GetCachedString(1276315290) & rs_htm(StringResources.GetCachedString(1277006211)) & StringResources.GetCachedString(1276679197)
        htm = htm & StringResources.GetCachedString(1276680144)
        htm = htm & StringResources.GetCachedString(1276681624)
        ' The Hashtable can be dropped before htm is appended, because every value has already
        ' been copied into htm as text.
        rs_htm = Nothing
        An_MSTransacaoSub = Nothing
        ' The wrapper here uses a different cached text from the first section's wrapper, but the
        ' same closing text.
        s = s & StringResources.GetCachedString(1276309930) & ts_sub & StringResources.GetCachedString(1276315330)
        s = s & htm & StringResources.GetCachedString(1276681040)
        rs_pr.MoveNext()
      End While

      s = s & StringResources.GetCachedString(1276681624)
      ' The footer is built the same way as the first section's, but from
      ' InstallmentData.GetExtendedFieldNames.
      htm = StringResources.GetCachedString(1276309914) & Conversoes.ColecaoParaString(InstallmentData.GetExtendedFieldNames(), StringResources.GetCachedString(1276647805)) & StringResources.GetCachedString(1276679588)
      s = s & htm & StringResources.GetCachedString(1276679749)
    End If


    ' When requested, four fixed cached strings are appended after both sections; nothing in them
    ' depends on the transaction.
    If includeClosingSection Then
      s = s & StringResources.GetCachedString(1276313941)
      s = s & StringResources.GetCachedString(1276317330)
      s = s & StringResources.GetCachedString(1276317627)
      s = s & StringResources.GetCachedString(1276316672)
    End If

    ' Both recordsets are dropped before pagination; rs_pr may still hold the last section's
    ' query.
    rs_ev = Nothing
    rs_pr = Nothing
    ' The finished body s is passed to the paging call with fixed arguments and two cached texts,
    ' and its return value becomes the method's result.
    BuildReportHtml = XHtml.GeraHtmlPaginadoDoc(String.Empty, s, 8, 0, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)
  End Function
End Class
