' Draws one bank-slip label onto the shared PdfCreator() page: a left section between x=10 and
' x=140 and a right-hand stub that starts at x=145 and runs to the right margin. The two are split
' by a dotted vertical line at 142.5 and closed by a dotted horizontal line near the bottom. Every
' vertical position comes from dm (5 plus GetExtraPageHeight) or from dm plus GetScaledPageHeight,
' and horizontal positions in a row come from a running offset di. Font, alignment and draw colour
' are state held by PdfCreator(), so each cell sets them again before it draws. Text comes from
' RecordSource() getters, session address fields and StringResources, and two EAN-13 images are
' saved to temp JPEG files before they are placed.
Partial Public NotInheritable Class BankSlipRenderer

    ''' <summary>
    ''' Draws the whole label in one pass and returns True when it gets to the end; there is no Try
    ''' block, so any failure from the PDF calls, the barcode builder or the image save goes to the
    ''' caller as an exception. am is appended to the heading of both sections, and its first 12
    ''' characters feed the stub barcode.
    ''' </summary>
    Private Function DrawLabel(ByVal am As String, ByVal an As String, ByVal [as] As String) As Boolean
        ' ce, by, ba and cf are reused for every element as the horizontal position, vertical
        ' position, width and height passed to PDFCell, PDFDrawRectangle and PDFImage; each
        ' element sets the ones it needs first.
        Dim ba, by, ce, cf As Double
        Dim df As String
        Dim dg As Integer
        ' Running horizontal offset inside a row of boxes: each box adds its width plus a 1.2 gap,
        ' and a new row resets it to 0. As a Double local it starts at 0.
        Dim di As Double

        ' Width of the right-hand stub, fixed once from dw below and used for every stub row.
        Dim dk As Double
        Dim dm As Double
        Dim dr() As String
        Dim ds As Integer
        Dim Cnpj_cedente, WDY_PESSOA_CEDENTE, du1, dv1 As String
        Dim dw As Double
        ' dw is the page width less 10. With a page width of 297, dw = 287, so dk = 147 and the
        ' stub spans 145 to 292, leaving the same 5 margin on the right as the bottom line starts
        ' with on the left.
        dw = PdfCreator().PDFGetPageWidth_OnScale - 10
        'Insere regua de corte
        dk = dw - 140

        ' Top of the label. Every row is placed relative to dm, so GetExtraPageHeight moves the
        ' whole label down as one piece.
        dm = 5 + GetExtraPageHeight()
        PdfCreator().SetLineWidth(0.1)

        'Insere titulo ficha de compensacao
        ce = 10 : by = dm : cf = 5 : ba = 140
        ' Title across the top of the left section: x=10, width 140, bold 10 point, on the same y
        ' as the stub title.
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 10, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686117), ce, by, ba, cf, "", 3)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 8, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")

        'Insere recibo sacado
        ce = 60
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 4, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        ' Header text lines sit at x=60 in 4 point. This first one is at by, and every optional
        ' line after it goes 2 lower for each line already printed (by + 2*dg).
        PdfCreator().PDFCell(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276645214)), ce, by, ba, cf, "", 3)

        ' dg counts printed header lines. It starts at 1, so the first optional line lands at
        ' by+2, and it only grows when something was printed. With the first pair empty, du1 moves
        ' up to by+2 and leaves no gap.
        dg = 1
        WDY_PESSOA_CEDENTE = AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276679521))
        Cnpj_cedente = AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276679439))
        Dim IPF As Boolean
        ' IPF is True only when the field's numeric value is exactly 1. It chooses between
        ' Formata_CPF and Formata_CNPJ here and between the two label prefixes of the second pair.
        IPF = NORRARA.Numeros.Val(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276682126))) = 1
        Dim DISTING_TEXT As Integer
        ' Shift for the second item of a pair: it shares the first item's y but starts 16 further
        ' right, at x=76.
        DISTING_TEXT = 16
        ' Either field alone is enough to use up a line; dg advances once for the pair, not once
        ' per field.
        If WDY_PESSOA_CEDENTE <> String.Empty OrElse Cnpj_cedente <> String.Empty Then
            If WDY_PESSOA_CEDENTE <> String.Empty Then
                PdfCreator().PDFCell(WDY_PESSOA_CEDENTE, ce, by + (2 * dg), ba, cf, "", 3)
            End If
            If Cnpj_cedente <> String.Empty Then
                PdfCreator().PDFCell(If(IPF, StringResources.GetCachedString(1276681681) & NORRARA.Formatacao.Formata_CPF(Cnpj_cedente), StringResources.GetCachedString(1276681517) & NORRARA.Formatacao.Formata_CNPJ(Cnpj_cedente)), ce + DISTING_TEXT, by + (2 * dg), ba, cf, "", 3)
            End If
            dg += 1
        End If

        du1 = AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276679533))
        dv1 = AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276679450))

        ' Same pairing as above. Here the IPF-chosen prefix goes in front of dv1 unformatted,
        ' while Cnpj_cedente above goes through the CPF or CNPJ formatter.
        If du1 <> String.Empty OrElse dv1 <> String.Empty Then
            If du1 <> String.Empty Then PdfCreator().PDFCell(du1, ce, by + (2 * dg), ba, cf, "", 3)
            If dv1 <> String.Empty Then PdfCreator().PDFCell(If(IPF, StringResources.GetCachedString(1275674328), StringResources.GetCachedString(1275674174)) & dv1, ce + DISTING_TEXT, by + (2 * dg), ba, cf, "", 3)
            dg += 1
        End If

        df = AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276681375))
        ' In a single-line If the statement after the colon belongs to the If, so dg grows only
        ' when df was printed.
        If df <> String.Empty Then PdfCreator().PDFCell(df, ce, by + (2 * dg), ba, cf, "", 3) : dg += 1

        df = AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276681437))
        If df <> String.Empty Then PdfCreator().PDFCell(df, ce, by + (2 * dg), ba, cf, "", 3) : dg += 1

        ' Logo box: width 30 placed at x = 135 - 30 = 105, so its right edge is at 135. by goes
        ' back to dm, so the logo sits beside the header lines.
        ba = 30
        ce = 135 - ba
        by = dm
        'Cede INSERE LOGO
        PdfCreator().PDFImage(NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & RecordSource().gfs(), ce, by + 1, ba, 0, "")

        'Insere recibo do pagador
        ce = 10 : by = by + 2 + 5 + 1.2
        cf = 5 : ba = 130
        ' Heading row at dm + 8.2, 5 point bold, with am appended to the cached text; the stub
        ' repeats this row at the same height.
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686082) & am, ce, by, ba, cf, "", 3)

        ' Value box of the heading row: inset 0.6 from x=10 and 2 below the heading, so the text
        ' lands at dm + 10.8.
        ce = 10.6 : by += 2 : ba = 133.8
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        df = RecordSource().GetTradeName()
        ' Drops one character at a time from the end until the 6 point Helvetica width fits in ba
        ' - 3.6. With ba = 133.8 the text may be at most 130.2 wide. An empty string has width 0,
        ' so the loop ends at once.
        While PdfCreator().PDFGetStringWidthMM(df, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.faNenhum, 6) > (ba - 0.6) - 3
            df = Left(df, Len(df) - 1)
        End While
        PdfCreator().PDFCell(df, ce, by + 0.6, ba, cf, "", 5)
        ' The frame is 130 wide at dm + 15.2. Every later box keeps the same offsets from its
        ' row's by: label at by, value text at by + 2.6, frame at by + 7.
        ce = 10 : by += 5 : ba = 130
        PdfCreator().PDFDrawRectangle(ce, by, ba, 5, "")

        'Insere codigo OP
        Dim ab As Short = 26
        ' Address box with no label: 104 wide (130 - 26). The 26 is the width of the document box
        ' to its right, and the two share the edge at x=114.
        ce = 10 : cf = 5 : ba = 130 - ab
        ' Stepping back 2 puts by at dm + 13.2, so the address text is at dm + 15.8 and its frame
        ' at dm + 20.2, in line with the document box drawn next.
        by -= 2
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)

        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        ' Street address, street, number and ZIP code joined with cached separators and trimmed,
        ' then cut by the loop below to 104 - 3.6 = 100.4 wide.
        df = Trim((Trim(RecordSource().GetStreetAddress()) & StringResources.GetCachedString(1275685920) & Trim(RecordSource().GetStreet()) & StringResources.GetCachedString(1276641789) & Trim(RecordSource().GetAddressNumber()) & StringResources.GetCachedString(1276685616) & RecordSource().GetZipCode()))
        While PdfCreator().PDFGetStringWidthMM(df, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.faNenhum, 6) > (ba - 0.6) - 3
            df = Left(df, Len(df) - 1)
        End While
        PdfCreator().PDFCell(df, ce + 0.6, by + 0.6 + 2, ba, cf, "", 5)
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2

        ba = ab
        ' Document box: x = 140 - 26 = 114, so it ends on the left section's right edge at 140.
        ce = 140 - ba
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        ' The label is chosen by how many characters So_Numeros leaves in GetFormattedDocument: 11 or fewer, or
        ' more. The stub applies the same rule, so both sections agree.
        PdfCreator().PDFCell(If(Len(NORRARA.Formatacao.So_Numeros(RecordSource().GetFormattedDocument(), False)) <= 11, StringResources.GetCachedString(1276837341), StringResources.GetCachedString(1276896832)) & StringResources.GetCachedString(1276955847) & RecordSource().GetFormattedDocument(), ce + 0.6, by + 0.6 + 2, ba, cf, "", 5)
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2
        by += 5
        di = 0
        cf = 5
        ' After the 5 added above, by is dm + 18.2, and adding 10.2 gives dm + 28.4 for the next
        ' row: 3.2 below the bottom of the last frame (dm + 25.2).
        by = by + 2 + 1.2 + 5 + 2
        ' First of seven boxes in this row, 12 wide at x=10. With the widths below and the 1.2
        ' gaps, the boxes start at 10, 23.2, 39.8, 57, 76.2, 94.8 and 112, and the last one ends
        ' at 130.
        ce = 10 : ba = 12
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685936), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        ' Parcel number and parcel count joined with a cached separator.
        PdfCreator().PDFCell(RecordSource().GetParcelNumber() & StringResources.GetCachedString(1276651139) & RecordSource().GetParcelCount(), ce + 0.6, by + 0.6 + 2, ba, cf, "", 5)
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2

        ' From here on each box's x is 10 + di. This one is 15.4 wide and holds the search code
        ' and its barcode.
        ce = 10 + di : ba = 15.4
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685890), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        df = RecordSource().GetLastSearchCode()
        ' Cuts the search code to 15.4 - 3.6 = 11.8 wide; the same cut string is both printed and
        ' encoded.
        While PdfCreator().PDFGetStringWidthMM(df, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.faNenhum, 6) > (ba - 0.6) - 3
            df = Left(df, Len(df) - 1)
        End While

        Dim tBarCode As New NORRARA.Barcode
        Dim Imagem As String
        ' New temp file path for the barcode image; the path is built in a separate call, not from
        ' the PDF state.
        Imagem = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276648220), StringResources.GetCachedString(1276651383), False, "")
        ' The text was already cut to fit the cell, so characters dropped by the width loop are
        ' missing from the bars too. CLng rounds fractions. The result is padded by ImpZeros to
        ' the 12 data digits EAN-13 takes; the thirteenth is the check digit.
        Using bcImg As System.Drawing.Image = tBarCode.EAN13(NORRARA.Formatacao.ImpZeros(CStr(CLng(NORRARA.Numeros.Val(df))), 12, False, True, False), 300, 150, False, "", "")
            ' The image is saved as JPEG inside Using, so it is disposed before PDFImage reads the
            ' file.
            bcImg.Save(Imagem, System.Drawing.Imaging.ImageFormat.Jpeg)
        End Using

        ' The barcode fills the frame area of the box (y = by + 7, 15.4 wide, 5 tall) in place of
        ' a drawn border.
        PdfCreator().PDFImage(Imagem, ce, by + 5 + 2, ba, 5, "")

        ' Draws a white rectangle inset 2 at the sides and 1 from the top (11.4 by 3) over the
        ' middle of the barcode. The mode and colour are reset to mdCopy and 0 right after, so the
        ' later frames come out black again.
        PdfCreator().SetDrawColor(&HFFFFFF)
        PdfCreator().SetDrawMode(NORRARA.PDF.PDFCreator.PDFDrawMd.mdNormal)
        PdfCreator().PDFDrawRectangle(ce + 2, by + 5 + 2 + 1, ba - 4, 3, "")
        PdfCreator().SetDrawMode(NORRARA.PDF.PDFCreator.PDFDrawMd.mdCopy)
        PdfCreator().SetDrawColor(0)
        ' Only this value is left-aligned; centring is restored just after so the next box starts
        ' from the usual state.
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alLeft)
        PdfCreator().PDFCell(df, ce + 0.6, by + 0.6 + 2, ba, cf, "", 5)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        di += ba + 1.2

        ce = 10 + di : ba = 16
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685901), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        ' Due date as DDMMAAAA.
        PdfCreator().PDFCell(NORRARA.Formatacao.Formata_Data(RecordSource().GetDueDate(), NORRARA.Formatacao.FormatoDatas.DDMMAAAA), ce + 0.6, by + 0.6 + 2, ba, cf, "", 5)
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2

        ce = 10 + di : ba = 18
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685984), ce, by, ba, cf, "", 3)
        ' Amounts are right-aligned and placed at ce without the 0.6 inset the centred values use,
        ' so they meet the frame's right side.
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alRight)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        ' Total amount with 2 decimal places.
        PdfCreator().PDFCell(NORRARA.Formatacao.Formata_Numeros(RecordSource().GetTotalAmount(), 2, False, ""), ce, by + 0.6 + 2, ba, cf, "", 5)
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2

        ce = 10 + di : ba = 17.4
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686006), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        PdfCreator().PDFCell(RecordSource().GetReference(), ce + 0.6, by + 0.6 + 2, ba, cf, "", 5)
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2

        ce = 10 + di : ba = 16
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685955), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        ' Birth date, same format as the due date.
        PdfCreator().PDFCell(NORRARA.Formatacao.Formata_Data(RecordSource().GetBirthDate(), NORRARA.Formatacao.FormatoDatas.DDMMAAAA), ce + 0.6, by + 0.6 + 2, ba, cf, "", 5)
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2

        ce = 10 + di : ba = 18
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685968), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alRight)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        ' Balance, right-aligned the same way as the total above.
        PdfCreator().PDFCell(NORRARA.Formatacao.Formata_Numeros(RecordSource().GetBalance(), 2, False, ""), ce, by + 0.6 + 2, ba, cf, "", 5)
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2
        'PARCELA
        di = 0
        cf = 5
        ' Description block starts at dm + 37.4, one row (9) below the boxes. It is 135 wide (140
        ' - 0 - 5), and the lines inside are cut to 130.
        by = by + 2 + 5 + 2
        ce = 10 + di : ba = 140 - di - 5
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 4, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        ' The 50 spaces push the document number away from the first caption inside the single
        ' centred 4 point cell.
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686308) & Space(50) & StringResources.GetCachedString(1276894784) & RecordSource().GetDocumentNumber(), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        ' The GetObservation part is joined with the separator only when it is non-empty. The two Replace
        ' calls turn both alternative delimiters into that same separator, so the Split below
        ' yields one entry per printed row.
        df = Replace(Trim(RecordSource().GetDescriptionText(True)) & If(Trim(RecordSource().GetObservation(True)) = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & Trim(RecordSource().GetObservation(True)), StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135))
        df = Replace(df, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135))

        ' Taking 1.2 off makes the first text row dm + 38.8 (by + 0.6 + 2), and each further row
        ' is 2 lower.
        by = by - 1.2
        'LOOP
        dr = Split(df, StringResources.GetCachedString(1276644135))
        If dr IsNot Nothing Then
            ' Forces exactly 11 entries. Text beyond the eleventh piece is dropped, and missing
            ' entries become Nothing, which Trim turns into an empty string. So all 11 rows are
            ' always stepped, and the block takes 22 vertically whatever its content.
            ReDim Preserve dr(11 - 1)
            For ds = 0 To UBound(dr)
                df = Trim(dr(ds))
                ' The limit here is the full cell width ba - 5 (130), without the 3.6 margin used
                ' by the single-value boxes.
                While PdfCreator().PDFGetStringWidthMM(df, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.faNenhum, 6) > (ba - 5)
                    df = Left(df, Len(df) - 1)
                End While
                PdfCreator().PDFCell(df, ce, by + 0.6 + 2, ba - 5, cf, "", 5)
                by += 2
            Next
        End If

        by += 1.2
        di += ba + 1.2

        di = 0
        cf = 5
        ' Bottom row anchored to the page: labels at dm + H - 20 and frames at dm + H - 13, so
        ' they end at dm + H - 8, 3 above the dotted line at dm + H - 5 (H is
        ' GetScaledPageHeight).
        by = dm + GetScaledPageHeight() - 5 - 5 - 10
        ' Three label-and-frame boxes with no value text. The widths are 20, 18.4 and 140 - 40.8 -
        ' 10 = 89.2, starting at 10, 31.2 and 50.8, so the last one ends at 140.
        ce = 10 + di : ba = 20
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686274), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2

        ce = 10 + di : ba = 18.4
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686291), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2

        ce = 10 + di : ba = 140 - di - 10
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686371), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")


        di += ba + 1.2
        'Regua de corte
        PdfCreator().SetLineWidth(0.1)
        PdfCreator().SetLineColor(0)
        PdfCreator().SetLineWidth(0.1)
        'Insere recibo do pagador
        ce = 145 : by = dm
        ' Stub column: every stub box starts at x=145, and a full-width one uses dk.
        cf = 5 : ba = dk

        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 8, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686342), ce, by, ba, cf, "", 3)

        ' Same heading height as the left section (dm + 8.2), with the same cached text and am.
        ce = 145 : by = by + 2 + 5 + 1.2
        cf = 5 : ba = dk


        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686082) & am, ce, by, ba, cf, "", 3)


        ' Stub copy of the GetTradeName text, inset 0.6 and dk - 1.2 wide, so the text is cut at dk - 4.8.
        ce = 145.6 : by += 2 : ba = dk - 1.2

        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        df = RecordSource().GetTradeName()
        While PdfCreator().PDFGetStringWidthMM(df, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.faNenhum, 6) > (ba - 0.6) - 3
            df = Left(df, Len(df) - 1)
        End While
        PdfCreator().PDFCell(df, ce, by + 0.6, ba, cf, "", 5)
        ' Frame of the trade-name box, at dm + 15.2 across the full stub width.
        ce = 145 : by += 5
        ba = dk
        ba = dk
        PdfCreator().PDFDrawRectangle(ce, by, ba, 5, "")

        di = 0
        cf = 5
        ' by becomes dm + 18.4 for the first stub row of boxes; later stub rows follow 10.2 apart.
        by = by + 2 + 1.2
        ce = 145 + di : ba = 20
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685901), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        PdfCreator().PDFCell(NORRARA.Formatacao.Formata_Data(RecordSource().GetDueDate(), NORRARA.Formatacao.FormatoDatas.DDMMAAAA), ce + 0.6, by + 0.6 + 2, ba, cf, "", 5)
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2
        ' ba = dk - di makes the second box end exactly at 145 + dk, the stub's right edge,
        ' whatever dk is.
        ce = 145 + di : ba = dk - di
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        ' Same 11-digit rule as the left section, but only the caption is chosen here; the
        ' document text goes in its own cell below.
        PdfCreator().PDFCell(If(Len(NORRARA.Formatacao.So_Numeros(RecordSource().GetFormattedDocument(), False)) <= 11, StringResources.GetCachedString(1276837341), StringResources.GetCachedString(1276896832)), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        PdfCreator().PDFCell(RecordSource().GetFormattedDocument(), ce + 0.6, by + 0.6 + 2, ba, cf, "", 5)
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2

        di = 0
        cf = 5
        ' Second stub row at dm + 28.6: parcel number and count, then reference.
        by = by + 2 + 1.2 + 5 + 2
        ce = 145 + di : ba = 20
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685936), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        PdfCreator().PDFCell(RecordSource().GetParcelNumber() & StringResources.GetCachedString(1276651139) & RecordSource().GetParcelCount(), ce + 0.6, by + 0.6 + 2, ba, cf, "", 5)
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2

        ce = 145 + di : ba = dk - di
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686006), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        PdfCreator().PDFCell(RecordSource().GetReference(), ce + 0.6, by + 0.6 + 2, ba, cf, "", 5)
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2

        di = 0
        cf = 5
        ' Third stub row at dm + 38.8: birth date, then balance.
        by = by + 2 + 1.2 + 5 + 2
        ce = 145 + di : ba = 20
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685955), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        PdfCreator().PDFCell(NORRARA.Formatacao.Formata_Data(RecordSource().GetBirthDate(), NORRARA.Formatacao.FormatoDatas.DDMMAAAA), ce + 0.6, by + 0.6 + 2, ba, cf, "", 5)
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2

        ce = 145 + di : ba = dk - di
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686189), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alRight)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        ' Balance right-aligned at ce like the amounts in the left section; centring is restored
        ' on the next line.
        PdfCreator().PDFCell(NORRARA.Formatacao.Formata_Numeros(RecordSource().GetBalance(), 2, False, ""), ce, by + 0.6 + 2, ba, cf, "", 5)
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        di += ba + 1.2
        di = 0
        cf = 5
        ce = 155
        ' Stub barcode block: y = dm + H - 27, x = 155.
        by = dm + GetScaledPageHeight() - 5 - 10 - 12

        Dim tBarCodeRecibo As New NORRARA.Barcode
        Dim ImagemRecibo As String
        ' Separate temp file for the stub barcode, built and disposed the same way as the first
        ' one.
        ImagemRecibo = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276648220), StringResources.GetCachedString(1276651383), False, "")
        ' Encodes the first 12 characters of am, padded by ImpZeros to 12; a shorter am is taken
        ' whole by Left before padding.
        Using bcImgRecibo As System.Drawing.Image = tBarCodeRecibo.EAN13(NORRARA.Formatacao.ImpZeros(Left(am, 12), 12, False, True, False), 300, 150, False, "", "")
            bcImgRecibo.Save(ImagemRecibo, System.Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        ' ba is not reset before this call, so the image width is the dk - 21.2 left over from the
        ' balance box. It is 4 tall and placed at dm + H - 21.
        PdfCreator().PDFImage(ImagemRecibo, ce, by + 5 + 1, ba, 4, "")
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 4, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        ' The same 12-digit string printed in 4 point at x=168, 2 above by, so it sits above the
        ' image.
        PdfCreator().PDFCell(NORRARA.Formatacao.ImpZeros(Left(am, 12), 12, False, True, False), ce + 13, by - 2, ba, cf, "", 5)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")

        di = 0
        cf = 5
        ' Stub bottom row on the same y as the left one. The widths are 13, 13 and dk - 28.4 -
        ' 0.6, starting at 145, 159.2 and 173.4, so the last box stops 0.6 short of the stub edge.
        by = dm + GetScaledPageHeight() - 5 - 5 - 10
        ce = 145 + di : ba = 13
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 4, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686274), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2
        ce = 145 + di : ba = 13
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 4, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686291), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2

        ce = 145 + di : ba = dk - di - 0.6
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 4, NORRARA.PDF.PDFCreator.PDFFontStl.flBold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686371), ce, by, ba, cf, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.alCenter)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.ftHelvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.flRegular, "")
        PdfCreator().PDFDrawRectangle(ce, by + 5 + 2, ba, 5, "")

        di += ba + 1.2
        'DESENHA AS LINHAS DIVISÓRIAS
        ce = 142.5 : cf = GetScaledPageHeight() - 5 : by = dm
        PdfCreator().SetLineStyle(NORRARA.PDF.PDFCreator.PDFStyleLgn.flDot)
        PdfCreator().PDFDrawLineVer(ce, by, cf)
        ' The dotted style is switched back to flNext after each line so that other drawing is not
        ' affected.
        PdfCreator().SetLineStyle(NORRARA.PDF.PDFCreator.PDFStyleLgn.flNext)
        ' Dotted horizontal line at dm + H - 5 from x=5, dw long, so it ends 5 short of the page
        ' width.
        ce = 5 : by = dm + GetScaledPageHeight() - 5 : ba = dw
        PdfCreator().SetLineStyle(NORRARA.PDF.PDFCreator.PDFStyleLgn.flDot)
        PdfCreator().PDFDrawLineHor(ce, by, ba)
        PdfCreator().SetLineStyle(NORRARA.PDF.PDFCreator.PDFStyleLgn.flNext)

        ' The only return point; earlier problems surface as exceptions, not as False.
        Return True
    End Function

End Class
