' Builds the printable text of one document, read by its number from the database, in one of two
' layouts: a graphic layout whose breaks and blocks come from cached resource strings, or a
' fixed-width text layout framed by rules of 134 dashes. Both layouts read the same main record,
' turn numeric codes into descriptions, and can add a log section when complementos is set. Only
' the graphic layout adds product images, and only the text layout honours comprimido. The result
' is built by concatenating into one string, with every label taken from
' StringResources.GetCachedString by numeric id, and any failure is reported through
' NORRARA.Geral.ExibeErros and yields an empty string.
Option Explicit On
Imports NORRARA.Formatacao
Imports NORRARA.Arquivos

Imports NORRARA.Impressao
Partial Public NotInheritable Class ReportBuilder2

    ''' <summary>
    ''' Returns the complete document text, or an empty string in two cases a caller cannot tell
    ''' apart: the main query returns no rows, or an exception is caught. grafico picks the layout;
    ''' complementos adds the log block in either layout; comprimido is read only in the text
    ''' layout.
    ''' </summary>
    Public Function BuildDocumentText(ByVal numeroDoc As String, ByVal comprimido As Boolean, ByVal grafico As Boolean, ByVal complementos As Boolean) As String
        Dim texto As String
        Dim quebra As String
        Dim descricao As String
        Dim tituloImagem As String
        Dim descricaoImagem As String
        Dim caminhoImagem As String
        Dim tipoComp As Double
        Dim resumido As Boolean
        Dim contador As Integer
        Dim rsDoc As NORRARA.Dados.Recordset
        Dim rsLog As NORRARA.Dados.Recordset
        Dim rsImagens As NORRARA.Dados.Recordset

        ' Every query, lookup and format call below runs inside this Try, so a failure anywhere
        ' discards the partial text and the method returns an empty string.
        Try
            ' All text locals start empty and the recordsets start as Nothing, so each branch
            ' concatenates from a known value and builds its output from scratch.
            descricaoImagem = String.Empty
            quebra = String.Empty
            texto = String.Empty
            descricao = String.Empty
            tituloImagem = String.Empty
            caminhoImagem = String.Empty
            rsLog = Nothing
            rsDoc = Nothing
            rsImagens = Nothing

            ' numeroDoc is placed inside the SQL text with each single quote doubled, so a number
            ' such as 12'3 is sent as 12''3. A count of zero or less returns an empty string at
            ' once, and no layout is started.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276839948) & Replace(numeroDoc, "'", "''") & StringResources.GetCachedString(1276645316), rsDoc, String.Empty, True, String.Empty, False) <= 0 Then
                Return String.Empty
            End If

            ' Graphic layout. quebra is set only here and is used as the in-block line break, so
            ' the text layout never reads it.
            If grafico Then 'impressora grafica
                quebra = StringResources.GetCachedString(1276840248)
                texto = ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276840309), True, True, True, True, False, True, False, String.Empty)
                texto &= StringResources.GetCachedString(1276840280)
                texto &= StringResources.GetCachedString(1276843705) & numeroDoc & StringResources.GetCachedString(1276679749)
                ' tipoComp is a Double from Val, so a non-numeric or empty field gives 0 and falls
                ' into the final Else. The chain also sets resumido, which later picks between the
                ' short field and the detailed block.
                tipoComp = Val(rsDoc.Value(StringResources.GetCachedString(1276843665)))
                ' Code 2 and any unlisted code set resumido to True; codes 1, 3, 4 and 5 set it to
                ' False and so get the detailed block.
                If tipoComp = 2 Then
                    descricao = StringResources.GetCachedString(1276843748)
                    resumido = True
                ElseIf tipoComp = 1 Then
                    descricao = StringResources.GetCachedString(1276684478)
                    resumido = False
                ElseIf tipoComp = 3 Then
                    descricao = StringResources.GetCachedString(1276843715)
                    resumido = False
                ElseIf tipoComp = 4 Then
                    descricao = StringResources.GetCachedString(1276843739)
                    resumido = False
                ElseIf tipoComp = 5 Then
                    descricao = StringResources.GetCachedString(1276843562)
                    resumido = False
                Else
                    descricao = StringResources.GetCachedString(1276843576)
                    resumido = True
                End If

                ' The same field is printed twice, first as its numeric value from Val and then as
                ' the description chosen above, so code 3 produces the number 3 followed by the
                ' text picked for 3.
                texto &= StringResources.GetCachedString(1276843530) & Val(rsDoc.Value(StringResources.GetCachedString(1276843665))) & StringResources.GetCachedString(1276641789) & descricao & StringResources.GetCachedString(1276679749)

                ' Only the values 0, 1 and 2 append anything; any other value, including
                ' non-numeric text read as 0 by Val only when it is truly 0, leaves this line out
                ' without error.
                Select Case Val(rsDoc.Value(StringResources.GetCachedString(1276650324)))
                    Case 0
                        texto &= StringResources.GetCachedString(1276843548)
                    Case 1
                        texto &= StringResources.GetCachedString(1276843646)
                    Case 2
                        texto &= StringResources.GetCachedString(1276843609)
                End Select
                ' This is a late-bound call looked up by name on NORRARA.Formatacao, with date format
                ' 3. Renaming that member breaks only at run time, not at compile time.
                texto &= StringResources.GetCachedString(1276843924) & Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {rsDoc.Value(StringResources.GetCachedString(1276824611)), CType(3, NORRARA.Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276679749)
                ' The bracketed part is added only when Val of its field is non-zero. Val reads
                ' just the leading number, so 0, an empty field or plain text such as abc all
                ' suppress it, while 12abc counts as 12 and shows it.
                texto &= StringResources.GetCachedString(1276844015) & rsDoc.Value(StringResources.GetCachedString(1276844030)) & If(Val(rsDoc.Value(StringResources.GetCachedString(1276685207))) = 0, String.Empty, StringResources.GetCachedString(1276641359) & rsDoc.Value(StringResources.GetCachedString(1276685207)) & StringResources.GetCachedString(1276644587)) & StringResources.GetCachedString(1276679749)
                ' Same rule as the line above, applied to a second pair of fields.
                texto &= StringResources.GetCachedString(1276843982) & rsDoc.Value(StringResources.GetCachedString(1276843993)) & If(Val(rsDoc.Value(StringResources.GetCachedString(1276843817))) = 0, String.Empty, StringResources.GetCachedString(1276641359) & rsDoc.Value(StringResources.GetCachedString(1276843817)) & StringResources.GetCachedString(1276644587)) & StringResources.GetCachedString(1276679749)

                ' Resource text that closes the header section and opens the next one; the same id
                ' is used again before the following section.
                texto &= StringResources.GetCachedString(1276838951)

                texto &= StringResources.GetCachedString(1276843829) & rsDoc.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276679749)
                texto &= StringResources.GetCachedString(1276843784) & rsDoc.Value(StringResources.GetCachedString(1276843879)) & quebra
                ' The amount goes through ReportHelper.FormatTwoDecimals with a cached mask; CStr
                ' is applied first, so the helper always receives text.
                texto &= StringResources.GetCachedString(1276843889) & ReportHelper.FormatTwoDecimals(CStr(rsDoc.Value(StringResources.GetCachedString(1276843849))), StringResources.GetCachedString(1276843871))
                texto &= StringResources.GetCachedString(1276843182)

                ' resumido was fixed by the type code above: True gives a single yes/no line,
                ' False gives the detailed block with its own code lookup.
                If resumido Then
                    ' Field value 1 selects one cached answer text, and every other value, 0
                    ' included, selects the other.
                    texto &= StringResources.GetCachedString(1276843197) & If(Val(rsDoc.Value(StringResources.GetCachedString(1276843162))) = 1, StringResources.GetCachedString(1276843248), StringResources.GetCachedString(1276843242)) & StringResources.GetCachedString(1276679749)
                Else
                    ' This Select reuses descricao, so the type description already written at the
                    ' head is replaced here; codes 10 to 90 listed below have their own texts and
                    ' every other value takes Case Else.
                    Select Case Val(rsDoc.Value(StringResources.GetCachedString(1276843262)))
                        Case 10
                            descricao = StringResources.GetCachedString(1276843214)
                        Case 20
                            descricao = StringResources.GetCachedString(1276843069)
                        Case 30
                            descricao = StringResources.GetCachedString(1276843115)
                        Case 40
                            descricao = StringResources.GetCachedString(1276843432)
                        Case 41
                            descricao = StringResources.GetCachedString(1276843454)
                        Case 50
                            descricao = StringResources.GetCachedString(1276843415)
                        Case 51
                            descricao = StringResources.GetCachedString(1276843500)
                        Case 60
                            descricao = StringResources.GetCachedString(1276843467)
                        Case 70
                            descricao = StringResources.GetCachedString(1276843316)
                        Case 90
                            descricao = StringResources.GetCachedString(1276843384)
                        Case Else
                            descricao = StringResources.GetCachedString(1276843342)
                    End Select

                    ' The mask is 65 @ characters followed by a cached suffix, built with New
                    ' String and String.Concat so the width is fixed in code.
                    texto &= StringResources.GetCachedString(1276842669) & FormatEx(descricao, String.Concat(New String("@", 65), StringResources.GetCachedString(1276641638)), False, True, False, False) & StringResources.GetCachedString(1276679749)
                    texto &= StringResources.GetCachedString(1276842631) & ReportHelper.FormatTwoDecimals(CStr(rsDoc.Value(StringResources.GetCachedString(1276842649))), StringResources.GetCachedString(1276842724)) & quebra
                    texto &= StringResources.GetCachedString(1276842733) & ReportHelper.FormatTwoDecimals(CStr(rsDoc.Value(StringResources.GetCachedString(1276842694))), StringResources.GetCachedString(1276842724)) & quebra
                    ' The inner ImpZeros gets the leading number of the description just chosen,
                    ' width argument 2; its result is appended to Val of the field from the
                    ' earlier 0/1/2 Select, and the outer ImpZeros gets that joined text with
                    ' width argument 3. With a field value of 1, the outer call receives 1
                    ' followed by the inner result.
                    texto &= StringResources.GetCachedString(1276842710) & ImpZeros(Val(rsDoc.Value(StringResources.GetCachedString(1276650324))) & ImpZeros(CStr(Val(descricao)), 2, False, True, False), 3, False, True, False) & quebra
                    texto &= StringResources.GetCachedString(1276842547) & If(Val(rsDoc.Value(StringResources.GetCachedString(1276842512))) = 1, StringResources.GetCachedString(1276843248), StringResources.GetCachedString(1276843242)) & StringResources.GetCachedString(1276679749)
                    ' Unlike the numeric tests above, this bracketed part depends on a text field:
                    ' it appears only when the field, after Trim, is not empty.
                    texto &= StringResources.GetCachedString(1276842592) & rsDoc.Value(StringResources.GetCachedString(1276842564)) & If(Trim(CStr(rsDoc.Value(StringResources.GetCachedString(1276842573)))) = String.Empty, String.Empty, StringResources.GetCachedString(1276641359) & rsDoc.Value(StringResources.GetCachedString(1276842573)) & StringResources.GetCachedString(1276644587)) & quebra
                    ' The label in front of the amount depends on whether this field equals 1; the
                    ' amount itself is always printed with the same mask.
                    texto &= If(Val(rsDoc.Value(StringResources.GetCachedString(1276842590))) = 1, StringResources.GetCachedString(1276842933), StringResources.GetCachedString(1276842922)) & ReportHelper.FormatTwoDecimals(CStr(rsDoc.Value(StringResources.GetCachedString(1276842891))), StringResources.GetCachedString(1276827914)) & quebra
                    texto &= StringResources.GetCachedString(1276842897) & ReportHelper.FormatTwoDecimals(CStr(rsDoc.Value(StringResources.GetCachedString(1276842981))), StringResources.GetCachedString(1276842724)) & StringResources.GetCachedString(1276679749)
                End If

                texto &= StringResources.GetCachedString(1276838951)
                ' Second section; the optional line below appears only when its field is non-blank
                ' after Trim.
                texto &= StringResources.GetCachedString(1276842996) & rsDoc.Value(StringResources.GetCachedString(1276842962)) & quebra
                If Trim(CStr(rsDoc.Value(StringResources.GetCachedString(1276842785)))) <> String.Empty Then
                    texto &= StringResources.GetCachedString(1276842809) & rsDoc.Value(StringResources.GetCachedString(1276842785)) & quebra
                End If
                texto &= StringResources.GetCachedString(1276679749)

                ' This is a late-bound call by name on NORRARA.Numeros, so it has the same
                ' run-time-only failure on rename as the date call.
                texto &= StringResources.GetCachedString(1276842781) & FormatEx(CStr(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsDoc.Value(StringResources.GetCachedString(1276842868))}, Nothing, Nothing, Nothing)), StringResources.GetCachedString(1276842824), False, True, False, False) & quebra
                texto &= StringResources.GetCachedString(1276842841) & ReportHelper.FormatUnitCell(CStr(rsDoc.Value(StringResources.GetCachedString(1276842161))), StringResources.GetCachedString(1276843871), False) & quebra
                texto &= StringResources.GetCachedString(1276842122) & ReportHelper.FormatUnitCell(CStr(rsDoc.Value(StringResources.GetCachedString(1276842210))), StringResources.GetCachedString(1276843871), False) & StringResources.GetCachedString(1276679749)
                ' Fixed-width masks of 10 and 50 @ characters followed by the shared suffix, the
                ' same pattern as the 65-wide mask above.
                texto &= StringResources.GetCachedString(1276842231) & FormatEx(CStr(rsDoc.Value(StringResources.GetCachedString(1276826705))), String.Concat(New String("@", 10), StringResources.GetCachedString(1276641638)), False, True, False, False) & StringResources.GetCachedString(1276679749)
                texto &= StringResources.GetCachedString(1276842184) & FormatEx(CStr(rsDoc.Value(StringResources.GetCachedString(1276842207))), String.Concat(New String("@", 50), StringResources.GetCachedString(1276641638)), False, True, False, False) & StringResources.GetCachedString(1276679749)

                ' A flag value of exactly 1 adds a fixed text block; any other value adds nothing.
                If Val(rsDoc.Value(StringResources.GetCachedString(1276842031))) = 1 Then
                    texto &= StringResources.GetCachedString(1276841987)
                End If
                texto &= StringResources.GetCachedString(1276842105) & rsDoc.Value(StringResources.GetCachedString(1276644303)) & StringResources.GetCachedString(1276679749)

                If complementos Then
                    ' The log query uses the same quote doubling as the main query. With rows,
                    ' each becomes one line; with no rows, a single cached text is written
                    ' instead.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276842475) & Replace(numeroDoc, "'", "''") & StringResources.GetCachedString(1276845728), rsLog, String.Empty, True, String.Empty, False) > 0 Then
                        texto &= StringResources.GetCachedString(1276845793)
                        Do While rsLog.EOF = False

                            ' Each log line is the first field passed through ImpEsp with 13 and
                            ' mode 0, a separator, a second field, another separator, and a marker
                            ' that appears only when the integer field equals 1.
                            texto &= ImpEsp(CStr(rsLog.Value(StringResources.GetCachedString(1276684478))), 13, CType(0, IEsp), 2) & StringResources.GetCachedString(1276644595) & rsLog.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276644595) & If(rsLog.ValueInteger(StringResources.GetCachedString(1276845635)) = 1, StringResources.GetCachedString(1276845644), String.Empty) & StringResources.GetCachedString(1276679749)

                            ' MoveNext inside the loop is what moves toward EOF; without it the
                            ' loop would never end.
                            rsLog.MoveNext()
                        Loop

                    Else
                        texto &= StringResources.GetCachedString(1276845660)
                    End If
                    texto &= StringResources.GetCachedString(1276679749)

                    ' The log recordset is released once the block is written; it is read nowhere
                    ' else in this branch.
                    rsLog = Nothing
                End If
                texto &= StringResources.GetCachedString(1276845879)

                'Imagens...
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276845229) & Replace(AppSession.Session.FieldValues.GetAttachmentStore().BuildKeyPrefix(AttachmentStore.AttachmentCategory.ImagensProdutos, numeroDoc), "'", "''") & StringResources.GetCachedString(1276845294), rsImagens, String.Empty, True, String.Empty, False) > 0 Then
                    ' contador counts recordset rows starting at 1, not images written, so it
                    ' advances even when a row's file is missing.
                    contador = 1
                    texto &= StringResources.GetCachedString(1276845252)
                    Do While rsImagens.EOF = False
                        ' The image code is parsed from the same field twice, once to extract the
                        ' file and once to load its title and description, so both calls refer to
                        ' the same attachment.
                        caminhoImagem = AppSession.Session.FieldValues.GetAttachmentStore().ExtractImageToFile(AttachmentStore.AttachmentCategory.ImagensProdutos, numeroDoc, AppSession.Session.FieldValues.GetAttachmentStore().ParseCodeNumber(CStr(rsImagens.Value(StringResources.GetCachedString(1276644844)))), Nothing, True, True, String.Empty)
                        AppSession.Session.FieldValues.GetAttachmentStore().LoadFileFields(AttachmentStore.AttachmentCategory.ImagensProdutos, numeroDoc, AppSession.Session.FieldValues.GetAttachmentStore().ParseCodeNumber(CStr(rsImagens.Value(StringResources.GetCachedString(1276644844)))), tituloImagem, descricaoImagem, String.Empty)
                        ' Only a row whose extracted file exists on disk adds anything to the
                        ' text; the others are skipped quietly.
                        If NORRARA.Arquivos.ArquivoExiste(caminhoImagem, False) Then
                            texto &= StringResources.GetCachedString(1276845169) & caminhoImagem & StringResources.GetCachedString(1276845132)
                            ' Every third row gets a different closing text. For rows 1, 2 and 3
                            ' the third uses the other one; if row 2's file is missing, row 3
                            ' still uses it after only two images, because contador counts rows.
                            texto &= tituloImagem & StringResources.GetCachedString(1276644595) & descricaoImagem & If(contador Mod 3 = 0, StringResources.GetCachedString(1276845538), StringResources.GetCachedString(1276845499))
                        End If

                        contador = contador + 1
                        rsImagens.MoveNext()
                    Loop
                End If
                ' These two texts close the image area and the whole graphic document, and are
                ' written even when no images were found.
                texto &= StringResources.GetCachedString(1276845554)
                texto &= StringResources.GetCachedString(1276835901)
            Else
                'texto...
                texto = String.Empty
                texto &= StringResources.GetCachedString(1276845515) & FormatEx(numeroDoc, StringResources.GetCachedString(1276834912), False, True, False, False) & StringResources.GetCachedString(1276839911)
                texto &= StringResources.GetCachedString(1276845315) & FormatEx(CStr(rsDoc.Value(StringResources.GetCachedString(1276842962))), StringResources.GetCachedString(1276834912), False, True, False, False) & StringResources.GetCachedString(1276837057)
                If Trim(CStr(rsDoc.Value(StringResources.GetCachedString(1276842785)))) <> String.Empty Then
                    texto &= StringResources.GetCachedString(1276845409) & FormatEx(CStr(rsDoc.Value(StringResources.GetCachedString(1276842785))), StringResources.GetCachedString(1276845376), False, True, False, False) & StringResources.GetCachedString(1276837057)
                End If
                texto &= New String("-", 134) & StringResources.GetCachedString(1276644135)
                texto &= StringResources.GetCachedString(1276845402) & FormatEx(CStr(rsDoc.Value(StringResources.GetCachedString(1276650351))), String.Concat(New String("@", 40), StringResources.GetCachedString(1276641638)), False, True, False, False) & StringResources.GetCachedString(1276836901)
                ' Same late-bound date formatting as in the graphic layout, with the same format
                ' value 3.
                texto &= StringResources.GetCachedString(1276844720) & Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {rsDoc.Value(StringResources.GetCachedString(1276824611)), CType(3, NORRARA.Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276836967) & StringResources.GetCachedString(1276644135)

                ' Same code chain as the graphic layout, except that code 2 uses a different
                ' cached text. resumido is not set here, so this layout always prints the detailed
                ' block.
                tipoComp = Val(rsDoc.Value(StringResources.GetCachedString(1276843665)))
                If tipoComp = 2 Then
                    descricao = StringResources.GetCachedString(1276844686)
                ElseIf tipoComp = 1 Then
                    descricao = StringResources.GetCachedString(1276684478)
                ElseIf tipoComp = 3 Then
                    descricao = StringResources.GetCachedString(1276843715)
                ElseIf tipoComp = 4 Then
                    descricao = StringResources.GetCachedString(1276843739)
                ElseIf tipoComp = 5 Then
                    descricao = StringResources.GetCachedString(1276843562)
                Else
                    descricao = StringResources.GetCachedString(1276843576)
                End If

                texto &= StringResources.GetCachedString(1276844698) & FormatEx(descricao, String.Concat(New String("@", 40), StringResources.GetCachedString(1276641638)), False, True, False, False) & StringResources.GetCachedString(1276839607)
                ' As in the graphic layout, only 0, 1 and 2 append text; other values add nothing.
                Select Case Val(rsDoc.Value(StringResources.GetCachedString(1276650324)))
                    Case 0
                        texto &= StringResources.GetCachedString(1276844784)
                    Case 1
                        texto &= StringResources.GetCachedString(1276844598)
                    Case 2
                        texto &= StringResources.GetCachedString(1276844660)
                End Select
                texto &= StringResources.GetCachedString(1276844986) & FormatEx(CStr(rsDoc.Value(StringResources.GetCachedString(1276843879))), StringResources.GetCachedString(1276844944), False, True, False, False) & StringResources.GetCachedString(1276844959)
                texto &= StringResources.GetCachedString(1276845037) & ReportHelper.FormatTwoDecimals(CStr(rsDoc.Value(StringResources.GetCachedString(1276843849))), StringResources.GetCachedString(1276843871)) & StringResources.GetCachedString(1276845003)
                texto &= StringResources.GetCachedString(1276644135)

                ' Here the paired fields are always printed in fixed-width masks. The graphic
                ' layout's rule of leaving out the bracketed part when the value is zero or blank
                ' does not apply.
                texto &= StringResources.GetCachedString(1276845014) & FormatEx(CStr(rsDoc.Value(StringResources.GetCachedString(1276685207))), StringResources.GetCachedString(1276829225), False, True, False, False) & StringResources.GetCachedString(1276645201)
                texto &= FormatEx(CStr(rsDoc.Value(StringResources.GetCachedString(1276844030))), String.Concat(New String("@", 40), StringResources.GetCachedString(1276641638)), False, True, False, False) & StringResources.GetCachedString(1276844845)
                texto &= StringResources.GetCachedString(1276844861) & FormatEx(CStr(rsDoc.Value(StringResources.GetCachedString(1276843817))), StringResources.GetCachedString(1276829225), False, True, False, False) & StringResources.GetCachedString(1276645201)
                texto &= FormatEx(CStr(rsDoc.Value(StringResources.GetCachedString(1276843993))), String.Concat(New String("@", 40), StringResources.GetCachedString(1276641638)), False, True, False, False) & StringResources.GetCachedString(1276844845)
                texto &= StringResources.GetCachedString(1276844824) & FormatEx(CStr(rsDoc.Value(StringResources.GetCachedString(1276842564))), StringResources.GetCachedString(1276680976), False, True, False, False) & StringResources.GetCachedString(1276645201)
                texto &= FormatEx(CStr(rsDoc.Value(StringResources.GetCachedString(1276842573))), String.Concat(New String("@", 40), StringResources.GetCachedString(1276641638)), False, True, False, False) & StringResources.GetCachedString(1276844917)
                texto &= If(Val(rsDoc.Value(StringResources.GetCachedString(1276842590))) = 1, StringResources.GetCachedString(1276844884), StringResources.GetCachedString(1276844874)) & ReportHelper.FormatTwoDecimals(CStr(rsDoc.Value(StringResources.GetCachedString(1276842891))), StringResources.GetCachedString(1276827914)) & StringResources.GetCachedString(1276844917)
                texto &= StringResources.GetCachedString(1276844197) & ReportHelper.FormatTwoDecimals(CStr(rsDoc.Value(StringResources.GetCachedString(1276842981))), StringResources.GetCachedString(1276842724)) & StringResources.GetCachedString(1276839933)

                ' Same code-to-description table as the detailed graphic block, so a change to one
                ' table should be made to the other.
                Select Case Val(rsDoc.Value(StringResources.GetCachedString(1276843262)))
                    Case 10
                        descricao = StringResources.GetCachedString(1276843214)
                    Case 20
                        descricao = StringResources.GetCachedString(1276843069)
                    Case 30
                        descricao = StringResources.GetCachedString(1276843115)
                    Case 40
                        descricao = StringResources.GetCachedString(1276843432)
                    Case 41
                        descricao = StringResources.GetCachedString(1276843454)
                    Case 50
                        descricao = StringResources.GetCachedString(1276843415)
                    Case 51
                        descricao = StringResources.GetCachedString(1276843500)
                    Case 60
                        descricao = StringResources.GetCachedString(1276843467)
                    Case 70
                        descricao = StringResources.GetCachedString(1276843316)
                    Case 90
                        descricao = StringResources.GetCachedString(1276843384)
                    Case Else
                        descricao = StringResources.GetCachedString(1276843342)
                End Select

                texto &= StringResources.GetCachedString(1276844216) & FormatEx(descricao, String.Concat(New String("@", 65), StringResources.GetCachedString(1276641638)), False, True, False, False) & StringResources.GetCachedString(1276837057)
                texto &= StringResources.GetCachedString(1276844182) & ReportHelper.FormatTwoDecimals(CStr(rsDoc.Value(StringResources.GetCachedString(1276842649))), StringResources.GetCachedString(1276842724)) & StringResources.GetCachedString(1276839820)
                texto &= StringResources.GetCachedString(1276844268) & ReportHelper.FormatTwoDecimals(CStr(rsDoc.Value(StringResources.GetCachedString(1276842694))), StringResources.GetCachedString(1276842724)) & StringResources.GetCachedString(1276839820)
                ' Same nested ImpZeros build as in the graphic layout, fed by the description just
                ' chosen above.
                texto &= StringResources.GetCachedString(1276844225) & ImpZeros(Val(rsDoc.Value(StringResources.GetCachedString(1276650324))) & ImpZeros(CStr(Val(descricao)), 2, False, True, False), 3, False, True, False) & StringResources.GetCachedString(1276839820)
                texto &= StringResources.GetCachedString(1276844245) & If(Val(rsDoc.Value(StringResources.GetCachedString(1276842512))) = 1, StringResources.GetCachedString(1276843248), StringResources.GetCachedString(1276843242)) & StringResources.GetCachedString(1276837057)
                texto &= New String("-", 134) & StringResources.GetCachedString(1276644135)

                ' Same late-bound number formatting as the graphic layout, here wrapped in
                ' FormatEx with the same cached mask.
                texto &= StringResources.GetCachedString(1276844079) & FormatEx(CStr(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rsDoc.Value(StringResources.GetCachedString(1276842868))}, Nothing, Nothing, Nothing)), StringResources.GetCachedString(1276842824), False, True, False, False) & StringResources.GetCachedString(1276839911)
                texto &= StringResources.GetCachedString(1276844037) & ReportHelper.FormatUnitCell(CStr(rsDoc.Value(StringResources.GetCachedString(1276842161))), StringResources.GetCachedString(1276843871), False) & StringResources.GetCachedString(1276839911)
                texto &= StringResources.GetCachedString(1276844061) & ReportHelper.FormatUnitCell(CStr(rsDoc.Value(StringResources.GetCachedString(1276842210))), StringResources.GetCachedString(1276843871), False) & StringResources.GetCachedString(1276837057)

                texto &= StringResources.GetCachedString(1276844149) & FormatEx(CStr(rsDoc.Value(StringResources.GetCachedString(1276826705))), String.Concat(New String("@", 10), StringResources.GetCachedString(1276641638)), False, True, False, False) & StringResources.GetCachedString(1276839933)
                texto &= StringResources.GetCachedString(1276844115) & FormatEx(CStr(rsDoc.Value(StringResources.GetCachedString(1276842207))), String.Concat(New String("@", 50), StringResources.GetCachedString(1276641638)), False, True, False, False) & StringResources.GetCachedString(1276839933)

                ' Same flag rule as the graphic layout: only the value 1 adds the extra text.
                If Val(rsDoc.Value(StringResources.GetCachedString(1276842031))) = 1 Then
                    texto &= StringResources.GetCachedString(1276844457)
                End If

                texto &= New String("-", 134) & StringResources.GetCachedString(1276644135)
                texto &= StringResources.GetCachedString(1276835880) & rsDoc.Value(StringResources.GetCachedString(1276644303)) & StringResources.GetCachedString(1276644135)
                texto &= New String("-", 134) & StringResources.GetCachedString(1276644135)

                If complementos Then
                    ' The log block mirrors the graphic one, but every line ends with the text
                    ' line end, and both the rows case and the empty case close with a dash rule.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276842475) & Replace(numeroDoc, "'", "''") & StringResources.GetCachedString(1276845728), rsLog, String.Empty, True, String.Empty, False) > 0 Then
                        texto &= StringResources.GetCachedString(1276844513)
                        Do While rsLog.EOF = False

                            ' Same line build as the graphic log: ImpEsp with 13 on the first
                            ' field, the second field, and a marker only when the integer field is
                            ' 1.
                            texto &= ImpEsp(CStr(rsLog.Value(StringResources.GetCachedString(1276684478))), 13, CType(0, IEsp), 2) & StringResources.GetCachedString(1276644595) & rsLog.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276644595) & If(rsLog.ValueInteger(StringResources.GetCachedString(1276845635)) = 1, StringResources.GetCachedString(1276845644), String.Empty) & StringResources.GetCachedString(1276644135)

                            rsLog.MoveNext()
                        Loop
                        texto &= New String("-", 134) & StringResources.GetCachedString(1276644135)
                    Else
                        texto &= StringResources.GetCachedString(1276844325)
                        texto &= New String("-", 134) & StringResources.GetCachedString(1276644135)
                    End If
                    rsLog = Nothing
                End If

                ' Compression is applied last, by putting the printer's LinhaNormal and Compactado
                ' texts in front of the finished text, so every line of the text layout comes
                ' after them.
                If comprimido Then 'Se for Com Comporessao.
                    texto = _printer.LinhaNormal & _printer.Compactado & texto
                End If
            End If

            ' Graphic and text results both leave through this single Return.
            Return texto
        Catch ex As Exception
            ' The error is shown to the user here and not rethrown, so callers only see the empty
            ' string.
            NORRARA.Geral.ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try

    End Function

End Class
