' Both methods turn one record id into a paginated HTML document. Each runs a main query, whose
' count must be positive, then three related queries keyed by the same id, and joins cached markup
' fragments, header fields and table rows into one string. Every table section calls
' ReportHelper.BuildRowsText once for its header row and once per record, passing parallel arrays
' of captions, per-column masks and header cell settings that the code always sizes to the same
' length. BuildDetailedReportHtml adds per-row notes, comments, lookups, extra fields and a totals
' block, while BuildSummaryReportHtml draws a shorter header and two three-column tables. Both
' pass the body to NORRARA.XHtml.GeraHtmlPaginadoDoc and return an empty string both when the main
' record is absent and when a runtime error occurs.
Partial Public NotInheritable Class ReportBuilder
    ''' <summary>
    ''' Builds the detailed document. The header reads fields of the main record rs, then up to
    ''' three tables follow from rsPet, rsVac and, when showTotalsSection is set, rsVerm; each table
    ''' is written only when its recordset exists and has rows. showNotes, showComments,
    ''' showLookupNote, showExtraField1 and showExtraField2 add single-text rows under each data
    ''' row, and compactHeader picks the form of the address block.
    ''' </summary>
    Public Function BuildDetailedReportHtml(ByVal recordId As Int32, ByVal option2 As Boolean, ByVal showLookupNote As Boolean, ByVal showNotes As Boolean, ByVal option5 As Boolean, ByVal showComments As Boolean, ByVal option7 As Boolean, ByVal option8 As Boolean, ByVal compactHeader As Boolean, ByVal showExtraField1 As Boolean, ByVal showExtraField2 As Boolean, ByVal option12 As Boolean, ByVal showTotalsSection As Boolean, ByVal showSecondaryName As Boolean, ByVal showPaymentMode As Boolean) As String
        ' Any runtime error from here on, including one raised inside a called service or a field
        ' read, jumps to Err_Renamed. That handler reports it and returns an empty string instead
        ' of partial HTML.
        On Error GoTo Err_Renamed
        Dim rsPet As NORRARA.Dados.Recordset = Nothing
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim rsVac As NORRARA.Dados.Recordset = Nothing
        Dim rsVerm As NORRARA.Dados.Recordset = Nothing
        Dim sHtml As String = String.Empty

        Dim dW As String = String.Empty
        ' Fixed value passed to every BuildRowsText call in this method; it is never changed.
        Dim sPrt As Int32 = 12
        ' mCamposPet, mPet and mCel are shared by all sections, and each section re-dimensions and
        ' refills them before drawing its table, so no layout carries over from one table to the
        ' next.
        Dim mPet(), mCamposPet(), mCel() As String

        ' The main query gates the whole report: a count of zero or less returns an empty string
        ' before anything is built. rs, filled here, is read by later sections too, including the
        ' per-row lookups and the totals rows.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276320971) + CStr(recordId), rs, String.Empty, True, String.Empty, False) <= 0 Then Return String.Empty
        ' The three related queries put recordId between a fixed prefix and suffix. Their counts
        ' are ignored, and each section instead checks its recordset for Nothing and for a
        ' positive RecordCount.
        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276316394) + CStr(recordId) + StringResources.GetCachedString(1276319052), rsPet, String.Empty, True, String.Empty, False)

        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276315762) + CStr(recordId) + StringResources.GetCachedString(1276316157), rsVac, String.Empty, True, String.Empty, False)

        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276316617) + CStr(recordId) + StringResources.GetCachedString(1276315789), rsVerm, String.Empty, True, String.Empty, False)

        ' compactHeader and its negation go to adjacent arguments, so exactly one of those two
        ' options is on.
        sHtml += ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276316025), False, True, True, True, compactHeader, Not compactHeader, False, String.Empty)

        sHtml += StringResources.GetCachedString(1276321086)
        ' recordId is formatted with a cached mask before it goes into the heading.
        sHtml += StringResources.GetCachedString(1276321104) + NORRARA.Formatacao.FormatEx(CStr(recordId), StringResources.GetCachedString(1276848256), False, True, False, False) + StringResources.GetCachedString(1276320389)
        sHtml &= StringResources.GetCachedString(1276320414) & rs.Value(StringResources.GetCachedString(1276848371)) & StringResources.GetCachedString(1276681040)
        ' Both dates use the same FormatoDatas selector, 3.
        sHtml &= StringResources.GetCachedString(1276320459) & NORRARA.Formatacao.FormatEx(rs.Value(StringResources.GetCachedString(1276822729)), CType(3, NORRARA.Formatacao.FormatoDatas))
        sHtml &= StringResources.GetCachedString(1276320261) & NORRARA.Formatacao.FormatEx(rs.Value(StringResources.GetCachedString(1276848150)), CType(3, NORRARA.Formatacao.FormatoDatas))
        sHtml += StringResources.GetCachedString(1276681040)
        ' The numeric field passes through Val and CStr, so "0042" shows as "42" and text with no
        ' leading digits shows as "0". The secondary name, wrapped in a cached prefix and suffix,
        ' is added only when showSecondaryName is set and the field is not empty.
        sHtml &= StringResources.GetCachedString(1276320327) & CStr(Val(rs.Value(StringResources.GetCachedString(1276685264)))) & StringResources.GetCachedString(1276681075) &
                          rs.Value(StringResources.GetCachedString(1276869894)) &
                          If(showSecondaryName AndAlso rs.ValueStr(StringResources.GetCachedString(1276320652)) <> String.Empty, StringResources.GetCachedString(1276641359) + rs.ValueStr(StringResources.GetCachedString(1276320652)) + StringResources.GetCachedString(1276644587), String.Empty) & StringResources.GetCachedString(1276681040)
        ' The payment label appears only when both the caller's flag and the session feature flag
        ' are on. PaymentMode.None adds nothing, Cash adds one cached label, and every other mode
        ' falls to Case Else and shares the second label.
        If showPaymentMode AndAlso AppSession.Session.FeatureFlags.PaymentModesEnabled() Then
            Select Case InstallmentData.GetPaymentModeFor(rs.ValueInteger(StringResources.GetCachedString(1276893498)))
                Case InstallmentData.PaymentMode.None
                Case InstallmentData.PaymentMode.Cash
                    sHtml += StringResources.GetCachedString(1276320668) + StringResources.GetCachedString(1276306340) + StringResources.GetCachedString(1276317739)
                Case Else
                    sHtml += StringResources.GetCachedString(1276320668) + StringResources.GetCachedString(1276306007) + StringResources.GetCachedString(1276317739)
            End Select
        End If
        ' The city comes from the principal address of the client entity whose id is the same
        ' numeric field, converted with CInt(Val(...)), so a field with no digits gives id 0. An
        ' exception while loading sends control to Err_Renamed, and the whole report is then
        ' empty.
        sHtml += StringResources.GetCachedString(1276320558) + AppSession.Session.FieldValues.GetEnderecoService().LoadEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(rs.Value(StringResources.GetCachedString(1276685264)))), EnderecoService.TipoRegistro.Principal).Cidade + StringResources.GetCachedString(1276679197)
        ' The code label is built from another numeric field, converted the same way, with False
        ' as the second argument.
        sHtml += StringResources.GetCachedString(1276320612) + AccountingRules.BuildCodeLabel(CInt(Val(rs.Value(StringResources.GetCachedString(1276848566)))), False) + StringResources.GetCachedString(1276681040)

        sHtml += StringResources.GetCachedString(1276853170)
        ' Table for rsPet. mCamposPet, mCel and mPet each get four entries (upper bound 3),
        ' matching the four values read from each row below.
        If rsPet IsNot Nothing AndAlso rsPet.RecordCount > 0 Then
            ReDim mCamposPet(3)
            mCamposPet(0) = StringResources.GetCachedString(1276778758)
            mCamposPet(1) = StringResources.GetCachedString(1276819533)
            mCamposPet(2) = StringResources.GetCachedString(1276848519)
            mCamposPet(3) = StringResources.GetCachedString(1276847112)

            ReDim mCel(3)
            mCel(0) = StringResources.GetCachedString(1276849760)
            mCel(1) = StringResources.GetCachedString(1276319904)
            mCel(2) = StringResources.GetCachedString(1276849789)
            mCel(3) = StringResources.GetCachedString(1276849789)

            ReDim mPet(3)
            ' The first two masks are runs of 13 and 40 "@" characters followed by the same cached
            ' suffix. The fourth mask appends ReportHelper.BuildPaddedUnitText(True, True) to a
            ' cached prefix.
            mPet(0) = New String("@"c, 13) + StringResources.GetCachedString(1276641638)
            mPet(1) = New String("@"c, 40) + StringResources.GetCachedString(1276641638)
            mPet(2) = StringResources.GetCachedString(1276844944)
            mPet(3) = StringResources.GetCachedString(1276843871) + ReportHelper.BuildPaddedUnitText(True, True)

            sHtml += StringResources.GetCachedString(1276317981)
            ' The column count comes from the mask array: UBound(mPet) is 3, so "4" is written
            ' into the markup, and resizing mPet changes it with no other edit.
            sHtml += StringResources.GetCachedString(1276853226) + CStr(UBound(mPet) + 1) + StringResources.GetCachedString(1276853030)
            sHtml += StringResources.GetCachedString(1276853049)
            ' Header row: the data argument is Nothing, the fourth argument is True and mCel
            ' supplies the header cell settings. The data rows below pass Nothing for mCel
            ' instead.
            sHtml += ReportHelper.BuildRowsText(mCamposPet, mPet, Nothing, True, True, True, sPrt, mCel, False, True)
            Do While Not rsPet.EOF
                ' Values are read in column order, and the fourth uses the same field name as the
                ' fourth caption.
                Dim mDadosPet() As String = New String() {rsPet.Value(StringResources.GetCachedString(1276684478)), rsPet.Value(StringResources.GetCachedString(1276650351)), rsPet.Value(StringResources.GetCachedString(1276843879)), rsPet.Value(StringResources.GetCachedString(1276847112))}
                sHtml += ReportHelper.BuildRowsText(mCamposPet, mPet, mDadosPet, False, True, True, sPrt, Nothing, False, True)
                ' Notes row: only the second column carries text (a cached prefix plus the note),
                ' and the other three are empty. Trim is applied before the test, so
                ' whitespace-only notes add no row.
                If showNotes AndAlso Trim(rsPet.Value(StringResources.GetCachedString(1276648922))) <> String.Empty Then
                    sHtml += ReportHelper.BuildRowsText(mCamposPet, mPet, New String() {String.Empty, StringResources.GetCachedString(1276848468) & rsPet.Value(StringResources.GetCachedString(1276648922)), String.Empty, String.Empty}, False, True, True, sPrt, Nothing, False, True)
                End If
                If showComments AndAlso Trim(rsPet.Value(StringResources.GetCachedString(1276644303))) <> String.Empty Then
                    ' Every occurrence of one cached token in the comment text is replaced by
                    ' another before the text goes into the second column.
                    sHtml += ReportHelper.BuildRowsText(mCamposPet, mPet, New String() {String.Empty, Replace(rsPet.Value(StringResources.GetCachedString(1276644303)), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)), String.Empty, String.Empty}, False, True, True, sPrt, Nothing, False, False)
                End If
                If showLookupNote Then
                    ' This makes one extra database read per row. TBLerCampoTabela gets a filter
                    ' built from this row's first field and the main record's numeric field
                    ' through Val, so n rows cost n reads when showLookupNote is set. The result
                    ' is trimmed, and an empty result adds no row.
                    dW = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & rsPet.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & Val(rs.Value(StringResources.GetCachedString(1276685264))), False))
                    If dW <> String.Empty Then
                        sHtml += ReportHelper.BuildRowsText(mCamposPet, mPet, New String() {String.Empty, StringResources.GetCachedString(1276851847) + dW, String.Empty, String.Empty}, False, True, True, sPrt, Nothing, False, True)
                    End If
                End If
                ' dW still holds the lookup text at this point; without this reset, that text
                ' would be repeated in the extra-fields row.
                dW = String.Empty
                ' Both extra fields are joined into one string, each behind its own cached prefix,
                ' so when both are present they share a single row. When neither is present, no
                ' row is added.
                If showExtraField1 AndAlso Trim(rsPet.Value(StringResources.GetCachedString(1276842962))) <> String.Empty Then
                    dW = dW & StringResources.GetCachedString(1276319313) & rsPet.Value(StringResources.GetCachedString(1276842962))
                End If
                If showExtraField2 AndAlso Trim(rsPet.Value(StringResources.GetCachedString(1276842785))) <> String.Empty Then
                    dW = dW & StringResources.GetCachedString(1276319660) & rsPet.Value(StringResources.GetCachedString(1276842785))
                End If
                If dW <> String.Empty Then
                    sHtml += ReportHelper.BuildRowsText(mCamposPet, mPet, New String() {String.Empty, dW, String.Empty, String.Empty}, False, True, True, sPrt, Nothing, False, True)
                End If

                ' MoveNext stays last in the loop body because every read above refers to the
                ' current row.
                rsPet.MoveNext()
            Loop
            ' This is the same closing fragment that was written just before the tables began.
            sHtml += StringResources.GetCachedString(1276853170)
        End If
        ' Table for rsVac, with the same captions, masks and header settings as the rsPet table,
        ' rebuilt afresh. Its rows get notes, comments and lookup lines under the same flags, but
        ' no extra-fields line.
        If rsVac IsNot Nothing AndAlso rsVac.RecordCount > 0 Then
            ReDim mCamposPet(3)
            mCamposPet(0) = StringResources.GetCachedString(1276778758)
            mCamposPet(1) = StringResources.GetCachedString(1276819533)
            mCamposPet(2) = StringResources.GetCachedString(1276848519)
            mCamposPet(3) = StringResources.GetCachedString(1276847112)

            ReDim mCel(3)
            mCel(0) = StringResources.GetCachedString(1276849760)
            mCel(1) = StringResources.GetCachedString(1276319904)
            mCel(2) = StringResources.GetCachedString(1276849789)
            mCel(3) = StringResources.GetCachedString(1276849789)

            ReDim mPet(3)
            mPet(0) = New String("@"c, 13) + StringResources.GetCachedString(1276641638)
            mPet(1) = New String("@"c, 40) + StringResources.GetCachedString(1276641638)
            mPet(2) = StringResources.GetCachedString(1276844944)
            mPet(3) = StringResources.GetCachedString(1276843871) + ReportHelper.BuildPaddedUnitText(True, True)

            sHtml += StringResources.GetCachedString(1276317981)
            ' Compared with the rsPet table, the fragment after the column count and the section
            ' title fragment differ.
            sHtml += StringResources.GetCachedString(1276853226) + CStr(UBound(mPet) + 1) + StringResources.GetCachedString(1276679189)
            sHtml += StringResources.GetCachedString(1276855429)
            sHtml += ReportHelper.BuildRowsText(mCamposPet, mPet, Nothing, True, True, True, sPrt, mCel, False, True)
            Do While Not rsVac.EOF
                sHtml += ReportHelper.BuildRowsText(mCamposPet, mPet, New String() {rsVac.Value(StringResources.GetCachedString(1276684478)), rsVac.Value(StringResources.GetCachedString(1276650351)), rsVac.Value(StringResources.GetCachedString(1276843879)), rsVac.Value(StringResources.GetCachedString(1276847112))}, False, True, True, sPrt, Nothing, False, True)
                If showNotes AndAlso Trim(rsVac.Value(StringResources.GetCachedString(1276648922))) <> String.Empty Then
                    sHtml += ReportHelper.BuildRowsText(mCamposPet, mPet, New String() {String.Empty, StringResources.GetCachedString(1276848468) & rsVac.Value(StringResources.GetCachedString(1276648922)), String.Empty, String.Empty}, False, True, True, sPrt, Nothing, False, True)
                End If
                If showComments AndAlso Trim(rsVac.Value(StringResources.GetCachedString(1276644303))) <> String.Empty Then
                    sHtml += ReportHelper.BuildRowsText(mCamposPet, mPet, New String() {String.Empty, Replace(rsVac.Value(StringResources.GetCachedString(1276644303)), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)), String.Empty, String.Empty}, False, True, True, sPrt, Nothing, False, True)
                End If
                If showLookupNote Then
                    ' Same per-row lookup as in the rsPet loop, keyed by this row's first field
                    ' and the main record's numeric field.
                    dW = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & rsVac.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & Val(rs.Value(StringResources.GetCachedString(1276685264))), False))
                    If dW <> String.Empty Then
                        sHtml += ReportHelper.BuildRowsText(mCamposPet, mPet, New String() {String.Empty, StringResources.GetCachedString(1276851847) + dW, String.Empty, String.Empty}, False, True, True, sPrt, Nothing, False, True)
                    End If
                End If
                rsVac.MoveNext()
            Loop
            sHtml += StringResources.GetCachedString(1276853170)
        End If
        ' The totals table needs showTotalsSection set and rows in rsVerm. Its first caption,
        ' first row field and header cell settings differ from the other two tables.
        If showTotalsSection AndAlso rsVerm IsNot Nothing AndAlso rsVerm.RecordCount > 0 Then
            ReDim mCamposPet(3)
            mCamposPet(0) = StringResources.GetCachedString(1276145889)
            mCamposPet(1) = StringResources.GetCachedString(1276819533)
            mCamposPet(2) = StringResources.GetCachedString(1276848519)
            mCamposPet(3) = StringResources.GetCachedString(1276847112)

            ReDim mCel(3)
            mCel(0) = StringResources.GetCachedString(1276849789)
            mCel(1) = StringResources.GetCachedString(1276861483)
            mCel(2) = StringResources.GetCachedString(1276849780)
            mCel(3) = StringResources.GetCachedString(1276849789)

            ReDim mPet(3)
            mPet(0) = New String("@"c, 13) + StringResources.GetCachedString(1276641638)
            mPet(1) = New String("@"c, 40) + StringResources.GetCachedString(1276641638)
            mPet(2) = StringResources.GetCachedString(1276844944)
            ' Here the fourth mask is a cached string on its own, without the padded unit text.
            mPet(3) = StringResources.GetCachedString(1276149530)

            sHtml += StringResources.GetCachedString(1276317981)
            sHtml += StringResources.GetCachedString(1276853226) + CStr(UBound(mPet) + 1) + StringResources.GetCachedString(1276679189)
            sHtml += StringResources.GetCachedString(1276321469)
            sHtml += ReportHelper.BuildRowsText(mCamposPet, mPet, Nothing, True, True, True, sPrt, mCel, False, True)
            Do While Not rsVerm.EOF
                ' The fourth value passes through Val and CStr, so "007" shows as "7" and
                ' non-numeric text shows as "0".
                sHtml += ReportHelper.BuildRowsText(mCamposPet, mPet, New String() {rsVerm.Value(StringResources.GetCachedString(1276145889)), rsVerm.Value(StringResources.GetCachedString(1276650351)), rsVerm.Value(StringResources.GetCachedString(1276843879)), CStr(Val(rsVerm.Value(StringResources.GetCachedString(1276847112))))}, False, True, True, sPrt, Nothing, False, True)
                rsVerm.MoveNext()
            Loop

            ' mPet is rebuilt with a different fourth mask for the closing rows, while mCamposPet
            ' stays as is. These rows keep the table's columns but format the last one
            ' differently.
            ReDim mPet(3)
            mPet(0) = New String("@"c, 13) + StringResources.GetCachedString(1276641638)
            mPet(1) = New String("@"c, 40) + StringResources.GetCachedString(1276641638)
            mPet(2) = StringResources.GetCachedString(1276844944)
            mPet(3) = StringResources.GetCachedString(1276319640)

            ' These three rows read from the main record rs, not from rsVerm, so they appear once
            ' after the loop however many rows rsVerm had. Each value goes through
            ' FormatoDecimal15Digitos and then FormatEx with selector 3; the first column is empty
            ' and the next two are cached labels.
            sHtml += ReportHelper.BuildRowsText(mCamposPet, mPet, New String() {String.Empty, StringResources.GetCachedString(1276319688), StringResources.GetCachedString(1276964131), NORRARA.Formatacao.FormatEx(NORRARA.Numeros.FormatoDecimal15Digitos(rs.Value(StringResources.GetCachedString(1277124291))), 3)}, False, True, True, sPrt, Nothing, False, True)
            sHtml += ReportHelper.BuildRowsText(mCamposPet, mPet, New String() {String.Empty, StringResources.GetCachedString(1276319539), StringResources.GetCachedString(1276964131), NORRARA.Formatacao.FormatEx(NORRARA.Numeros.FormatoDecimal15Digitos(rs.Value(StringResources.GetCachedString(1277124307))), 3)}, False, True, True, sPrt, Nothing, False, True)
            sHtml += ReportHelper.BuildRowsText(mCamposPet, mPet, New String() {String.Empty, StringResources.GetCachedString(1276319501), StringResources.GetCachedString(1276963539), NORRARA.Formatacao.FormatEx(NORRARA.Numeros.FormatoDecimal15Digitos(rs.Value(StringResources.GetCachedString(1276146449))), 3)}, False, True, True, sPrt, Nothing, False, True)
            sHtml += StringResources.GetCachedString(1276853170)
        End If

        ' After the tables, a closing section shows the main record's comment field.
        sHtml += StringResources.GetCachedString(1276317981)
        sHtml += StringResources.GetCachedString(1276855864)

        sHtml += StringResources.GetCachedString(1276320903)
        sHtml += StringResources.GetCachedString(1276856232)

        dW = Trim(rs.Value(StringResources.GetCachedString(1276644303)))
        ' The comment is trimmed, every occurrence of one cached token is replaced by another, and
        ' that replacement string is appended once more. An empty field therefore yields just the
        ' appended string.
        sHtml += Replace(dW, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)) + StringResources.GetCachedString(1276679749)
        sHtml += StringResources.GetCachedString(1276679197)
        sHtml += StringResources.GetCachedString(1276678343)

        ' References are dropped before wrapping. GeraHtmlPaginadoDoc receives the assembled body
        ' with fixed cached strings and the numeric settings 12 and 0, and its result is what the
        ' method returns.
        rs = Nothing
        rsPet = Nothing
        rsVac = Nothing
        Return NORRARA.XHtml.GeraHtmlPaginadoDoc(StringResources.GetCachedString(1276935757), sHtml, 12, 0, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)

' Reached only through On Error, since the normal path returns above. The exception from Err goes
' to ExibeErros, and the method returns an empty string, the same value it returns for a missing
' record.
Err_Renamed:
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
        rs = Nothing
        rsPet = Nothing
        rsVac = Nothing
        Return String.Empty
    End Function
    ''' <summary>
    ''' Builds the shorter document from the same four queries, keyed the same way. Its header shows
    ''' the record number, the numeric field with its name and optional secondary name, and the
    ''' payment label, without dates, city or code label. Two three-column tables follow from rsMed
    ''' and rsExa, with one row per record and no notes, comments or lookups.
    ''' </summary>
    Public Function BuildSummaryReportHtml(ByVal recordId As Int32, ByVal option2 As Boolean, ByVal showLookupNote As Boolean, ByVal showNotes As Boolean, ByVal option5 As Boolean, ByVal showComments As Boolean, ByVal option7 As Boolean, ByVal option8 As Boolean, ByVal compactHeader As Boolean, ByVal showExtraField1 As Boolean, ByVal showExtraField2 As Boolean, ByVal option12 As Boolean, ByVal showTotalsSection As Boolean, ByVal showSecondaryName As Boolean, ByVal showPaymentMode As Boolean) As String
        ' As in the detailed report, any runtime error jumps to Err_Renamed and yields an empty
        ' string.
        On Error GoTo Err_Renamed
        Dim rsMed As NORRARA.Dados.Recordset = Nothing
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim rsExa As NORRARA.Dados.Recordset = Nothing
        Dim rsVerm As NORRARA.Dados.Recordset = Nothing
        Dim sHtml As String = String.Empty

        Dim sPrt As Int32 = 12
        Dim mMed(), mCampos(), mCel() As String

        ' Same gate as the detailed report: a non-positive count from the main query returns an
        ' empty string at once.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276320971) + CStr(recordId), rs, String.Empty, True, String.Empty, False) <= 0 Then Return String.Empty

        ' The query texts match the detailed report's, so rsMed and rsExa receive what rsPet and
        ' rsVac receive there.
        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276316394) + CStr(recordId) + StringResources.GetCachedString(1276319052), rsMed, String.Empty, True, String.Empty, False)

        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276315762) + CStr(recordId) + StringResources.GetCachedString(1276316157), rsExa, String.Empty, True, String.Empty, False)

        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276316617) + CStr(recordId) + StringResources.GetCachedString(1276315789), rsVerm, String.Empty, True, String.Empty, False)

        ' This report writes an extra cached fragment before the address block and closes the
        ' record-number heading with a different fragment.
        sHtml += StringResources.GetCachedString(1276319918)
        sHtml += ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276316025), False, True, True, True, compactHeader, Not compactHeader, False, String.Empty)
        sHtml += StringResources.GetCachedString(1276321086)
        sHtml += StringResources.GetCachedString(1276321104) + NORRARA.Formatacao.FormatEx(CStr(recordId), StringResources.GetCachedString(1276848256), False, True, False, False) + StringResources.GetCachedString(1276319886)
        ' Same number normalization and optional secondary name as in the detailed header.
        sHtml &= StringResources.GetCachedString(1276320327) & CStr(Val(rs.Value(StringResources.GetCachedString(1276685264)))) & StringResources.GetCachedString(1276681075) &
                          rs.Value(StringResources.GetCachedString(1276869894)) &
                          If(showSecondaryName AndAlso rs.ValueStr(StringResources.GetCachedString(1276320652)) <> String.Empty, StringResources.GetCachedString(1276641359) + rs.ValueStr(StringResources.GetCachedString(1276320652)) + StringResources.GetCachedString(1276644587), String.Empty) & StringResources.GetCachedString(1276681040)
        ' Same payment label rules: None adds nothing, while Cash and all other modes each add
        ' their own cached label.
        If showPaymentMode AndAlso AppSession.Session.FeatureFlags.PaymentModesEnabled() Then
            Select Case InstallmentData.GetPaymentModeFor(rs.ValueInteger(StringResources.GetCachedString(1276893498)))
                Case InstallmentData.PaymentMode.None
                Case InstallmentData.PaymentMode.Cash
                    sHtml += StringResources.GetCachedString(1276320668) + StringResources.GetCachedString(1276306340) + StringResources.GetCachedString(1276317739)
                Case Else
                    sHtml += StringResources.GetCachedString(1276320668) + StringResources.GetCachedString(1276306007) + StringResources.GetCachedString(1276317739)
            End Select
        End If
        sHtml += StringResources.GetCachedString(1276853170)
        ' Three columns here: mCampos, mCel and mMed all have upper bound 2, and all three header
        ' cells use the same setting.
        If rsMed IsNot Nothing AndAlso rsMed.RecordCount > 0 Then
            ReDim mCampos(2)
            mCampos(0) = StringResources.GetCachedString(1276778758)
            mCampos(1) = StringResources.GetCachedString(1276847112)
            mCampos(2) = StringResources.GetCachedString(1276319971)

            ReDim mCel(2)
            mCel(0) = StringResources.GetCachedString(1276319998)
            mCel(1) = StringResources.GetCachedString(1276319998)
            mCel(2) = StringResources.GetCachedString(1276319998)

            ReDim mMed(2)
            ' The masks are 13 "@" characters plus the cached suffix, then the cached prefix with
            ' the padded unit text, then one more cached mask.
            mMed(0) = New String("@"c, 13) + StringResources.GetCachedString(1276641638)
            mMed(1) = StringResources.GetCachedString(1276843871) + ReportHelper.BuildPaddedUnitText(True, True)
            mMed(2) = StringResources.GetCachedString(1276319940)

            sHtml += StringResources.GetCachedString(1276317981)
            ' UBound(mMed) is 2, so "3" goes into the markup as the column count.
            sHtml += StringResources.GetCachedString(1276853226) + CStr(UBound(mMed) + 1) + StringResources.GetCachedString(1276853030)

            sHtml += StringResources.GetCachedString(1276853049)
            sHtml += ReportHelper.BuildRowsText(mCampos, mMed, Nothing, True, True, True, sPrt, mCel, False, True)
            Do While Not rsMed.EOF
                ' Each row reads three fields. The first two use the same names as the first and
                ' fourth values of the detailed tables' rows.
                sHtml += ReportHelper.BuildRowsText(mCampos, mMed, New String() {rsMed.Value(StringResources.GetCachedString(1276684478)), rsMed.Value(StringResources.GetCachedString(1276847112)), rsMed.Value(StringResources.GetCachedString(1276145697))}, False, True, True, sPrt, Nothing, False, True)
                rsMed.MoveNext()
            Loop
            sHtml += StringResources.GetCachedString(1276853170)
        End If
        ' Table from rsExa, laid out like the rsMed table; only the fragments after the column
        ' count and the title fragment differ.
        If rsExa IsNot Nothing AndAlso rsExa.RecordCount > 0 Then
            ReDim mCampos(2)
            mCampos(0) = StringResources.GetCachedString(1276778758)
            mCampos(1) = StringResources.GetCachedString(1276847112)
            mCampos(2) = StringResources.GetCachedString(1276319971)

            ReDim mCel(2)
            mCel(0) = StringResources.GetCachedString(1276319998)
            mCel(1) = StringResources.GetCachedString(1276319998)
            mCel(2) = StringResources.GetCachedString(1276319998)

            ReDim mMed(2)
            mMed(0) = New String("@"c, 13) + StringResources.GetCachedString(1276641638)
            mMed(1) = StringResources.GetCachedString(1276843871) + ReportHelper.BuildPaddedUnitText(True, True)
            mMed(2) = StringResources.GetCachedString(1276319940)

            sHtml += StringResources.GetCachedString(1276317981)
            sHtml += StringResources.GetCachedString(1276853226) + CStr(UBound(mMed) + 1) + StringResources.GetCachedString(1276679189)
            sHtml += StringResources.GetCachedString(1276855429)
            sHtml += ReportHelper.BuildRowsText(mCampos, mMed, Nothing, True, True, True, sPrt, mCel, False, True)
            Do While Not rsExa.EOF
                ' Same three fields per row as in the rsMed table.
                sHtml += ReportHelper.BuildRowsText(mCampos, mMed, New String() {rsExa.Value(StringResources.GetCachedString(1276684478)), rsExa.Value(StringResources.GetCachedString(1276847112)), rsExa.Value(StringResources.GetCachedString(1276145697))}, False, True, True, sPrt, Nothing, False, True)
                rsExa.MoveNext()
            Loop

            sHtml += StringResources.GetCachedString(1276853170)
        End If
        ' A single cached fragment closes the body; this report has no comment section.
        sHtml += StringResources.GetCachedString(1276679588)

        rs = Nothing
        rsMed = Nothing
        rsExa = Nothing
        ' Wrapped with the same call and the same arguments as the detailed report.
        Return NORRARA.XHtml.GeraHtmlPaginadoDoc(StringResources.GetCachedString(1276935757), sHtml, 12, 0, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)

' Same handling as the detailed report: the error is reported through ExibeErros and an empty
' string is returned.
Err_Renamed:
        NORRARA.Geral.ExibeErros(Err.GetException(), String.Empty)
        rs = Nothing
        rsMed = Nothing
        rsExa = Nothing
        Return String.Empty
    End Function
End Class
