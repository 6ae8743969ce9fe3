' Builds an HTML report for one record identified by an integer code, and returns an empty string
' when nothing is found or when any step fails. A header query must return rows first. Two detail
' queries then feed separate item tables, each with its own running totals. Values accumulated in
' the two detail loops are reused in a closing summary table that also adds three header fields.
' Every table is produced by ReportHelper.BuildRowsText from parallel arrays of headers, widths
' and cell values. The finished markup is passed to XHtml.GeraHtmlPaginadoDoc for paging.
Imports NORRARA
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class ReportBuilder2

    ''' <summary>
    ''' The three boolean flags each add an extra indented row under an item, and only for items
    ''' whose matching field is filled in. showDilution and showFreight test a field of the row
    ''' itself; showCustomerRef runs one extra database lookup per item row.
    ''' </summary>
    Public Function BuildHtmlReport(ByVal itemCode As Integer, ByVal showFreight As Boolean, ByVal showCustomerRef As Boolean, ByVal showDilution As Boolean) As String
        ' rs holds the single header record, rsP holds the first detail set and rsA holds the
        ' second. rs is also read inside both detail loops and again for the summary.
        Dim rs As NORRARA.Dados.Recordset
        Dim rsP As NORRARA.Dados.Recordset
        Dim rsA As NORRARA.Dados.Recordset
        Dim mHTML As String
        ' Running sums for the summary table. The Dim statements give each of them 0, so a detail
        ' section that is skipped contributes nothing to the grand total.
        Dim mvVlrTotalProduto As Double
        Dim mVlrTotalDesconto As Double
        Dim mvDBL As Double
        Dim mVlrTotalAcresc As Double
        Dim mVlrTotalBase As Double
        ' mCabec, mProp and mTamCol are parallel arrays passed to BuildRowsText. Each table
        ' reassigns them, and their lengths must match the number of cells in every row built for
        ' that table.
        Dim mCabec() As String
        Dim mProp() As String
        Dim mTamCol() As String
        ' Set when both detail sets are missing or empty. It switches the output to a blank
        ' fill-in layout and suppresses the summary table.
        Dim mausente As Boolean
        Dim mi As Integer
        Dim mContato As String
        ' Flag passed to GetPreviousBalance and tested right after it. It decides how the per-row
        ' value mDsc1 is derived.
        Dim mDescDireto As Boolean

        Try
            ' Clears the recordsets and strings so the cleanup line and the Catch path start from
            ' a known state.
            rsP = Nothing : rsA = Nothing : rs = Nothing : mHTML = String.Empty : mContato = String.Empty

            Dim mSQL As String
            ' itemCode is an Integer, so only its decimal digits are appended to the cached query
            ' prefix.
            mSQL = StringResources.GetCachedString(1276849636) & itemCode

            ' TBExecutaSql returns a row count. Zero or a negative value ends the function with an
            ' empty string before either detail query runs.
            If AppSession.GetDatabase().TBExecutaSql(mSQL, rs, String.Empty, True, String.Empty, False) <= 0 Then
                BuildHtmlReport = String.Empty
                Exit Function
            Else
                ' The return values of both detail queries are ignored. Later code checks each
                ' recordset for Nothing or RecordCount instead, so an empty or failed detail query
                ' only drops its table.
                AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276848830) & itemCode & StringResources.GetCachedString(1276848658), rsP, String.Empty, True, String.Empty, False)
                AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276849064) & itemCode & StringResources.GetCachedString(1276848953), rsA, String.Empty, True, String.Empty, False)

                ' The report opens with an address block followed by the header fields of rs,
                ' appended in a fixed order.
                mHTML &= ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276848982), False, True, True, True, False, True, False, String.Empty)
                mHTML &= StringResources.GetCachedString(1276846428)
                ' itemCode and one header field are formatted with the same cached mask, so both
                ' values render with the same layout.
                mHTML = mHTML & StringResources.GetCachedString(1276853463) & Formatacao.FormatEx(CStr(itemCode), StringResources.GetCachedString(1276848256), False, True, False, False)
                mHTML = mHTML & StringResources.GetCachedString(1276853357) & Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276848371))), StringResources.GetCachedString(1276848256), False, True, False, False)
                mHTML &= StringResources.GetCachedString(1276853680)

                ' Late-bound call through NewLateBinding.LateGet. The Formatacao member is looked
                ' up by its cached name at run time with FormatoDatas value 3. A missing member
                ' fails only at run time, and the Catch block turns that into an empty result.
                mHTML &= StringResources.GetCachedString(1276853731) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220), New Object() {rs.Value(StringResources.GetCachedString(1276822729)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing)

                ' Val turns the leading numeric part of the field into a number, giving 0 for
                ' non-numeric text. The second field uses a width mask of 40 '@' characters plus a
                ' cached suffix.
                mHTML = mHTML & StringResources.GetCachedString(1276853725) & Val(rs.Value(StringResources.GetCachedString(1276682548))) & StringResources.GetCachedString(1276681075) & Formatacao.FormatEx(CStr(rs.Value(StringResources.GetCachedString(1276847271))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276681040)

                mHTML &= StringResources.GetCachedString(1276853535) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220), New Object() {rs.Value(StringResources.GetCachedString(1276848150)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276679197)
                mHTML &= StringResources.GetCachedString(1276853593)

                ' The field is read from the related table only after TBRegistroExiste confirms
                ' the keyed record exists. If it does not, the fragment is skipped, but the
                ' closing fragment below is still appended, so the markup stays balanced.
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(rs.Value(StringResources.GetCachedString(1276698553))), True, StringResources.GetCachedString(1276682617)) Then
                    mHTML = mHTML & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(rs.Value(StringResources.GetCachedString(1276698553))), False) & StringResources.GetCachedString(1276641359) & Val(rs.Value(StringResources.GetCachedString(1276698553))) & StringResources.GetCachedString(1276644587)
                End If
                mHTML &= StringResources.GetCachedString(1276681040)

                ' CInt(Val(...)) gives 0 when the header key is empty or non-numeric, and
                ' BuildCustomerBlock receives that 0 unchanged.
                mHTML = mHTML & StringResources.GetCachedString(1276852888) & ReportHelper.BuildCustomerBlock(CInt(Val(rs.Value(StringResources.GetCachedString(1276685264)))), StringResources.GetCachedString(1276846175), False, False, True, False, False, False) & StringResources.GetCachedString(1276681040)
                ' The numeric key is shown first, then the description read for that same key.
                mHTML = mHTML & StringResources.GetCachedString(1276852952) & Val(rs.Value(StringResources.GetCachedString(1276685597))) & StringResources.GetCachedString(1276681075) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & Val(rs.Value(StringResources.GetCachedString(1276685597))), False) & StringResources.GetCachedString(1276681040)
                mHTML = mHTML & StringResources.GetCachedString(1276852836) & AccountingRules.BuildCodeLabel(CInt(Val(rs.Value(StringResources.GetCachedString(1276848566)))), False) & StringResources.GetCachedString(1276681040)
                mHTML &= StringResources.GetCachedString(1276853170)

                mausente = False
                ' Both sides are already guarded by OrElse, so the non-short-circuit And cannot
                ' dereference a Nothing recordset. For example, rsP with 0 rows and rsA as Nothing
                ' gives True.
                If (rsP Is Nothing OrElse rsP.RecordCount <= 0) And (rsA Is Nothing OrElse rsA.RecordCount <= 0) Then
                    mausente = True
                    ' Same nine headers and alignment codes as the first detail table. The widths
                    ' here are plain '@' runs instead of the builder-based widths used there.
                    mCabec = {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276848524), StringResources.GetCachedString(1276848611), StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1276848620), StringResources.GetCachedString(1276848577)}
                    mProp = {StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276853148), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789)}
                    mTamCol = {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638), New String("@"c, 10) & StringResources.GetCachedString(1276641638)}

                    mHTML &= StringResources.GetCachedString(1276846428)
                    ' The column count is written into the table markup. For example, UBound of a
                    ' nine-element array is 8, so 9 is emitted.
                    mHTML = mHTML & StringResources.GetCachedString(1276853226) & (UBound(mTamCol) + 1) & StringResources.GetCachedString(1276853030)
                    mHTML &= StringResources.GetCachedString(1276853049)
                    ' Passing Nothing as the values plus True for the next flag makes
                    ' BuildRowsText emit the header row using mProp.
                    mHTML &= ReportHelper.BuildRowsText(mCabec, mTamCol, Nothing, True, True, True, 8, mProp, False, True)

                    ' Emits 25 empty rows, each with nine copies of the same cached filler, so the
                    ' form has space to be filled in by hand. It passes 12 where the other rows
                    ' pass 8.
                    For mi = 1 To 25
                        mHTML &= ReportHelper.BuildRowsText(mCabec, mTamCol, New String() {StringResources.GetCachedString(1276853107), StringResources.GetCachedString(1276853107), StringResources.GetCachedString(1276853107), StringResources.GetCachedString(1276853107), StringResources.GetCachedString(1276853107), StringResources.GetCachedString(1276853107), StringResources.GetCachedString(1276853107), StringResources.GetCachedString(1276853107), StringResources.GetCachedString(1276853107)}, False, True, True, 12, mProp, False, True)
                    Next
                    mHTML &= StringResources.GetCachedString(1276681624)
                End If

                If rsP IsNot Nothing AndAlso rsP.RecordCount > 0 Then
                    Dim mVlrTotal_com_Dsc3 As Double

                    mvVlrTotalProduto = 0
                    mVlrTotalDesconto = 0
                    mVlrTotal_com_Dsc3 = 0
                    mVlrTotalAcresc = 0

                    mCabec = {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276848524), StringResources.GetCachedString(1276848611), StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1276848620), StringResources.GetCachedString(1276848577)}
                    mProp = {StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276853148), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789)}
                    ' The first three widths match the blank layout. The remaining six combine
                    ' cached prefixes with ReportHelper delimiter and padding builders, so these
                    ' cells line up with the numeric columns.
                    mTamCol = {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}

                    mHTML &= StringResources.GetCachedString(1276846428)
                    mHTML = mHTML & StringResources.GetCachedString(1276853226) & (UBound(mTamCol) + 1) & StringResources.GetCachedString(1276679189)
                    mHTML &= StringResources.GetCachedString(1276853119)
                    mHTML &= ReportHelper.BuildRowsText(mCabec, mTamCol, Nothing, True, True, True, 8, mProp, False, True)

                    ' One pass over rsP appends the item row, then any optional rows. It updates
                    ' four running sums per row.
                    Do While Not (rsP.EOF)
                        Dim mDsc1 As Double
                        Dim mDsc2 As Double

                        ' When IsFlagSetForItem is true for the header's key, both per-row values
                        ' are 0. That leaves their cells blank and leaves mVlrTotalAcresc
                        ' unchanged for this row.
                        If FiscalItemRules.IsFlagSetForItem(CInt(Val(rs.Value(StringResources.GetCachedString(1276685264))))) Then
                            mDsc2 = 0
                            mDsc1 = 0
                        Else
                            ' mDsc2 comes from GetPreviousBalance, keyed by the row's code.
                            ' mDescDireto as it stands after the call picks one of the two
                            ' formulas below.
                            mDsc2 = FiscalItemRules.GetPreviousBalance(CStr(rsP.Value(StringResources.GetCachedString(1276842564))), String.Empty, 0, False, mDescDireto)
                            If mDescDireto Then
                                ' Direct case. The row's numeric value is multiplied by mDsc2 and
                                ' passed with 2 to a Math member that is looked up by its cached
                                ' name.
                                mDsc1 = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsP.Value(StringResources.GetCachedString(1276847112))}, Nothing, Nothing, Nothing) * mDsc2, 2}, Nothing, Nothing, Nothing))
                            Else
                                ' Indirect case. A default value for the row's code is resolved
                                ' with 100 as the fallback and combined with another numeric field
                                ' through CalculaPercentual. That result is then combined with
                                ' mDsc2 by a second CalculaPercentual.
                                mvDBL = FiscalItemRules.ResolveDefaultValue(CStr(rsP.Value(StringResources.GetCachedString(1276684478))), 100)
                                mvDBL = Numeros.CalculaPercentual(CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsP.Value(StringResources.GetCachedString(1276849739))}, Nothing, Nothing, Nothing)), mvDBL, False, False)
                                mDsc1 = Numeros.CalculaPercentual(mvDBL, mDsc2, False, False)
                            End If
                        End If

                        ' Numeros values are reached late-bound by a cached member name, so each
                        ' field is converted before summing. Only mVlrTotalDesconto and
                        ' mVlrTotalAcresc feed the summary table later.
                        mvVlrTotalProduto = CDbl(mvVlrTotalProduto + NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsP.Value(StringResources.GetCachedString(1276847112))}, Nothing, Nothing, Nothing))
                        mVlrTotalDesconto = CDbl(mVlrTotalDesconto + NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsP.Value(StringResources.GetCachedString(1276849739))}, Nothing, Nothing, Nothing))
                        ' Adds the product of two fields and a third field divided by 100. For
                        ' example, 10 × 5 × (20 / 100) adds 10.
                        mVlrTotal_com_Dsc3 = CDbl(mVlrTotal_com_Dsc3 + NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsP.Value(StringResources.GetCachedString(1276847112))}, Nothing, Nothing, Nothing) * NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsP.Value(StringResources.GetCachedString(1276848496))}, Nothing, Nothing, Nothing) * (NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsP.Value(StringResources.GetCachedString(1276848453))}, Nothing, Nothing, Nothing) / 100))
                        mVlrTotalAcresc = mVlrTotalAcresc + mDsc1

                        ' The last two cells become empty strings when the value is 0 or negative,
                        ' so a row with mDsc2 = 0 shows a blank cell rather than "0".
                        mHTML &= ReportHelper.BuildRowsText(mCabec, mTamCol, New String() {CStr(rsP.Value(StringResources.GetCachedString(1276684478))), CStr(rsP.Value(StringResources.GetCachedString(1276650351))), CStr(rsP.Value(StringResources.GetCachedString(1276843879))),
                            CStr(rsP.Value(StringResources.GetCachedString(1276847112))), CStr(rsP.Value(StringResources.GetCachedString(1276848496))), CStr(rsP.Value(StringResources.GetCachedString(1276848453))), CStr(rsP.Value(StringResources.GetCachedString(1276849739))), CStr(If(mDsc2 <= 0, String.Empty, CObj(mDsc2))), CStr(If(mDsc1 <= 0, String.Empty, CObj(mDsc1)))}, False, True, True, 8, Nothing, False, True)

                        ' Trim means a field holding only spaces does not produce a row. The text
                        ' goes in the second column with a cached prefix, and the other eight
                        ' cells are empty to keep the nine-cell shape.
                        If showDilution AndAlso Trim(CStr(rsP.Value(StringResources.GetCachedString(1276648922)))) <> String.Empty Then
                            mHTML &= ReportHelper.BuildRowsText(mCabec, mTamCol, New String() {String.Empty, CStr(StringResources.GetCachedString(1276848468) & rsP.Value(StringResources.GetCachedString(1276648922))), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, True, 8, Nothing, False, True)
                        End If

                        ' Val of the field must be non-zero, so empty or non-numeric text adds no
                        ' row.
                        If showFreight AndAlso Val(rsP.Value(StringResources.GetCachedString(1276848477))) <> 0 Then
                            mHTML &= ReportHelper.BuildRowsText(mCabec, mTamCol, New String() {String.Empty, CStr(StringResources.GetCachedString(1276851885) & rsP.Value(StringResources.GetCachedString(1276848477))), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, True, 8, Nothing, False, True)
                        End If

                        If showCustomerRef Then
                            ' One lookup per item row, keyed by the row's code and the header key.
                            ' The result reuses mContato, which is overwritten again for the
                            ' footer.
                            mContato = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), CStr(StringResources.GetCachedString(1276645115) & rsP.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & Val(rs.Value(StringResources.GetCachedString(1276685264)))), False))

                            If mContato <> String.Empty Then
                                mHTML &= ReportHelper.BuildRowsText(mCabec, mTamCol, New String() {String.Empty, StringResources.GetCachedString(1276851847) & mContato, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, True, 8, Nothing, False, True)
                            End If
                        End If

                        ' Without MoveNext the EOF test never changes and the loop never ends.
                        rsP.MoveNext()
                    Loop

                    ' Totals row with nine cells. The sixth shows the product sum, the seventh
                    ' mVlrTotalDesconto and the ninth mVlrTotalAcresc.
                    mHTML &= ReportHelper.BuildRowsText(mCabec, mTamCol, New String() {String.Empty, StringResources.GetCachedString(1276851864), String.Empty, String.Empty, StringResources.GetCachedString(1276851941), CStr(mVlrTotal_com_Dsc3), CStr(mVlrTotalDesconto), String.Empty, CStr(mVlrTotalAcresc)}, False, True, True, 8, Nothing, False, True)
                    mHTML &= StringResources.GetCachedString(1276853170)
                End If

                ' Second detail table, with seven columns: the first seven of the previous layout,
                ' without the two computed cells.
                If rsA IsNot Nothing AndAlso rsA.RecordCount > 0 Then
                    Dim mVlrTotalAcre As Double
                    Dim mVlrTotalDsc As Double

                    ' mVlrTotalBase is declared at function level because the summary table reads
                    ' it after this block. The other two totals are local to this section.
                    mVlrTotalAcre = 0
                    mVlrTotalBase = 0
                    mVlrTotalDsc = 0

                    mCabec = {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276848519), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276848524), StringResources.GetCachedString(1276848611), StringResources.GetCachedString(1276849884)}
                    mProp = {StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276852362), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789)}
                    mTamCol = {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedQuantityText(False, True), StringResources.GetCachedString(1276842724) & ReportHelper.BuildFooterDelimiter(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}

                    mHTML &= StringResources.GetCachedString(1276846428)
                    mHTML = mHTML & StringResources.GetCachedString(1276853226) & (UBound(mTamCol) + 1) & StringResources.GetCachedString(1276679189)
                    mHTML &= StringResources.GetCachedString(1276852368)
                    mHTML &= ReportHelper.BuildRowsText(mCabec, mTamCol, Nothing, True, True, True, 8, mProp, False, True)

                    ' Same walk as the first detail loop, minus the per-row balance calculation.
                    ' Optional rows use seven-cell arrays to match this table's layout.
                    Do While Not (rsA.EOF)
                        mVlrTotalAcre = CDbl(mVlrTotalAcre + NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsA.Value(StringResources.GetCachedString(1276847112))}, Nothing, Nothing, Nothing))
                        mVlrTotalBase = CDbl(mVlrTotalBase + NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsA.Value(StringResources.GetCachedString(1276849739))}, Nothing, Nothing, Nothing))
                        ' Same product formula as the first table. For example, 4 × 2.5 × (10 /
                        ' 100) adds 1.
                        mVlrTotalDsc = CDbl(mVlrTotalDsc + NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsA.Value(StringResources.GetCachedString(1276847112))}, Nothing, Nothing, Nothing) * NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsA.Value(StringResources.GetCachedString(1276848496))}, Nothing, Nothing, Nothing) * (NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsA.Value(StringResources.GetCachedString(1276848453))}, Nothing, Nothing, Nothing) / 100))

                        mHTML &= ReportHelper.BuildRowsText(mCabec, mTamCol, New String() {CStr(rsA.Value(StringResources.GetCachedString(1276684478))), CStr(rsA.Value(StringResources.GetCachedString(1276650351))), CStr(rsA.Value(StringResources.GetCachedString(1276843879))),
                            CStr(rsA.Value(StringResources.GetCachedString(1276847112))), CStr(rsA.Value(StringResources.GetCachedString(1276848496))), CStr(rsA.Value(StringResources.GetCachedString(1276848453))), CStr(rsA.Value(StringResources.GetCachedString(1276849739)))}, False, True, True, 8, Nothing, False, True)

                        If showDilution AndAlso Trim(CStr(rsA.Value(StringResources.GetCachedString(1276648922)))) <> String.Empty Then
                            mHTML &= ReportHelper.BuildRowsText(mCabec, mTamCol, New String() {String.Empty, CStr(StringResources.GetCachedString(1276848468) & rsA.Value(StringResources.GetCachedString(1276648922))), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, True, 8, Nothing, False, True)
                        End If

                        If showFreight AndAlso Val(rsA.Value(StringResources.GetCachedString(1276848477))) <> 0 Then
                            mHTML &= ReportHelper.BuildRowsText(mCabec, mTamCol, New String() {String.Empty, CStr(StringResources.GetCachedString(1276851885) & rsA.Value(StringResources.GetCachedString(1276848477))), String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, True, 8, Nothing, False, True)
                        End If

                        If showCustomerRef Then
                            mContato = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), CStr(StringResources.GetCachedString(1276645115) & rsA.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & Val(rs.Value(StringResources.GetCachedString(1276685264)))), False))

                            If mContato <> String.Empty Then
                                mHTML &= ReportHelper.BuildRowsText(mCabec, mTamCol, New String() {String.Empty, StringResources.GetCachedString(1276851847) & mContato, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}, False, True, True, 8, Nothing, False, True)
                            End If
                        End If

                        rsA.MoveNext()
                    Loop

                    ' Totals row for this table. The sixth cell shows the product sum and the
                    ' seventh mVlrTotalBase.
                    mHTML &= ReportHelper.BuildRowsText(mCabec, mTamCol, New String() {String.Empty, StringResources.GetCachedString(1276851864), String.Empty, String.Empty, StringResources.GetCachedString(1276851941), CStr(mVlrTotalDsc), CStr(mVlrTotalBase)}, False, True, True, 8, Nothing, False, True)
                    mHTML &= StringResources.GetCachedString(1276853170)
                End If

                ' The summary appears only when at least one detail set had rows. A skipped
                ' section adds 0 to these totals.
                If Not mausente Then
                    mCabec = {StringResources.GetCachedString(1276852435), StringResources.GetCachedString(1276852261), StringResources.GetCachedString(1276852280), StringResources.GetCachedString(1276852233), StringResources.GetCachedString(1276852320), StringResources.GetCachedString(1276852347), StringResources.GetCachedString(1276852301), StringResources.GetCachedString(1276852641)}
                    ' All eight summary columns share one width built from a cached prefix and
                    ' BuildDelimiterText.
                    mTamCol = {StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True)}

                    mHTML &= StringResources.GetCachedString(1276852670)
                    mHTML &= StringResources.GetCachedString(1276852516)
                    mHTML = mHTML & StringResources.GetCachedString(1276852606) & (UBound(mTamCol) + 1) & StringResources.GetCachedString(1276679189)
                    mHTML &= StringResources.GetCachedString(1276855941)
                    mHTML &= ReportHelper.BuildRowsText(mCabec, mTamCol, Nothing, True, True, True, 8, New String() {StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789)}, False, True)

                    ' Cells one to three are header fields. Cell four is mVlrTotalDesconto, cell
                    ' five is mVlrTotalBase, cell six is their sum and cell seven is
                    ' mVlrTotalAcresc. Cell eight adds all of these to the three header fields:
                    ' for example 100 + 40 + 5 + (10 + 0 + 2) = 157.
                    mHTML &= ReportHelper.BuildRowsText(mCabec, mTamCol, New String() {CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276852153))}, Nothing, Nothing, Nothing)), CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276852110))}, Nothing, Nothing, Nothing)),
                        CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276852194))}, Nothing, Nothing, Nothing)), CStr(mVlrTotalDesconto), CStr(mVlrTotalBase), CStr(mVlrTotalDesconto + mVlrTotalBase), CStr(mVlrTotalAcresc),
                        CStr(mVlrTotalDesconto + mVlrTotalBase + mVlrTotalAcresc + NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276852153))}, Nothing, Nothing, Nothing) + NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276852110))}, Nothing, Nothing, Nothing) + NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276852194))}, Nothing, Nothing, Nothing))}, False, True, True, 8, Nothing, False, True)

                    mHTML &= StringResources.GetCachedString(1276681624)
                    mHTML &= StringResources.GetCachedString(1276856000)
                End If
                ' The footer section follows in both layouts. Only its body differs, depending on
                ' mausente.
                mHTML &= StringResources.GetCachedString(1276846428)
                mHTML &= StringResources.GetCachedString(1276855864)
                mHTML &= StringResources.GetCachedString(1276855935)
                mHTML &= StringResources.GetCachedString(1276856232)

                If mausente Then

                    ' The blank layout appends the same cached fragment seven times in place of
                    ' header text.
                    For mi = 1 To 7
                        mHTML &= StringResources.GetCachedString(1276856206)
                    Next

                Else

                    ' mContato is reused here for a header text field, independent of the per-item
                    ' lookups above.
                    mContato = Trim(CStr(rs.Value(StringResources.GetCachedString(1276644303))))

                    ' Repeats the replacement until InStr finds no occurrence, so occurrences left
                    ' after one Replace pass are also reduced.
                    While InStr(1, mContato, StringResources.GetCachedString(1276644990)) <> 0
                        mContato = Replace(mContato, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135), 1, -1)
                    End While

                    ' Each remaining occurrence of the second fragment is swapped for a third
                    ' fragment, and one more copy of that third fragment is appended at the end.
                    mHTML = mHTML & Replace(mContato, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749), 1, -1) & StringResources.GetCachedString(1276679749)
                End If

                mHTML &= StringResources.GetCachedString(1276845554)

                ' The recordset references are dropped before the final paging call. The error
                ' path does not reach this line.
                rs = Nothing : rsP = Nothing : rsA = Nothing

                ' The accumulated markup goes through GeraHtmlPaginadoDoc with 8 and 0 plus two
                ' cached strings. Its result is what the method returns.
                BuildHtmlReport = XHtml.GeraHtmlPaginadoDoc(String.Empty, mHTML, 8, 0, String.Empty, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), False, False, False, False, String.Empty)
            End If

        Catch ex As Exception
            ' Any exception is shown through Geral.ExibeErros and the method returns an empty
            ' string. Callers therefore get the same value on failure as when the header query
            ' finds nothing.
            Geral.ExibeErros(ex, String.Empty)
            BuildHtmlReport = String.Empty
        End Try

    End Function

End Class
