' Builds receipt text for one production from two queries keyed by its id: one reads the
' production header record and one reads its item lines. The result comes back as a single string.
' BuildReceipt produces a short layout. BuildDetailedReceipt has an HTML layout with an image and
' a fixed-width text layout, and its item table appears only when a production flag equals 1. Both
' methods follow the same order: labelled header fields, then a header row and one row per item
' from ReportHelper.BuildRowsText with index-aligned column, mask and value arrays, then a closing
' text field. The class's _printer supplies control strings for printer output, and every label,
' field name and query prefix comes from StringResources.GetCachedString.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Impressao
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class ReportBuilder2

    ''' <summary>
    ''' Returns the short receipt for productionId, or String.Empty when the production lookup
    ''' yields nothing or any step throws. When forPrinter is true, printer control strings go in
    ''' front of the text. asHtml adds an opening resource string, but the matching closing string
    ''' is appended only when forPrinter is false.
    ''' </summary>
    Public Function BuildReceipt(ByVal productionId As Integer,
                                 ByVal forPrinter As Boolean,
                                 ByVal asHtml As Boolean) As String
        Dim result As String
        ' production is read by field name as a single header record, while items is walked
        ' forward with EOF and MoveNext.
        Dim production As Recordset
        Dim items As Recordset
        Try
            ' Both holders start as Nothing and are passed to TBExecutaSql, which must fill them,
            ' since production is read straight after without a check of its own.
            production = Nothing
            items = Nothing
            ' columns and masks are only assigned and used inside the item table block below.
            Dim columns As String()
            Dim masks As String()
            ' The query text is a cached prefix with the id appended, so productionId 42 becomes
            ' the prefix followed by "42". A result of zero or less returns String.Empty before
            ' the item query or any formatting runs.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276844390) & productionId, production, String.Empty, True, String.Empty, False) <= 0 Then
                Return String.Empty
            End If
            ' The item query's return value is ignored. The IsNot Nothing test below is the only
            ' guard, and a recordset already at EOF still gets the table header but no rows.
            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276847677) & productionId, items, String.Empty, True, String.Empty, False)
            ' The HTML opening string here pairs with the closing string appended near the end,
            ' while plain text starts empty.
            If asHtml Then
                result = StringResources.GetCachedString(1276847732)
            Else
                result = String.Empty
            End If
            ' The address block comes first in the output, ahead of the id and date lines.
            result &= ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276848101), False, True, True, False, False, True, False, String.Empty)
            ' The id is converted with CStr and formatted with the same mask resource the detailed
            ' receipt uses for its id, so changing that mask changes both layouts.
            result = result & StringResources.GetCachedString(1276848090) & Formatacao.FormatEx(CStr(productionId), StringResources.GetCachedString(1276847916), False, True, False, False) & StringResources.GetCachedString(1276837057)
            ' LateGet with a Nothing instance and GetType(Formatacao) calls the shared member
            ' whose name is the cached string, passing the field value and date format value 3. A
            ' name that doesn't resolve fails only at run time and ends in the Catch.
            result &= StringResources.GetCachedString(1276847933) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220), New Object() {production.Value(StringResources.GetCachedString(1276824581)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276644207) & Space(10)
            ' The time field passes through a late-bound Numeros member, then CDbl, then
            ' DataHora.ConvDecimalHora and finally Formata_Hora. If the late-bound result can't
            ' convert to Double, CDbl throws and the receipt comes back empty.
            result = result & StringResources.GetCachedString(1276847895) & Formatacao.Formata_Hora(DataHora.ConvDecimalHora(CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {production.Value(StringResources.GetCachedString(1276824679))}, Nothing, Nothing, Nothing)), True, String.Empty, False), False) & StringResources.GetCachedString(1276644207) & Space(10)
            ' This line and the next apply the same date and time chain to a second pair of
            ' fields. The time line closes with a different resource than the padded fields before
            ' it.
            result &= StringResources.GetCachedString(1276847976) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220), New Object() {production.Value(StringResources.GetCachedString(1276824596)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276644207) & Space(10)
            result = result & StringResources.GetCachedString(1276847998) & Formatacao.Formata_Hora(DataHora.ConvDecimalHora(CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {production.Value(StringResources.GetCachedString(1276824694))}, Nothing, Nothing, Nothing)), True, String.Empty, False), False) & StringResources.GetCachedString(1276837057)
            '
            result = result & StringResources.GetCachedString(1276847948) & Val(production.Value(StringResources.GetCachedString(1276682548))) & StringResources.GetCachedString(1276645201) & Formatacao.FormatEx(CStr(production.Value(StringResources.GetCachedString(1276847271))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276847289)
            ' This line and the one before it each join a numeric code with a description. The
            ' code goes through Val, so a non-numeric value prints 0, and the description is
            ' formatted to a mask of New String("@"c, 40), exactly forty '@' characters, plus a
            ' suffix resource.
            result = result & StringResources.GetCachedString(1276847236) & Val(production.Value(StringResources.GetCachedString(1276685353))) & StringResources.GetCachedString(1276645201) & Formatacao.FormatEx(CStr(production.Value(StringResources.GetCachedString(1276847263))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644207) & Space(5)
            ' This numeric field goes through the late-bound Numeros member and CStr before
            ' FormatEx applies its own mask resource.
            result = result & StringResources.GetCachedString(1276847341) & Formatacao.FormatEx(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {production.Value(StringResources.GetCachedString(1276847301))}, Nothing, Nothing, Nothing)), StringResources.GetCachedString(1276847326), False, True, False, False) & StringResources.GetCachedString(1276837057)
            '
            result = result & New String("-"c, 134) & StringResources.GetCachedString(1276644135)

            ' Inside this block columns, masks and each value array must stay index-aligned at
            ' five entries, because value i is formatted with masks(i) under columns(i).
            If items IsNot Nothing Then
                columns = New String() {StringResources.GetCachedString(1276847158), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276847129)}
                ' Widths come from '@' counts: New String("@"c, 13) gives a 13-character mask for
                ' the first column and 50 for the last. The fourth column combines a resource mask
                ' with BuildPaddedUnitText(False, True).
                masks = New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), New String("@"c, 50) & StringResources.GetCachedString(1276641638)}

                ' Passing Nothing for the values makes this call emit the header row from columns.
                ' The row calls below pass a value array and False in the next position, with
                ' every other argument unchanged, including 8.
                result &= ReportHelper.BuildRowsText(columns, masks, Nothing, True, True, False, 8, Nothing, False, True)
                result = result & New String("-"c, 134) & StringResources.GetCachedString(1276644135)

                ' MoveNext at the end of the body is the only thing that advances toward EOF, so
                ' dropping it would loop forever on the first item. Each field is CStr-converted
                ' before BuildRowsText formats it.
                Do While Not items.EOF
                    result &= ReportHelper.BuildRowsText(columns, masks, New String() {CStr(items.Value(StringResources.GetCachedString(1276684478))), CStr(items.Value(StringResources.GetCachedString(1276650351))), CStr(items.Value(StringResources.GetCachedString(1276843879))), CStr(items.Value(StringResources.GetCachedString(1276847112))), CStr(items.Value(StringResources.GetCachedString(1276847129)))}, False, True, False, 8, Nothing, False, True)
                    '
                    items.MoveNext()
                Loop
            End If
            '
            result = result & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
            '
            result &= StringResources.GetCachedString(1276835880) & production.Value(StringResources.GetCachedString(1276644303)) & StringResources.GetCachedString(1276644135)
            '
            If forPrinter Then
                ' forPrinter takes precedence over asHtml: the normal-line and compressed strings
                ' from _printer go in front of the whole text, including any HTML opening, and the
                ' closing branch below is then skipped.
                result = _printer.LinhaNormal & _printer.Compactado & result
            ElseIf asHtml Then
                ' This closing string pairs with the opening string added when asHtml started the
                ' text.
                result &= StringResources.GetCachedString(1276835901)
            End If
            '
            production = Nothing
            items = Nothing
            '
            Return result
        Catch ex As System.Exception
            ' Every failure, whether from a database call, a late-bound member or a conversion, is
            ' shown through Geral.ExibeErros. The caller then gets String.Empty, the same value it
            ' gets for a missing production.
            Geral.ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try
    End Function
    '
    Public Function BuildDetailedReceipt(ByVal productionId As Integer,
                                         ByVal forPrinter As Boolean,
                                         ByVal asHtml As Boolean) As String
        ' Builds the detailed receipt from its own pair of query prefixes, with asHtml choosing
        ' between an HTML layout and a fixed-width text layout. forPrinter is checked only inside
        ' the text branch, so it has no effect on HTML output.
        Dim result As String
        Dim production As Recordset
        Dim items As Recordset
        ' Both layouts fill these with seven entries, and each item's value array must match that
        ' count and order.
        Dim columns As String()
        Dim masks As String()
        Try
            production = Nothing
            items = Nothing
            ' As in BuildReceipt, a result of zero or less from the production query returns
            ' String.Empty before anything else runs.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276847204) & productionId, production, String.Empty, True, String.Empty, False) <= 0 Then
                Return String.Empty
            End If
            ' The item query's return value is ignored here too, and the table code relies on the
            ' IsNot Nothing test and EOF.
            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276847367) & productionId, items, String.Empty, True, String.Empty, False)
            '
            result = String.Empty
            If asHtml Then
                ' Attachment 0 of the production category, keyed by the id as text, is extracted
                ' to a file, and the returned path is what gets embedded below.
                Dim logoPath As String = AppSession.CurrentState.FieldValues.GetAttachmentStore().ExtractImageToFile(AttachmentStore.AttachmentCategory.Production, CStr(productionId), 0, Nothing, True, True, String.Empty)
                ' htmlSpacing fills the role that Space(5) or Space(10) padding has in the text
                ' layout.
                Dim htmlSpacing As String = StringResources.GetCachedString(1276846642)
                result &= ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276846691), False, True, True, True, False, True, False, String.Empty)
                ' The image tag is written only when the path is non-blank after Trim and
                ' Arquivos.ArquivoExiste finds the file, so a blank path or missing file just
                ' leaves the image out.
                If Trim(logoPath) <> String.Empty AndAlso Arquivos.ArquivoExiste(logoPath, False) Then
                    result = result & StringResources.GetCachedString(1276839037) & logoPath & StringResources.GetCachedString(1276839001)
                End If
                result &= StringResources.GetCachedString(1276846676)
                result = result & StringResources.GetCachedString(1276847039) & Formatacao.FormatEx(CStr(productionId), StringResources.GetCachedString(1276847916), False, True, False, False) & StringResources.GetCachedString(1276644207) & htmlSpacing
                result &= StringResources.GetCachedString(1276846988) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220), New Object() {production.Value(StringResources.GetCachedString(1276847077)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276644207) & htmlSpacing
                ' The amount goes through ReportHelper.FormatTwoDecimals with the same resource
                ' argument as in the text layout, so both layouts print the value the same way.
                result = result & StringResources.GetCachedString(1276847099) & ReportHelper.FormatTwoDecimals(CStr(production.Value(StringResources.GetCachedString(1276847058))), StringResources.GetCachedString(1276834650)) & StringResources.GetCachedString(1276846881)
                result &= StringResources.GetCachedString(1276846896) & production.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276644207) & StringResources.GetCachedString(1276679749)
                ' The code goes through Val, so a blank or non-numeric code prints 0 before the
                ' description.
                result &= StringResources.GetCachedString(1276846852) & Val(production.Value(StringResources.GetCachedString(1276846874))) & StringResources.GetCachedString(1276641789) & production.Value(StringResources.GetCachedString(1276846948)) & StringResources.GetCachedString(1276644207) & StringResources.GetCachedString(1276679749)
                ' Val of the flag field picks the label: Val("1") is 1 and gives the first
                ' resource, while "0", "" or "2" give the second.
                result = result & StringResources.GetCachedString(1276846970) & If(Val(production.Value(StringResources.GetCachedString(1276846917))) = 1, StringResources.GetCachedString(1276846250), StringResources.GetCachedString(1276846936)) & StringResources.GetCachedString(1276846260)
                result &= StringResources.GetCachedString(1276838951)
                result &= StringResources.GetCachedString(1276846214) & production.Value(StringResources.GetCachedString(1276846230)) & StringResources.GetCachedString(1276644207) & htmlSpacing
                result &= StringResources.GetCachedString(1276846306) & production.Value(StringResources.GetCachedString(1276846323)) & StringResources.GetCachedString(1276644207) & StringResources.GetCachedString(1276679749)
                result &= StringResources.GetCachedString(1276846332) & production.Value(StringResources.GetCachedString(1276846295)) & StringResources.GetCachedString(1276644207) & htmlSpacing
                result &= StringResources.GetCachedString(1276846115) & production.Value(StringResources.GetCachedString(1276846129)) & StringResources.GetCachedString(1276644207) & StringResources.GetCachedString(1276679749)
                result &= StringResources.GetCachedString(1276846083) & production.Value(StringResources.GetCachedString(1276846102)) & StringResources.GetCachedString(1276644207) & htmlSpacing
                result = result & StringResources.GetCachedString(1276846177) & Formatacao.FormatEx(CStr(production.Value(StringResources.GetCachedString(1276846205))), StringResources.GetCachedString(1276676932), False, True, False, False) & StringResources.GetCachedString(1276846155)
                ' CInt(Val(...)) turns the customer code into an Integer, so a non-numeric code
                ' becomes 0. One boolean argument is True here where the text layout's call passes
                ' False.
                result &= ReportHelper.BuildCustomerBlock(CInt(Val(production.Value(StringResources.GetCachedString(1276846175)))), StringResources.GetCachedString(1276846175), False, True, True, False, False, False)
                ' The flag read here also gates the item table on the next line, so this label and
                ' the presence of items always agree. Even with the flag at 1, a Nothing item
                ' recordset leaves the table out.
                result = result & StringResources.GetCachedString(1276846508) & If(Val(production.Value(StringResources.GetCachedString(1276846489))) = 1, StringResources.GetCachedString(1276843248), StringResources.GetCachedString(1276843242)) & StringResources.GetCachedString(1276846260)
                If items IsNot Nothing AndAlso Val(production.Value(StringResources.GetCachedString(1276846489))) = 1 Then
                    result &= StringResources.GetCachedString(1276846577)
                    result &= StringResources.GetCachedString(1276846428)
                    columns = New String() {StringResources.GetCachedString(1276849909), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276849865), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1276849714)}
                    masks = New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276849672)}
                    ' The HTML header and every row also get a seven-entry array whose last four
                    ' entries are the same resource. It is passed unchanged to each call, and the
                    ' third boolean is True here where the text layout passes False.
                    result &= ReportHelper.BuildRowsText(columns, masks, Nothing, True, True, True, 8, New String() {StringResources.GetCachedString(1276849760), StringResources.GetCachedString(1276849774), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789)}, False, True)
                    Do While Not items.EOF
                        ' The seven values are CStr-converted in the same order as columns and
                        ' masks.
                        result &= ReportHelper.BuildRowsText(columns, masks, New String() {CStr(items.Value(StringResources.GetCachedString(1276684478))), CStr(items.Value(StringResources.GetCachedString(1276650351))), CStr(items.Value(StringResources.GetCachedString(1276843879))), CStr(items.Value(StringResources.GetCachedString(1276843849))), CStr(items.Value(StringResources.GetCachedString(1276847112))), CStr(items.Value(StringResources.GetCachedString(1276849739))), CStr(items.Value(StringResources.GetCachedString(1276849753)))}, False, True, True, 8, New String() {StringResources.GetCachedString(1276849760), StringResources.GetCachedString(1276849774), StringResources.GetCachedString(1276849780), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789), StringResources.GetCachedString(1276849789)}, False, True)
                        items.MoveNext()
                    Loop
                    ' This closing string ends the table block opened before the header row, and
                    ' it is written only when the table was started.
                    result &= StringResources.GetCachedString(1276681624)
                End If
                result &= StringResources.GetCachedString(1276850103)
                ' The closing text field goes through Formatacao.QuebraTexto with 160 and a
                ' separator resource, the same call the text layout uses.
                result = result & Formatacao.QuebraTexto(CStr(production.Value(StringResources.GetCachedString(1276644303))), 160, StringResources.GetCachedString(1276679867), False) & StringResources.GetCachedString(1276679749)
                result &= StringResources.GetCachedString(1276843182)
            Else
                ' The text layout aligns output by padding values to fixed '@' widths, mostly 20
                ' with 44 for the description and 40 for the coded description, and by separating
                ' fields on a line with Space(5) or Space(10).
                result &= ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276849953), False, True, True, False, False, True, False, String.Empty)
                result = result & StringResources.GetCachedString(1276849936) & Formatacao.FormatEx(CStr(productionId), StringResources.GetCachedString(1276847916), False, True, False, False) & StringResources.GetCachedString(1276644207) & Space(5)
                result &= StringResources.GetCachedString(1276846988) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220), New Object() {production.Value(StringResources.GetCachedString(1276847077)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276644207) & Space(5)
                result = result & StringResources.GetCachedString(1276847099) & ReportHelper.FormatTwoDecimals(CStr(production.Value(StringResources.GetCachedString(1276847058))), StringResources.GetCachedString(1276834650)) & StringResources.GetCachedString(1276681075) & Space(5)
                ' The same Val flag test as in HTML chooses the label, which is then padded to
                ' twenty characters so the following text starts at a fixed column.
                result = result & StringResources.GetCachedString(1276846970) & Formatacao.FormatEx(If(Val(production.Value(StringResources.GetCachedString(1276846917))) = 1, StringResources.GetCachedString(1276846250), StringResources.GetCachedString(1276846936)), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276837057)
                result = result & StringResources.GetCachedString(1276850025) & Formatacao.FormatEx(CStr(production.Value(StringResources.GetCachedString(1276650351))), New String("@"c, 44) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276837057)
                ' The code goes through Val as in HTML, but the description is padded to forty
                ' characters.
                result = result & StringResources.GetCachedString(1276849990) & Val(production.Value(StringResources.GetCachedString(1276846874))) & StringResources.GetCachedString(1276641789) & Formatacao.FormatEx(CStr(production.Value(StringResources.GetCachedString(1276846948))), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276837057)
                ' The text call differs from the HTML call only in one boolean argument.
                result &= ReportHelper.BuildCustomerBlock(CInt(Val(production.Value(StringResources.GetCachedString(1276846175)))), StringResources.GetCachedString(1276846175), False, True, False, False, False, False)
                result = result & StringResources.GetCachedString(1276850015) & Formatacao.FormatEx(CStr(production.Value(StringResources.GetCachedString(1276846230))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644207) & Space(10)
                result = result & StringResources.GetCachedString(1276849332) & Formatacao.FormatEx(CStr(production.Value(StringResources.GetCachedString(1276846323))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276837057)
                result = result & StringResources.GetCachedString(1276849294) & Formatacao.FormatEx(CStr(production.Value(StringResources.GetCachedString(1276846295))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644207) & Space(10)
                result = result & StringResources.GetCachedString(1276849383) & Formatacao.FormatEx(CStr(production.Value(StringResources.GetCachedString(1276846129))), New String("@"c, 20) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276837057)
                result = result & StringResources.GetCachedString(1276849404) & Formatacao.FormatEx(CStr(production.Value(StringResources.GetCachedString(1276846102))), New String("@"c, 10) & StringResources.GetCachedString(1276641638), False, True, False, False) & StringResources.GetCachedString(1276644207) & Space(10)
                result = result & StringResources.GetCachedString(1276849371) & Formatacao.FormatEx(CStr(production.Value(StringResources.GetCachedString(1276846205))), StringResources.GetCachedString(1276676932), False, True, False, False) & StringResources.GetCachedString(1276837057)
                ' The flag read here also gates the item table below, the same coupling as in the
                ' HTML branch.
                result = result & StringResources.GetCachedString(1276849208) & If(Val(production.Value(StringResources.GetCachedString(1276846489))) = 1, StringResources.GetCachedString(1276843248), StringResources.GetCachedString(1276843242)) & StringResources.GetCachedString(1276837057)
                If items IsNot Nothing AndAlso Val(production.Value(StringResources.GetCachedString(1276846489))) = 1 Then
                    result = result & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
                    ' The table title is passed through Formatacao.CentralizaTexto with 72, then
                    ' UCase, and sits between two 134-dash rules.
                    result = result & UCase(Formatacao.CentralizaTexto(String.Empty, StringResources.GetCachedString(1276849249), 72)) & StringResources.GetCachedString(1276644135)
                    result = result & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
                    ' These labels differ from the HTML labels in the third and seventh positions,
                    ' while the masks and value fields are the same.
                    columns = New String() {StringResources.GetCachedString(1276849909), StringResources.GetCachedString(1276819533), StringResources.GetCachedString(1276849584), StringResources.GetCachedString(1276849865), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1276849598)}
                    masks = New String() {New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 40) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276844944), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(True, True), StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), StringResources.GetCachedString(1276849672)}
                    ' The header row here gets no extra per-column array, and a 134-dash rule
                    ' follows it before the item rows.
                    result &= ReportHelper.BuildRowsText(columns, masks, Nothing, True, True, False, 8, Nothing, False, True)
                    result = result & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
                    Do While Not items.EOF
                        result &= ReportHelper.BuildRowsText(columns, masks, New String() {CStr(items.Value(StringResources.GetCachedString(1276684478))), CStr(items.Value(StringResources.GetCachedString(1276650351))), CStr(items.Value(StringResources.GetCachedString(1276843879))), CStr(items.Value(StringResources.GetCachedString(1276843849))), CStr(items.Value(StringResources.GetCachedString(1276847112))), CStr(items.Value(StringResources.GetCachedString(1276849739))), CStr(items.Value(StringResources.GetCachedString(1276849753)))}, False, True, False, 8, Nothing, False, True)
                        '
                        items.MoveNext()
                    Loop
                End If
                '
                result = result & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
                ' The closing section title goes through the same call with 72 as the table title,
                ' but without UCase.
                result = result & Formatacao.CentralizaTexto(String.Empty, StringResources.GetCachedString(1276849558), 72) & StringResources.GetCachedString(1276644135)
                result = result & New String("-"c, 134) & StringResources.GetCachedString(1276644135)
                result = result & Formatacao.QuebraTexto(CStr(production.Value(StringResources.GetCachedString(1276644303))), 160, StringResources.GetCachedString(1276679867), False) & StringResources.GetCachedString(1276644135)
                '
                If forPrinter Then
                    ' The printer prefix goes in front of the finished text, so it comes before
                    ' the address block.
                    result = _printer.LinhaNormal & _printer.Compactado & result
                End If
            End If
            '
            production = Nothing
            items = Nothing
            '
            Return result

        Catch ex As System.Exception
            ' As in BuildReceipt, any exception is shown through Geral.ExibeErros and the caller
            ' can't tell it apart from a missing production.
            Geral.ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try
    End Function

End Class
