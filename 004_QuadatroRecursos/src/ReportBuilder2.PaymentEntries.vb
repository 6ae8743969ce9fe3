' Builds two markup report strings for a record by joining text fragments, fetched from
' StringResources by numeric key, with field values read from Recordset query results.
' BuildRecordReport renders a header section from one row and then a table with one line per item
' row. BuildSummaryReport combines a main row, the entries returned by
' AccountingRules.LoadItemsByFilter, and the matched item's position among related rows. In both
' methods, a first query that yields no rows makes the method return an empty string, and any
' exception goes to Geral.ExibeErros and also ends in an empty string. Each call opens its own
' recordsets through AppSession.GetDatabase() and keeps no state between calls.
Imports System.Text
Imports Microsoft.VisualBasic.CompilerServices
Imports NORRARA
Imports NORRARA.Dados

Partial Public NotInheritable Class ReportBuilder2

    Public Function BuildRecordReport(ByVal recordId As Integer) As String
        Dim html As String
        Dim rsHeader As Recordset, rsItems As Recordset
        Dim text As String

        Try
            rsHeader = Nothing
            rsItems = Nothing
            html = String.Empty
            text = String.Empty
            ' The header query acts as the gate: a count of zero or less returns early, so the
            ' rsHeader fields read below are never reached on an empty result.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276887513) & recordId, rsHeader, String.Empty, True, String.Empty, False) <= 0 Then
                Return String.Empty
            End If
            ' The item query's count is not checked here; the block at the rsItems test skips the
            ' table when the recordset is Nothing or has no rows.
            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276890628) & recordId, rsItems, String.Empty, True, String.Empty, False)
            html &= ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276891045) & recordId, False, True, True, True, False, True, False, String.Empty)
            html &= StringResources.GetCachedString(1276846428)
            ' Val turns an empty or non-numeric field into 0 instead of throwing, and FormatEx
            ' applies a 40-character '@' mask plus a suffix fragment to the text field.
            html = html & StringResources.GetCachedString(1276891131) & Val(rsHeader.Value(StringResources.GetCachedString(1276682548))) & StringResources.GetCachedString(1276681075) & Formatacao.FormatEx(CStr(rsHeader.Value(StringResources.GetCachedString(1276847271))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276679197)
            html &= StringResources.GetCachedString(1276890899) & Val(rsHeader.Value(StringResources.GetCachedString(1276682548))) & StringResources.GetCachedString(1276651139) & rsHeader.Value(StringResources.GetCachedString(1276890280)) & StringResources.GetCachedString(1276883532)
            html &= StringResources.GetCachedString(1276890300) & rsHeader.Value(StringResources.GetCachedString(1276861684))
            ' The date formatter is called by late binding through a method name held in
            ' StringResources, with date style 3, so a wrong name or argument only fails at run
            ' time, where the Catch turns it into an empty result.
            html &= StringResources.GetCachedString(1276890317) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220), New Object() {rsHeader.Value(StringResources.GetCachedString(1276836883)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276883532)
            html &= StringResources.GetCachedString(1276890217) & rsHeader.Value(StringResources.GetCachedString(1276836372))
            html &= StringResources.GetCachedString(1276890559) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220), New Object() {rsHeader.Value(StringResources.GetCachedString(1276890585)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276883532)
            html &= StringResources.GetCachedString(1276853170)
            If rsItems IsNot Nothing AndAlso rsItems.RecordCount > 0 Then
                Dim formats() As String, headers() As String, columnAligns() As String
                headers = New String() {StringResources.GetCachedString(1276778758), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276832220)}
                columnAligns = New String() {StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276859707), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789)}
                ' headers, columnAligns and formats are matched by index, with five entries each,
                ' and every value array passed to BuildRowsText must follow the same order.
                formats = New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), StrDup(20, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638)}
                html &= StringResources.GetCachedString(1276846428)
                ' The column count comes from the formats array, so UBound(formats) + 1 gives 5
                ' here, and adding a column to all three arrays changes it automatically.
                html = html & StringResources.GetCachedString(1276853226) & (UBound(formats) + 1) & StringResources.GetCachedString(1276679189)
                html &= StringResources.GetCachedString(1276890419)
                ' Passing Nothing as the values with the True flag renders the heading row; the
                ' per-item calls below pass values with False and no alignments.
                html &= ReportHelper.BuildRowsText(headers, formats, Nothing, True, True, True, 8, columnAligns, False, True)
                While Not rsItems.EOF
                    ' Single quotes in the item field are doubled before it is placed inside the
                    ' lookup condition, so a value like O'Neil becomes O''Neil and does not end
                    ' the literal early; the trimmed lookup text becomes the fifth column.
                    text = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(Convert.ToString(rsItems.Value(StringResources.GetCachedString(1276684478))), "'", "''") & StringResources.GetCachedString(1276645316), False))
                    html &= ReportHelper.BuildRowsText(headers, formats, New String() {CStr(rsItems.Value(StringResources.GetCachedString(1276684478))), CStr(rsItems.Value(StringResources.GetCachedString(1276650351))), CStr(rsItems.Value(StringResources.GetCachedString(1276843879))), CStr(rsItems.Value(StringResources.GetCachedString(1276847112))), text}, False, True, True, 8, Nothing, False, True)
                    ' Without MoveNext the EOF test never changes and the loop would not end.
                    rsItems.MoveNext()
                End While
                html &= StringResources.GetCachedString(1276853170)
            End If
            html &= StringResources.GetCachedString(1276846428)
            html &= StringResources.GetCachedString(1276855864)
            html &= StringResources.GetCachedString(1276890494)
            html &= StringResources.GetCachedString(1276889780)
            text = Trim(CStr(rsHeader.Value(StringResources.GetCachedString(1276644303))))
            ' Replace runs again until InStr returns 0, so no occurrence of the searched fragment
            ' is left in the text.
            Do While InStr(1, text, StringResources.GetCachedString(1276644990)) <> 0
                text = Replace(text, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135))
            Loop
            ' An empty or blank field is replaced by the same fragment, so the mapping on the next
            ' line always emits at least one converted fragment.
            If Trim(text) = String.Empty Then text = StringResources.GetCachedString(1276644135)
            html &= Replace(text, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))
            html &= StringResources.GetCachedString(1276856000)
            ' Both recordset references are dropped before the markup is returned.
            rsHeader = Nothing
            rsItems = Nothing
            Return html
        Catch ex As Exception
            ' The caller gets the same empty string for an error as for a record with no header
            ' row, so the two cases cannot be told apart from the result.
            Geral.ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' When wrapInContainer is set, opening fragments are added first and a closing fragment last,
    ''' but the early return on an empty main query discards them and returns only an empty string.
    ''' </summary>
    Public Function BuildSummaryReport(ByVal typeCode As String, ByVal itemCode As String, ByVal recordId As Integer, ByVal wrapInContainer As Boolean) As String
        Dim builder As StringBuilder
        Dim rsMain As Recordset, rsItems As Recordset
        Dim position As String, idList As String, details As String
        Dim counter As Short
        Dim entries As List(Of PaymentEntry)

        Try
            rsMain = Nothing
            rsItems = Nothing
            builder = New StringBuilder()
            If wrapInContainer Then
                builder.Append(StringResources.GetCachedString(1276889840))
                builder.Append(StringResources.GetCachedString(1276889600))
            End If
            ' typeCode and itemCode have their single quotes doubled before going into the main
            ' query text; recordId is appended as a number.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276889682) & Replace(itemCode, "'", "''") & StringResources.GetCachedString(1276881438) & Replace(typeCode, "'", "''") & StringResources.GetCachedString(1276881477) & recordId, rsMain, String.Empty, True, String.Empty, False) <= 0 Then
                Return String.Empty
            End If
            builder.Append(StringResources.GetCachedString(1276890097))
            builder.Append(StringResources.GetCachedString(1276889929) & AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276889279) & Formatacao.Formata_Data(Today, CType(3, Formatacao.FormatoDatas)) & StringResources.GetCachedString(1276889130))
            builder.Append(StringResources.GetCachedString(1276889090))
            ' The day count is the absolute DateDiff between two date fields, so their order does
            ' not matter: dates 8 days apart give 8 either way. A null field makes CDate throw,
            ' which is handled by the Catch.
            builder.Append(StringResources.GetCachedString(1276889209) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220), New Object() {rsMain.Value(StringResources.GetCachedString(1276867942)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276889176) & Math.Abs(DateDiff(DateInterval.Day, CDate(rsMain.Value(StringResources.GetCachedString(1276822729))), CDate(rsMain.Value(StringResources.GetCachedString(1276867942))))) & StringResources.GetCachedString(1276889518))
            builder.Append(StringResources.GetCachedString(1276889486))
            ' The same Val result is used as the lookup key for the name and is also shown next to
            ' it.
            builder.Append(StringResources.GetCachedString(1276889209) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(rsMain.Value(StringResources.GetCachedString(1276685264))), False) & StringResources.GetCachedString(1276889537) & Val(rsMain.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276889400))
            builder.Append(StringResources.GetCachedString(1276889361))
            ' The amount is converted by a late-bound Numeros method named in StringResources and
            ' then passed to FormatTwoDecimals.
            builder.Append(StringResources.GetCachedString(1276889425) & ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rsMain.Value(StringResources.GetCachedString(1276651479))}, Nothing, Nothing, Nothing)), String.Empty) & StringResources.GetCachedString(1276855007))
            position = String.Empty
            idList = String.Empty
            details = String.Empty
            entries = AccountingRules.LoadItemsByFilter(recordId, typeCode, itemCode)
            If entries IsNot Nothing AndAlso entries.Count > 0 Then
                ' idList puts the separator only before the second and later pairs, and its id and
                ' description have doubled quotes for the query. details keeps the raw values for
                ' display.
                For Each entry As PaymentEntry In entries
                    idList = idList & If(idList.Length = 0, String.Empty, StringResources.GetCachedString(1276644857)) & Replace(Convert.ToString(entry.Id), "'", "''") & StringResources.GetCachedString(1276649005) & Replace(Convert.ToString(entry.Description), "'", "''")
                    details = details & StringResources.GetCachedString(1276644595) & entry.Id & StringResources.GetCachedString(1276877337) & entry.Description
                Next
            End If
            entries = Nothing
            If Trim(idList) <> String.Empty Then
                ' The related-row query runs only when LoadItemsByFilter returned at least one
                ' entry, with the escaped idList placed between fragments of the query.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276892855) & recordId & StringResources.GetCachedString(1276892703) & idList & StringResources.GetCachedString(1276893150), rsItems, String.Empty, True, String.Empty, False) > 0 Then
                    counter = 0
                    While Not rsItems.EOF
                        ' And evaluates both comparisons every time. position keeps the 1-based
                        ' index of the last row whose item and type match after Trim and UCase;
                        ' for four rows matching at the third, counter is 2 there, so the index
                        ' written is 3.
                        If UCase(Trim(CStr(rsItems.Value(StringResources.GetCachedString(1276647699))))) = UCase(Trim(itemCode)) And UCase(Trim(CStr(rsItems.Value(StringResources.GetCachedString(1276846295))))) = UCase(Trim(typeCode)) Then
                            position = StringResources.GetCachedString(1276892993) & (counter + 1)
                        End If
                        ' counter is a Short, so more than 32767 rows would overflow; the
                        ' resulting exception is caught and the method returns an empty string.
                        counter += 1
                        rsItems.MoveNext()
                    End While
                    If Trim(position) <> String.Empty Then
                        ' After the loop counter holds the total row count, so the example above
                        ' ends with 3, a fragment and then 4; when no row matched, position stays
                        ' empty and no total is shown.
                        position = position & StringResources.GetCachedString(1276685616) & counter
                    End If
                End If
                rsItems = Nothing
            End If
            builder.Append(StringResources.GetCachedString(1276893008))
            ' Two different fragments in the item field are both replaced by the same fragment
            ' before it is shown next to the type value and the position.
            builder.Append(StringResources.GetCachedString(1276889209) & Replace(Replace(CStr(rsMain.Value(StringResources.GetCachedString(1276647699))), StringResources.GetCachedString(1276641373), StringResources.GetCachedString(1276641573)), StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276641573)) & StringResources.GetCachedString(1276651139) & rsMain.Value(StringResources.GetCachedString(1276846295)) & StringResources.GetCachedString(1276892309) & position & StringResources.GetCachedString(1276681040))
            builder.Append(StringResources.GetCachedString(1276892393))
            builder.Append(StringResources.GetCachedString(1276892197) & details & StringResources.GetCachedString(1276681040))
            builder.Append(StringResources.GetCachedString(1276892220))
            builder.Append(StringResources.GetCachedString(1276892197) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220), New Object() {rsMain.Value(StringResources.GetCachedString(1276822729)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276855007))
            builder.Append(StringResources.GetCachedString(1276892284))
            builder.Append(StringResources.GetCachedString(1276892197) & Trim(CStr(rsMain.Value(StringResources.GetCachedString(1276650351)))) & StringResources.GetCachedString(1276644595) & Trim(CStr(rsMain.Value(StringResources.GetCachedString(1276644303)))) & StringResources.GetCachedString(1276855007))
            builder.Append(StringResources.GetCachedString(1276892600))
            builder.Append(StringResources.GetCachedString(1276892646))
            builder.Append(StringResources.GetCachedString(1276892631))
            builder.Append(StringResources.GetCachedString(1276892432))
            builder.Append(StringResources.GetCachedString(1276889130))
            builder.Append(StringResources.GetCachedString(1276891808))
            ' This closing fragment matches the opening ones added under the same flag at the
            ' start.
            If wrapInContainer Then
                builder.Append(StringResources.GetCachedString(1276830352))
            End If
            rsMain = Nothing
            Return builder.ToString()
        Catch ex As Exception
            Geral.ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try

    End Function

End Class
