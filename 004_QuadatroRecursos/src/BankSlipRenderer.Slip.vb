' Draws a two-column form onto the current PDF page and returns True. The left column is 63 units
' wide at x 12. The right column starts 5 units past it and fills the page less a 5-unit right
' margin. Each block sets alignment and font on PdfCreator, draws a caption cell, optionally a
' value cell, then an outline rectangle, and moves on by adding to a running x (through offset) or
' a running y (through gap and fieldHeight). Values come from RecordSource(), AppSession field
' values and the slipCode argument, while every caption comes from StringResources. The right
' column also renders two EAN-13 barcodes to temporary JPEG files and places them as images. The
' method ends with dashed cut lines, positioned from GetExtraPageHeightDecimal,
' GetScaledPageHeight and GetRoundedPageHeight.
Partial Public NotInheritable Class BankSlipRenderer
    ''' <summary>
    ''' Draws the whole form top to bottom in one pass. slipCode is appended to one left-column
    ''' caption, and its first 12 characters feed the second barcode and the caption beside it.
    ''' Reaching the end returns True. Any exception from measuring, drawing, barcode generation or
    ''' saving an image propagates to the caller.
    ''' </summary>
    Private Function DrawSlip(ByVal slipCode As String, ByVal extraText As String, ByVal otherText As String) As Boolean
        Dim cellWidth As Double, y As Double, x As Double
        Dim fieldHeight As Short
        Dim offset As Double, cellHeight As Double
        Dim gap As Short
        Dim leftWidth As Double
        Dim text As String
        Dim rightWidth As Double, top As Double
        Dim fontSize As Integer
        Dim documentText As String
        Dim lines As String()
        Dim lineIndex As Integer
        ' Widths are in PdfCreator's page scale. usableWidth removes the 12-unit left margin and
        ' the 5-unit right margin, so a 210-wide page leaves 193.
        Dim pageWidth As Double = PdfCreator().PDFGetPageWidth_OnScale
        Dim usableWidth As Double = PdfCreator().PDFGetPageWidth_OnScale - 12 - 5
        ' Coluna 1 - Largura
        leftWidth = 63
        ' Coluna 2 - Largura
        rightWidth = usableWidth - leftWidth
        ' top is the reference y for the whole form. Both columns start their first caption at top
        ' - 3, and the upper cut line is drawn at top - 2.5.
        top = CDbl(GetExtraPageHeightDecimal()) + 2.5
        ' These spacing values belong to the left column only. The right column switches to
        ' fieldHeight 5 and gap 2 before drawing its first block.
        fieldHeight = 4
        gap = 1
        PdfCreator().SetLineWidth(0.1)
        x = 12
        ' Every later y in the left column is derived by adding to this starting point, so moving
        ' it shifts every row below it.
        y = top - 3
        cellHeight = 5
        cellWidth = leftWidth
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 7, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        ' Caption cells always pass 3 as the last argument, and value cells pass fieldHeight. Keep
        ' that pattern when adding blocks.
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686117), x, y, cellWidth, cellHeight, "", 3)
        offset = 0
        cellHeight = fieldHeight
        ' After the title the first row is only 2 * gap + 1.2 = 3.2 lower. Later rows step by gap
        ' + 1.2 + fieldHeight + gap = 7.2.
        y = y + gap + 1.2 + gap
        x = 12 + offset
        cellWidth = leftWidth - offset
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686201), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        ' Value text sits 0.6 right of the caption and 0.6 + gap = 1.6 below it, inside the box
        ' drawn next.
        PdfCreator().PDFCell(RecordSource().GetCurrencyKind(), x + 0.6, y + 0.6 + gap, cellWidth, cellHeight, "", fieldHeight)
        ' The box starts fieldHeight - 0.6 = 3.4 below the caption y and is fieldHeight + gap +
        ' 0.6 = 5.6 tall. So with caption y = Y it covers Y+3.4 to Y+9.0, while the next caption
        ' sits at Y+7.2.
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 0.6, cellWidth, fieldHeight + gap + 0.6, "")
        offset += cellWidth + 1.2
        ' Each new row restarts offset at zero so the first cell begins again at the left margin
        ' of 12.
        offset = 0
        cellHeight = fieldHeight
        y = y + gap + 1.2 + fieldHeight + gap
        x = 12 + offset
        ' The first cell of this row is fixed at 20 units. The second takes the rest of the
        ' column: offset becomes 21.2, so it starts at x 33.2 with width 63 - 21.2 = 41.8.
        cellWidth = 20
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686153), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        ' Shows installment number, a separator string and installment count. It is drawn again,
        ' unchanged, in the right column.
        PdfCreator().PDFCell(CStr(RecordSource().GetInstallmentNumber()) & StringResources.GetCachedString(1276651139) & CStr(RecordSource().GetInstallmentCount()), x + 0.6, y + 0.6 + gap, cellWidth, cellHeight, "", fieldHeight)
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 0.6, cellWidth, fieldHeight + gap + 0.6, "")
        offset += cellWidth + 1.2
        x = 12 + offset
        cellWidth = leftWidth - offset
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1276921529), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        ' The due date is formatted day-month-year and appears again in the right column.
        PdfCreator().PDFCell(NORRARA.Formatacao.Formata_Data(RecordSource().GetDueDate(), NORRARA.Formatacao.FormatoDatas.DiaMesAno), x + 0.6, y + 0.6 + gap, cellWidth, cellHeight, "", fieldHeight)
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 0.6, cellWidth, fieldHeight + gap + 0.6, "")
        offset += cellWidth + 1.2
        ' The address is built once and reused in both columns. Street, number and district are
        ' trimmed individually and the city is not, then the whole result is trimmed, which
        ' removes leading and trailing spaces only.
        Dim address As String = Trim(Trim(RecordSource().GetStreet()) & StringResources.GetCachedString(1275685920) & Trim(RecordSource().GetAddressNumber()) & StringResources.GetCachedString(1276641789) & Trim(RecordSource().GetDistrict()) & StringResources.GetCachedString(1276685616) & RecordSource().GetCity())
        offset = 0
        cellHeight = fieldHeight
        y = y + gap + 1.2 + fieldHeight + gap
        x = 12
        cellWidth = leftWidth
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        ' The caption and slipCode share one cell, with slipCode appended directly after the
        ' caption text.
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686171) & slipCode, x, y, cellWidth, cellHeight, "", 3)
        ' Value lines are inset 0.6 on each side of the 63-unit box, giving x 12.6 and width 61.8.
        x = 12.6
        y += gap
        cellWidth = leftWidth - 1.2
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        text = RecordSource().GetPayerName()
        ' Removes one character at a time from the end until the name, measured in regular
        ' Helvetica at size 6 (the font just set), fits in 61.8 - 0.6 - 3 = 58.2 units. The name
        ' is cut without any ellipsis.
        Do While PdfCreator().PDFGetStringWidthMM(text, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.Regular, 6) > cellWidth - 0.6 - 3
            text = Left(text, Len(text) - 1)
        Loop
        PdfCreator().PDFCell(text, x, y + 0.6, cellWidth, cellHeight, "", fieldHeight)
        fontSize = 5
        ' Unlike the name, the address is never cut. The font shrinks from 5 by one point per pass
        ' until the measured width fits the full 61.8-unit cell.
        Do While PdfCreator().PDFGetStringWidthMM(address, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.Regular, fontSize) > cellWidth
            fontSize -= 1
        Loop
        ' The floor is applied after the loop ends, so an address that still does not fit at size
        ' 2 is drawn at size 2 and may run past the cell.
        If fontSize < 2 Then
            fontSize = 2
        End If
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, fontSize, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        ' The address line sits gap + 1.2 = 2.2 below the name line, inside the same box.
        y = y + gap + 1.2
        PdfCreator().PDFCell(address, x, y + 0.6, cellWidth, cellHeight, "", fieldHeight)
        x = 12
        y += fieldHeight
        cellWidth = leftWidth
        cellWidth = leftWidth
        ' One box wraps both the name and address lines. Its top is 2 * gap + 1.8 = 3.8 above the
        ' current y and its height is fieldHeight + 3.8 = 7.8, taller than the single-value boxes.
        PdfCreator().PDFDrawRectangle(x, y - gap * 2 - (0.6 * 3), cellWidth, fieldHeight + gap * 2 + (0.6 * 3), "")
        offset = 0
        cellHeight = fieldHeight
        y = y + gap + 1.2
        x = 12
        cellWidth = leftWidth
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        ' documentText is read once here and also printed in the right-column header, so the
        ' header always shows the same formatted value.
        documentText = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276893536))
        If documentText.Length > 0 Then
            ' An empty value is left as is. Otherwise it is formatted with Formata_CPF when the
            ' other session field evaluates numerically to 1, and with Formata_CNPJ for any other
            ' value, including a blank or non-numeric one.
            documentText = If(NORRARA.Numeros.Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276893463))) = 1, NORRARA.Formatacao.Formata_CPF(documentText), NORRARA.Formatacao.Formata_CNPJ(documentText))
        End If
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686265) & documentText, x, y, cellWidth, cellHeight, "", 3)
        x = 12.6
        y += gap
        cellWidth = leftWidth - 1.2
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        ' This session value is printed at size 4 without truncation. The same field is read again
        ' for the right-column header.
        text = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276649654))
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 4, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        PdfCreator().PDFCell(text, x, y + 0.6, cellWidth, cellHeight, "", fieldHeight)
        x = 12
        y += fieldHeight
        cellWidth = leftWidth
        cellWidth = leftWidth
        ' This box holds a single value line, so it is 5.6 tall instead of the 7.8 of the two-line
        ' box above.
        PdfCreator().PDFDrawRectangle(x, y - gap - 0.6, cellWidth, fieldHeight + gap + 0.6, "")
        offset = 0
        cellHeight = fieldHeight
        y = y + gap + 1.2
        x = 12 + offset
        cellWidth = leftWidth - offset
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275683120), x, y, cellWidth, cellHeight, "", 3)
        ' The amount is right-aligned inside the full 63-unit cell. Alignment goes back to Left
        ' right after the box so the following captions stay left-aligned.
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Right)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        ' Formata_Numeros is called with 2 decimals, and a prefix string from StringResources is
        ' placed before the number.
        PdfCreator().PDFCell(StringResources.GetCachedString(1275680909) & NORRARA.Formatacao.Formata_Numeros(RecordSource().GetAmount(), 2, False, ""), x, y + 0.6 + gap, cellWidth, cellHeight, "", fieldHeight)
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 0.6, cellWidth, fieldHeight + gap + 0.6, "")
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        offset += cellWidth + 1.2
        offset = 0
        cellHeight = fieldHeight
        y = y + gap + 1.2 + fieldHeight + gap
        x = 12 + offset
        ' This row and the next few draw only captions and empty boxes. No record value is written
        ' into them.
        cellWidth = 20
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686228), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 0.6, cellWidth, fieldHeight + gap + 0.6, "")
        offset += cellWidth + 1.2
        x = 12 + offset
        ' As in the installment row, offset is 21.2 here, so the second box runs from x 33.2 with
        ' width 41.8.
        cellWidth = leftWidth - offset
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685544), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 0.6, cellWidth, fieldHeight + gap + 0.6, "")
        offset += cellWidth + 1.2
        offset = 0
        cellHeight = fieldHeight
        y = y + gap + 1.2 + fieldHeight + gap
        x = 12 + offset
        cellWidth = leftWidth - offset
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686508), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Right)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 0.6, cellWidth, fieldHeight + gap + 0.6, "")
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        offset += cellWidth + 1.2
        offset = 0
        cellHeight = fieldHeight
        y = y + gap + 1.2 + fieldHeight + gap
        x = 12 + offset
        cellWidth = leftWidth - offset
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685508), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 0.6, cellWidth, fieldHeight + gap + 0.6, "")
        offset += cellWidth + 1.2
        offset = 0
        cellHeight = fieldHeight
        y = y + gap + 1.2 + fieldHeight + gap
        x = 12 + offset
        cellWidth = leftWidth - offset
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        ' This caption is drawn at size 3, the smallest font in the left column.
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 3, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685600), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 0.6, cellWidth, fieldHeight + gap + 0.6, "")
        offset += cellWidth + 1.2
        ' Coluna 2
        fieldHeight = 5
        ' Right-column rows use a taller box (5) and wider spacing (2), so its y steps differ from
        ' the left column's even though both start at top - 3.
        gap = 2
        PdfCreator().SetLineWidth(0.1)
        ' The right column starts at 12 + 63 + 5 = 80. The vertical cut line drawn at the end
        ' falls at 77.5, between the two columns.
        x = leftWidth + 12 + 5
        y = top - 3
        cellHeight = 5
        cellWidth = rightWidth
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 7, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        text = StringResources.GetCachedString(1275685576)
        Dim documentWidth As Short
        ' The title width is measured at size 7 and rounded to a whole number by CShort. The
        ' header text after it starts at x plus that rounded width, so the two cells sit side by
        ' side on one line.
        Dim titleWidth As Short = CShort(PdfCreator().PDFGetStringWidthMM(text, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.Regular, 7))
        PdfCreator().PDFCell(text, x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        ' The header combines a prefix, the formatted documentText from the left column, a
        ' separator, and the same session field shown there at size 4.
        PdfCreator().PDFCell(StringResources.GetCachedString(1276679545) & documentText & StringResources.GetCachedString(1276641789) & AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276649654)), x + titleWidth, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        x = leftWidth + 12 + 5
        cellHeight = 5
        ' Half the column less 5: 130 / 2 - 5 = 60 for a 210-wide page.
        cellWidth = rightWidth / 2 - 5
        y = y + 1.2 + gap
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275682913), x, y, cellWidth, cellHeight, "", 3)
        x = leftWidth + 12 + 5 + 0.6
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        ' This value is a fixed resource string, not a record field, so it is the same for every
        ' record.
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685430), x, y + 0.6, cellWidth, cellHeight, "", fieldHeight)
        x = leftWidth + 12 + 5
        y += fieldHeight
        cellWidth = rightWidth - 5
        ' After y moves down by fieldHeight, the box top is y - gap + 0.6, which is 3.6 below the
        ' caption. Its height is 5.6 and its width is the column width less 5, 125 on a 210 page.
        PdfCreator().PDFDrawRectangle(x, y - gap + 0.6, cellWidth, fieldHeight + 0.6, "")
        documentWidth = 26
        x = leftWidth + 12 + 5
        cellHeight = 5
        ' The name cell leaves documentWidth (26) free at the right for the document cell. On a
        ' 210 page it is 130 - 26 - 5 = 99 wide, so names are cut at 99 - 3.6 = 95.4.
        cellWidth = rightWidth - documentWidth - 5
        y += gap
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686468), x, y, cellWidth, cellHeight, "", 3)
        x = leftWidth + 12 + 5 + 0.6
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        text = RecordSource().GetPayerName()
        Do While PdfCreator().PDFGetStringWidthMM(text, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.Regular, 6) > cellWidth - 0.6 - 3
            text = Left(text, Len(text) - 1)
        Loop
        PdfCreator().PDFCell(text, x, y + 0.6, cellWidth, cellHeight, "", fieldHeight)
        cellWidth = documentWidth
        ' Right-aligns the document cell with the column. For a 210-wide page it starts at 12 +
        ' 63 + 130 - 26 = 179.
        x = leftWidth + 12 + rightWidth - cellWidth
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        ' The label is chosen by counting the digits left after So_Numeros. Eleven or fewer digits
        ' picks the first resource label, and more picks the second, so 14 digits selects the
        ' second. The unformatted document is then appended after a separator.
        PdfCreator().PDFCell(If(Len(NORRARA.Formatacao.So_Numeros(RecordSource().GetPayerDocument(), False)) <= 11, StringResources.GetCachedString(1276837341), StringResources.GetCachedString(1276896832)) & StringResources.GetCachedString(1276955847) & RecordSource().GetPayerDocument(), x + 0.6, y + 0.6, cellWidth, cellHeight, "", fieldHeight)
        offset += cellWidth + 1.2
        x = leftWidth + 12 + 5
        y += fieldHeight
        cellWidth = rightWidth - 5
        PdfCreator().PDFDrawRectangle(x, y - gap + 0.6, cellWidth, fieldHeight + 0.6, "")
        x = leftWidth + 12 + 5
        cellHeight = 5
        cellWidth = rightWidth - 5
        y += gap
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1276939663), x, y, cellWidth, cellHeight, "", 3)
        x = leftWidth + 12 + 5 + 0.6
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        text = address
        ' Here the address is cut, not shrunk, to 125 - 3.6 = 121.4 units at size 6.
        Do While PdfCreator().PDFGetStringWidthMM(text, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.Regular, 6) > cellWidth - 0.6 - 3
            text = Left(text, Len(text) - 1)
        Loop
        PdfCreator().PDFCell(text, x + 0.6, y + 0.6, cellWidth, cellHeight, "", fieldHeight)
        x = leftWidth + 12 + 5
        y += fieldHeight
        cellWidth = rightWidth - 5
        PdfCreator().PDFDrawRectangle(x, y - gap + 0.6, cellWidth, fieldHeight + 0.6, "")
        offset += cellWidth + 1.2
        offset = 0
        cellHeight = fieldHeight
        y += gap
        x = leftWidth + 12 + 5
        ' This row packs six fixed-width cells (12, 15.4, 16, 18, 17.4, 16), each followed by a
        ' 1.2 gap. offset runs 13.2, 29.8, 47, 66.2, 84.8 and 102, so the barcode area after them
        ' starts at 80 + 102 = 182 on a 210 page.
        cellWidth = 12
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686153), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        PdfCreator().PDFCell(CStr(RecordSource().GetInstallmentNumber()) & StringResources.GetCachedString(1276651139) & CStr(RecordSource().GetInstallmentCount()), x + 0.6, y + 0.6, cellWidth, cellHeight, "", fieldHeight)
        ' The boxes in this row start fieldHeight - 1.2 = 3.8 below the caption and are 5.6 tall.
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 1.2, cellWidth, fieldHeight + 0.6, "")
        offset += cellWidth + 1.2
        x = leftWidth + 12 + 5 + offset
        cellWidth = 15.4
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685392), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        text = RecordSource().GetOurNumber()
        ' The value is cut to fit 15.4 - 3.6 = 11.8 units before it is drawn centred.
        Do While PdfCreator().PDFGetStringWidthMM(text, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.Regular, 6) > cellWidth - 0.6 - 3
            text = Left(text, Len(text) - 1)
        Loop
        ' This fills a white rectangle 8 units below the caption, inset 2 on each side (11.4 wide,
        ' 3 tall). Draw color and mode go back to black outline immediately, because the later
        ' rectangles rely on outline mode.
        PdfCreator().SetDrawColor(&HFFFFFF)
        PdfCreator().SetDrawMode(NORRARA.PDF.PDFCreator.PDFDrawMd.Interior)
        PdfCreator().PDFDrawRectangle(x + 2, y + fieldHeight + gap + 1, cellWidth - 4, fieldHeight - 2, "")
        PdfCreator().SetDrawMode(NORRARA.PDF.PDFCreator.PDFDrawMd.Outline)
        PdfCreator().SetDrawColor(0)
        ' The value is centred only in this cell. Alignment returns to Left right after the value
        ' cell is drawn.
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Center)
        PdfCreator().PDFCell(text, x + 0.6, y + 0.6, cellWidth, cellHeight, "", fieldHeight)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 1.2, cellWidth, fieldHeight + 0.6, "")
        ' Codigo de Barras - Gera Imagem
        Dim numberBarcode As New NORRARA.Barcode
        Dim barcodeFile As String, codeBarcodeFile As String
        ' The barcode is passed to the PDF as a file path, so it needs a temporary file name to
        ' write to.
        barcodeFile = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276648220), StringResources.GetCachedString(1276651383), False, "")
        ' CLng holds every numeric value of up to 12 digits. The 12-character value matches the
        ' 12 data digits of EAN-13, whose thirteenth digit is the check digit.
        Using numberImage As System.Drawing.Image = numberBarcode.EAN13(NORRARA.Formatacao.ImpZeros(CStr(CLng(NORRARA.Numeros.Val(RecordSource().GetOurNumber()))), 12, False, True, False), 300, 150, False, "", "")
            ' Using disposes the in-memory image once it is saved. The PDF call that follows only
            ' reads the JPEG file.
            numberImage.Save(barcodeFile, System.Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        ' The image is placed at the cell's x + 0.5 and fieldHeight * 2 = 10 below the caption,
        ' with the cell's 15.4 width and a height of gap / 2 = 1.
        PdfCreator().PDFImage(barcodeFile, x + 0.5, y + fieldHeight * 2, cellWidth, gap / 2, "")
        offset += cellWidth + 1.2
        x = leftWidth + 12 + 5 + offset
        cellWidth = 16
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1277052288), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        PdfCreator().PDFCell(NORRARA.Formatacao.Formata_Data(RecordSource().GetDocumentDate(), NORRARA.Formatacao.FormatoDatas.DiaMesAno), x + 0.6, y + 0.6, cellWidth, cellHeight, "", fieldHeight)
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 1.2, cellWidth, fieldHeight + 0.6, "")
        offset += cellWidth + 1.2
        x = leftWidth + 12 + 5 + offset
        cellWidth = 18
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685475), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Right)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        ' The document amount is right-aligned without the 0.6 inset the other value cells use.
        PdfCreator().PDFCell(StringResources.GetCachedString(1275680909) & NORRARA.Formatacao.Formata_Numeros(RecordSource().GetDocumentAmount(), 2, False, ""), x, y + 0.6, cellWidth, cellHeight, "", fieldHeight)
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 1.2, cellWidth, fieldHeight + 0.6, "")
        offset += cellWidth + 1.2
        x = leftWidth + 12 + 5 + offset
        cellWidth = 17.4
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1277126978), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        PdfCreator().PDFCell(RecordSource().GetCurrencyKind(), x + 0.6, y + 0.6, cellWidth, cellHeight, "", fieldHeight)
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 1.2, cellWidth, fieldHeight + 0.6, "")
        offset += cellWidth + 1.2
        x = leftWidth + 12 + 5 + offset
        cellWidth = 16
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1276921529), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        PdfCreator().PDFCell(NORRARA.Formatacao.Formata_Data(RecordSource().GetDueDate(), NORRARA.Formatacao.FormatoDatas.DiaMesAno), x + 0.6, y + 0.6, cellWidth, cellHeight, "", fieldHeight)
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 1.2, cellWidth, fieldHeight + 0.6, "")
        offset += cellWidth + 1.2
        x = leftWidth + 12 + 5 + offset
        cellWidth = 18
        ' The barcode area is 24 wide. Starting at x 182 on a 210 page, it reaches 206.
        cellWidth = 24
        ' The one-unit lift is never undone, so it also raises the instruction block placed below.
        y -= 1
        ' Codigo de Barras - Gera Imagem
        Dim codeBarcode As New NORRARA.Barcode
        codeBarcodeFile = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276648220), StringResources.GetCachedString(1276651383), False, "")
        ' Left returns the whole string when slipCode is shorter than 12 characters, and ImpZeros
        ' then brings it to 12.
        Using codeImage As System.Drawing.Image = codeBarcode.EAN13(NORRARA.Formatacao.ImpZeros(Left(slipCode, 12), 12, False, True, False), 300, 150, False, "", "")
            codeImage.Save(codeBarcodeFile, System.Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        ' This image is fieldHeight + 1 = 6 below the lifted y, 24 wide and fieldHeight - 1 = 4
        ' tall.
        PdfCreator().PDFImage(codeBarcodeFile, x, y + fieldHeight + 1, cellWidth, fieldHeight - 1, "")
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 4, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        ' The caption shows the same 12-character value that was encoded, placed gap above the
        ' current y at size 4.
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685489) & NORRARA.Formatacao.ImpZeros(Left(slipCode, 12), 12, False, True, False), x, y - gap, cellWidth, cellHeight, "", fieldHeight)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        offset = 0
        cellHeight = fieldHeight
        y = y + gap + fieldHeight + gap
        ' instructionsTop records where the instruction area starts. The box stack on the right
        ' later returns to this height, because y has moved down through the instruction lines by
        ' then.
        Dim instructionsTop As Double = y - gap
        x = leftWidth + 12 + 5 + offset
        ' The instruction area is the column less 5 and less 40, which is 85 on a 210 page. The
        ' remaining 40 is exactly boxWidth, so the boxes on the right start where the instructions
        ' end, at x 165.
        cellWidth = rightWidth - offset - 5 - 40
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 4, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        ' Fifty spaces separate the two captions on one line, with the document number appended
        ' after the second caption.
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685444) & Space(50) & StringResources.GetCachedString(1275685461) & RecordSource().GetDocumentNumber(), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        ' Instructions and extra instructions are both requested with True. The delimiter string
        ' is inserted between them only when the extra text is not blank, and another resource
        ' string is then replaced by that delimiter.
        text = Replace(Trim(RecordSource().GetInstructions(True)) & If(Trim(RecordSource().GetExtraInstructions(True)) = "", "", StringResources.GetCachedString(1276644135)) & Trim(RecordSource().GetExtraInstructions(True)), StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135))
        ' A second resource string is also mapped to the delimiter, so Split below only has to
        ' handle one delimiter.
        text = Replace(text, StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135))
        y -= 1.2
        lines = Split(text, StringResources.GetCachedString(1276644135))
        If lines IsNot Nothing Then
            ' The array is forced to 11 entries. Lines beyond the eleventh are dropped, and
            ' missing ones are Nothing, which Trim turns into an empty string. The loop therefore
            ' always steps 11 times, advancing y by 11 * gap = 22.
            ReDim Preserve lines(10)
            For lineIndex = 0 To UBound(lines)
                text = Trim(lines(lineIndex))
                ' Each line is measured at size 6 and cut to cellWidth - 5 = 80 units on a 210
                ' page. The cell it goes into is 80 wide.
                Do While PdfCreator().PDFGetStringWidthMM(text, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.Regular, 6) > cellWidth - 5
                    text = Left(text, Len(text) - 1)
                Loop
                PdfCreator().PDFCell(text, x, y + 0.6 + gap, cellWidth - 5, cellHeight, "", fieldHeight)
                y += gap
            Next
        End If
        y += 1.2
        offset += cellWidth + 1.2
        ' instructionsTop + gap - 0.6 puts the box stack 0.6 above the instruction caption, so the
        ' boxes line up with the top of the instructions.
        y = instructionsTop + gap - 0.6
        cellHeight = fieldHeight
        Dim boxWidth As Double = 40
        cellWidth = boxWidth
        ' On a 210 page this is 210 - 40 - 5 = 165, so the boxes end at 205, level with the right
        ' edge of the other right-column boxes.
        x = pageWidth - cellWidth - 5
        offset = 0
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275683120), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Right)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275680909) & NORRARA.Formatacao.Formata_Numeros(RecordSource().GetAmount(), 2, False, ""), x, y + gap, cellWidth, cellHeight, "", fieldHeight)
        ' Boxes in this stack are fieldHeight + gap = 7 tall and start 3.8 below their caption.
        ' Each row then steps gap + 1.2 + fieldHeight = 8.2.
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 1.2, cellWidth, fieldHeight + gap, "")
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        offset = 0
        y = y + gap + 1.2 + fieldHeight
        cellWidth = 20
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686228), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 1.2, cellWidth, fieldHeight + gap, "")
        offset += cellWidth + 1.2
        ' x is moved in place here, so the next full-width row has to recompute x from pageWidth.
        x += offset
        ' The split row mirrors the left column: 20 units, then 40 - 21.2 = 18.8 starting at x
        ' 186.2 on a 210 page.
        cellWidth = boxWidth - offset
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685544), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 1.2, cellWidth, fieldHeight + gap, "")
        offset += cellWidth + 1.2
        y = y + gap + 1.2 + fieldHeight
        cellWidth = boxWidth
        x = pageWidth - cellWidth - 5
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686508), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Right)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 1.2, cellWidth, fieldHeight + gap, "")
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        y = y + gap + 1.2 + fieldHeight
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275685508), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Right)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 1.2, cellWidth, fieldHeight + gap, "")
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        offset = 0
        cellHeight = fieldHeight
        ' This caption is anchored to the page height rather than to the running y: top +
        ' GetScaledPageHeight() - 5 - 5 - 4 - 0.5. Taller content above can therefore overlap it
        ' instead of pushing it down.
        y = top + GetScaledPageHeight() - 5 - fieldHeight - gap * 2 - 0.5
        x = leftWidth + 12 + 5 + offset
        ' Half the column less 10, which is 55 wide on a 210 page.
        cellWidth = rightWidth / 2 - offset - 10
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 3, NORRARA.PDF.PDFCreator.PDFFontStl.Bold, "")
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686371), x, y, cellWidth, cellHeight, "", 3)
        PdfCreator().SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PdfCreator().SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Regular, "")
        PdfCreator().PDFDrawRectangle(x, y + fieldHeight - 1.2, cellWidth, fieldHeight + 0.6, "")
        offset += cellWidth + 1.2
        ' Desenha linhas em torno do slip
        PdfCreator().SetLineWidth(0.1)
        PdfCreator().SetLineColor(0)
        ' The dashed vertical line sits 2.5 past the left column's right edge (75), halfway to the
        ' right column at 80. It runs from top for GetRoundedPageHeight() - 5.
        x = 12 + leftWidth + 2.5
        cellHeight = CDbl(GetRoundedPageHeight() - 5)
        y = top
        PdfCreator().SetLineStyle(NORRARA.PDF.PDFCreator.PDFStyleLgn.TraceSingle)
        PdfCreator().PDFDrawLineVer(x, y, cellHeight)
        PdfCreator().SetLineStyle(NORRARA.PDF.PDFCreator.PDFStyleLgn.Continuous)
        PdfCreator().SetLineStyle(NORRARA.PDF.PDFCreator.PDFStyleLgn.TraceSingle)
        x = 0
        ' Horizontal cut lines span the full page width from x 0, not just the margins.
        cellWidth = pageWidth
        y = top - 2.5
        PdfCreator().PDFDrawLineHor(x, y, cellWidth)
        ' The two horizontal lines are exactly GetRoundedPageHeight() apart, both offset by the
        ' same -2.5 from their reference.
        y = top + CDbl(GetRoundedPageHeight()) - 2.5
        PdfCreator().PDFDrawLineHor(x, y, cellWidth)
        ' The style goes back to Continuous so later drawing on the same PdfCreator is not dashed.
        PdfCreator().SetLineStyle(NORRARA.PDF.PDFCreator.PDFStyleLgn.Continuous)
        Return True
    End Function

End Class
