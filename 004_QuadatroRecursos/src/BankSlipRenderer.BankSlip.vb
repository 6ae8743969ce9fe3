' Draws one payment slip onto the current PDF page through the shared PdfCreator(), taking values
' from RecordSource(), the session's address fields and the dueDate, header and barcodeDigits
' arguments, with captions from StringResources. DrawBankSlip lays out a narrow stub on the left,
' from x 5 to about 64, and a wider slip on the right starting at x 69. Both are built as rows
' spaced 5.6 apart, measured from a top offset taken from GetExtraPageHeight(). PdfCreator() keeps
' alignment, font and line style between calls, so each cell uses whatever settings were made
' before it. After both boxes it draws dotted cut lines and a barcode image, then sets the line
' style back to solid, the width to 0.1 and the line colour to 0.
Imports NORRARA
Imports NORRARA.PDF.PDFCreator
Imports NORRARA.PDF.PDFCreatorFonts

Partial Public NotInheritable Class BankSlipRenderer

    ''' <summary>
    ''' Draws on whatever page PdfCreator() is on, because no page is added here. dueDate and header
    ''' are printed as passed in, and barcodeDigits is used only to build the barcode.
    ''' </summary>
    Private Function DrawBankSlip(dueDate As String, header As String, barcodeDigits As String) As Boolean

        ' pageWidth takes 10 off the scaled page width. rightWidth is sized so the right slip,
        ' which starts at x 69, ends at pageWidth + 5. For a scaled width of 210, pageWidth is
        ' 200, rightWidth is 136, and the slip spans 69 to 205.
        Dim pageWidth As Double = PdfCreator().PDFGetPageWidth_OnScale - 10.0
        Dim rightWidth As Double = pageWidth - 64.0
        Dim top As Double
        Dim x As Double
        Dim y As Double
        Dim w As Double
        Dim h As Double
        Dim sectionTop As Double
        Dim text As String
        Dim fontSize As Integer

        ' Every row position below is an offset from top, so a larger GetExtraPageHeight() moves
        ' the stub and the right slip down together. Only the cut line and the barcode are placed
        ' from GetScaledPageHeight() instead.
        top = 5 + GetExtraPageHeight()

        PdfCreator().SetLineWidth(0.1)

        x = 5.0
        y = top
        w = 20.0
        ' The logo path joins the temp folder for one resource name with the file name
        ' RecordSource().gfs() returns. The image is 20 wide, and the right slip repeats the same
        ' image at x 69.
        PdfCreator().PDFImage(Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & RecordSource().gfs(), x, y, w)

        x = 27.0
        y = top + 5.0

        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 12, PDFFontStl.PDF_STL_BOLD)
        ' The stub shows only the first three characters of GetNumberWithVariant; the right slip prints it whole.
        PdfCreator().PDFTextOut(StringResources.GetCachedString(1276851965) & Left(RecordSource().GetNumberWithVariant(), 3) & StringResources.GetCachedString(1276851965), x, y)

        ' The header cell starts at 27 + 8 = 35 and is 30 wide, so its right-aligned text ends at
        ' 65, just past the stub's 59-wide top rule.
        x += 8.0
        y = top
        h = 5.0
        w = 30.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_RIGHT)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 8, PDFFontStl.PDF_STL_BOLD)
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686865) _
                            , x, y, w, h, , 3.0)

        x = 5.0
        y += 7.0
        w = rightWidth
        w = 59.0
        PdfCreator().PDFDrawLineHor(x, y, w)

        ' Each stub row follows one pattern: a 5pt centred caption at sectionTop + 2, a 6pt value
        ' at sectionTop + 5, then a separator at that y + 8.2, which is sectionTop + 13.2. Because
        ' rows step by 5.6, the separator for sectionTop = top lands at top + 13.2 and the next
        ' one at top + 18.8.
        sectionTop = top

        x = 5.6
        y = sectionTop + 2.0

        w = 24.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686697) _
                            , x, y, w, h, , 5.0)

        x = 32.8
        w = 24.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1276921529) _
                            , x, y, w, h, , 5.0)
        ' The divider between the two half-width cells sits at 32.8 - 0.6 = 32.2. It runs from y +
        ' 5 = top + 7 for 6.2, ending exactly on the first row separator at top + 13.2.
        PdfCreator().PDFDrawLineVer(x - 0.6, y + 5.0, 6.199999999999999)

        x = 5.6
        y = sectionTop + 5.0
        w = 22.8

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_RIGHT)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 6)
        ' Prints the parcel number, a separator string and the parcel count as one right-aligned
        ' value.
        PdfCreator().PDFCell(RecordSource().GetParcelNumber() & StringResources.GetCachedString(1276651139) & RecordSource().GetParcelCount() _
                            , x, y, w, h, , 5.0)

        x = 34.6
        w = 22.8
        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_RIGHT)
        PdfCreator().PDFCell(Formatacao.Formata_Data(RecordSource().GetBirthDate()) _
                           , x, y, w, h, , 5.0)

        x = 5.0
        y = y + 7.0 + 1.2
        w = 53.0
        PdfCreator().PDFDrawLineHor(x, y, w)

        ' Rows here are written as top plus multiples of 5.6 (5.6, 11.2, 16.8 and so on up to 56).
        ' A row inserted in the middle would need every later constant shifted by 5.6.
        sectionTop = top + 5.0 + 0.6

        x = 5.6
        y = sectionTop + 2.0

        w = 51.8

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1275682893) _
                            , x, y, w + 5.0, h, , 5.0)

        x = 5.6
        y = sectionTop + 5.0
        w = 51.8

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_RIGHT)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 6)
        PdfCreator().PDFCell(RecordSource().GetSourceKey() _
                            , x, y, w, h, , 5.0)

        x = 5.0
        y = y + 7.0 + 1.2
        w = 53.0
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 11.2

        x = 5.6
        y = sectionTop + 2.0

        w = 51.8

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1276915852) _
                            , x, y, w, h, , 5.0)

        x = 5.6
        y = sectionTop + 5.0
        w = 51.8

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_RIGHT)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 6)
        PdfCreator().PDFCell(dueDate _
                            , x, y, w, h, , 5.0)

        x = 5.0
        y = y + 7.0 + 1.2
        w = 53.0
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 16.799999999999997

        x = 5.6
        y = sectionTop + 2.0

        w = 24.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1276831831) _
                            , x, y, w, h, , 5.0)

        x = 32.8
        w = 24.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1276847112) _
                                , x, y, w, h, , 5.0)
        ' This divider starts lower than the first one, at y + 5.6 = top + 24.4. It runs 5.6, so
        ' it ends at top + 30, which is this row's separator (16.8 + 13.2).
        PdfCreator().PDFDrawLineVer(x - 0.6, y + 5.0 + 0.6, 5.6)

        x = 5.6
        y = sectionTop + 5.0
        w = 23.4

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_LEFT)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 6)
        PdfCreator().PDFCell(RecordSource().GetBankName(), x, y, w, h, , 5.0)

        x = 34.6
        w = 23.4

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_RIGHT)
        ' A zero or negative GetInstallments prints blank rather than a number.
        PdfCreator().PDFCell(If(RecordSource().GetInstallments() <= 0, String.Empty, CStr(RecordSource().GetInstallments())) _
                            , x, y, w, h, , 5.0)

        x = 5.0
        y = y + 7.0 + 1.2
        w = 53.0
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 22.4

        x = 5.6
        y = sectionTop + 2.0

        w = 51.8

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1275683120) _
                            , x, y, w, h, , 5.0)

        x = 5.6
        y = sectionTop + 5.0
        w = 51.8

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_RIGHT)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 6)
        ' The balance is always printed with two decimals. The discount and fine rows below are
        ' printed only when their amount is positive.
        PdfCreator().PDFCell(Formatacao.Formata_Numeros((RecordSource().GetBalance()), 2) _
                            , x, y, w, h, , 5.0)

        x = 5.0
        y = y + 7.0 + 1.2
        w = 53.0
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 28.0

        x = 5.6
        y = sectionTop + 2.0

        w = 57.8

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686595) _
                           , x, y, w, h, , 5.0)

        x = 5.6
        y = sectionTop + 5.0
        w = 57.8

        x = 5.0
        y = y + 7.0 + 1.2
        w = 53.0
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 33.599999999999994

        x = 5.6
        y = sectionTop + 2.0

        w = 57.8

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686435) _
                           , x, y, w, h, , 5.0)

        x = 5.6
        y = sectionTop + 5.0
        w = 51.8

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_RIGHT)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 6)
        ' When Numeros.ValEx of the discount is not above 0, the cell gets an empty string, so the
        ' row keeps its caption but no value.
        PdfCreator().PDFCell(If((Numeros.ValEx((RecordSource().GetDiscountAmount())) > 0), (Formatacao.Formata_Numeros((RecordSource().GetDiscountAmount()), 2)), String.Empty) _
                            , x, y, w, h, , 5.0)

        x = 5.0
        y = y + 7.0 + 1.2
        w = 53.0
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 39.199999999999996

        x = 5.6
        y = sectionTop + 2.0

        w = 57.8

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686457) _
                           , x, y, w, h, , 5.0)

        x = 5.6
        y = sectionTop + 5.0
        w = 57.8

        x = 5.0
        y = y + 7.0 + 1.2
        w = 53.0
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 44.8

        x = 5.6
        y = sectionTop + 2.0

        w = 57.8

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686416) _
                           , x, y, w, h, , 5.0)

        x = 5.6
        y = sectionTop + 5.0
        w = 51.8

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_RIGHT)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 6)
        PdfCreator().PDFCell(If((Numeros.ValEx((RecordSource().GetFineAmount())) > 0), (Formatacao.Formata_Numeros((RecordSource().GetFineAmount()), 2)), String.Empty) _
                           , x, y, w, h, , 5.0)

        x = 5.0
        y = y + 7.0 + 1.2
        w = 53.0
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 50.4

        x = 5.6
        y = sectionTop + 2.0

        w = 57.8

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686508) _
                           , x, y, w, h, , 5.0)

        x = 5.6
        y = sectionTop + 5.0
        w = 57.8

        x = 5.0
        y = y + 7.0 + 1.2
        w = 53.0
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 56.0

        x = 5.6
        y = sectionTop + 2.0 + 1.2

        w = 57.8

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)

        ' The caption prefix and trade name are cut one character at a time from the end until the
        ' 5pt width fits w - 3.6. For w = 57.8 that limit is 54.2. Empty text measures 0, so the
        ' loop stops before Left could get a negative length.
        text = StringResources.GetCachedString(1275686659) & RecordSource().GetTradeName()
        Do Until Not PdfCreator().PDFGetStringWidthMM(text, PDFFontTypeName.PDF_FONT_HELVETICA, PDFFontesArquivos.PDF_FONT_NOT_SUBSET, 5) > w - 0.6 - 3
            text = Left(text, Len(text) - 1)
        Loop

        PdfCreator().PDFCell(text, x, y + 0.6, w, h, , 5.0)

        text = StringResources.GetCachedString(1275686672) & RecordSource().GetUpperGroupName()
        Do Until Not PdfCreator().PDFGetStringWidthMM(text, PDFFontTypeName.PDF_FONT_HELVETICA, PDFFontesArquivos.PDF_FONT_NOT_SUBSET, 5) > w - 0.6 - 3
            text = Left(text, Len(text) - 1)
        Loop

        ' The second and third lines of this block stack 3 below each other within the same row
        ' area.
        y += 3.0
        PdfCreator().PDFCell(text, x, y + 0.6, w, h, , 5.0)

        ' A session field equal to 1 selects one prefix with Formata_CPF, and any other value
        ' selects a different prefix with Formata_CNPJ. Both read the same source field, so only
        ' the formatting and label change.
        text = If(Numeros.Val(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276682126))) = 1, _
                    StringResources.GetCachedString(1276680332) & Formatacao.Formata_CPF(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276679439))), _
                    StringResources.GetCachedString(1276680426) & Formatacao.Formata_CNPJ(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276679439))))
        y += 3.0
        PdfCreator().PDFCell(text, x, y + 0.6, w, h, , 5.0)

        x = 5.6
        y = sectionTop + 5.0
        w = 57.8

        x = 5.0
        y = top + 7.0
        w = 53.0
        ' The stub box starts under the header rule at top + 7. With sectionTop = top + 56 its
        ' height is 56 + 12 + 0.6 = 68.6, so it ends at top + 75.6.
        h = sectionTop + 8.0 + 4.0 - top + 0.6

        PdfCreator().PDFDrawRectangle(x, y, w, h)

        ' The x here is pageWidth - 26, the same x as the right slip's value-column divider. The
        ' line runs from top + 7 for sectionTop - top = 56.
        x = 5.0 + pageWidth - 26.0 - 5.0
        y = top + 7.0
        h = sectionTop - top

        PdfCreator().PDFDrawLineVer(x, y, h)

        ' The rule at top + 75.6 matches the bottom of the stub box above. The two caption lines
        ' that follow are placed at top + 71.2 and top + 74.2.
        sectionTop = top + 67.19999999999999 + 8.4

        x = 5.0
        y = sectionTop

        w = 59.0
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 67.19999999999999 + 2.0

        x = 5.6
        y = sectionTop + 2.0

        w = 57.8

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686762), x, y, w, h, , 5.0)

        y += 3.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686061), x, y, w, h, , 5.0)

        'Lado Direito   *****************************************************************************

        PdfCreator().SetLineWidth(0.1)

        x = 69.0
        y = top
        w = 20.0
        PdfCreator().PDFImage(Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & RecordSource().gfs(), x, y, w)

        x = 91.0
        y = top + 5.0

        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 12, PDFFontStl.PDF_STL_BOLD)
        PdfCreator().PDFTextOut(StringResources.GetCachedString(1276851965) & RecordSource().GetNumberWithVariant() & StringResources.GetCachedString(1276851965), x, y)

        ' The right header cell starts at 91 + 10 = 101, and its width 5 + pageWidth - 101 makes
        ' its right edge land on pageWidth + 5, the slip's right border.
        x += 10.0
        y = top
        h = 5.0
        w = 5.0 + (pageWidth - x)

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_RIGHT)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 9, PDFFontStl.PDF_STL_BOLD)
        PdfCreator().PDFCell(header _
                            , x, y, w, h, , 3.0)

        x = 69.0
        y += 7.0
        w = rightWidth
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top

        x = 69.6
        y = sectionTop + 2.0

        ' On the right, the wide caption column spans 69.6 up to pageWidth - 26. Its captions sit
        ' at pageWidth - 25.4, and values sit at pageWidth - 21.6 with width 26, right-aligned to
        ' end at pageWidth + 4.4.
        w = pageWidth - 26.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1275682913) _
                            , x, y, w, h, , 5.0)

        x = pageWidth - 26.0 + 0.6
        w = 26.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1276921529) _
                            , x, y, w, h, , 5.0)

        x = 69.6
        y = sectionTop + 5.0
        w = pageWidth - 26.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 6)
        PdfCreator().PDFCell(RecordSource().GetSearchName() _
                            , x, y, w, h, , 5.0)

        x = 5.0 + pageWidth - 26.0 - 0.6
        w = 26.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_RIGHT)
        PdfCreator().PDFCell(Formatacao.Formata_Data(RecordSource().GetBirthDate()) _
                           , x, y, w, h, , 5.0)

        x = 69.0
        y = y + 7.0 + 1.2
        w = rightWidth
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 5.0 + 0.6

        x = 69.6
        y = sectionTop + 2.0

        w = 100.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1275682942) _
                            , x, y, w, h, , 5.0)

        x = pageWidth - 26.0 + 0.6
        w = 26.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1275682893) _
                            , x, y, w + 5.0, h, , 5.0)

        ' This caption cell is placed at 143.7 with a fixed width of 74.5. Its divider is at 144.7
        ' - 1.6 = 143.1, and the value below is printed from 143.7 with width pageWidth - 100.5.
        x = 144.7
        w = pageWidth - 26.0 - 74.5

        PdfCreator().PDFCell(StringResources.GetCachedString(1276919404) _
                           , x - 1.0, y, 74.5, h, , 5.0)
        PdfCreator().PDFDrawLineVer(x - 0.6 - 1.0, y + 5.0 + 0.6, 5.6)

        x = 69.6
        y = sectionTop + 5.0
        w = 100.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 6)
        PdfCreator().PDFCell(RecordSource().GetUpperGroupName() _
                            , x, y, w, h, , 5.0)

        x = 143.7
        w = pageWidth - 26.0 - 74.5

        PdfCreator().PDFCell(If(Numeros.Val(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276682126))) = 1, _
                            Formatacao.Formata_CPF(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276679439))), _
                            Formatacao.Formata_CNPJ(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276679439)))) _
                            , x, y, w, h, , 5.0)

        x = 5.0 + pageWidth - 26.0 - 0.6
        w = 26.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_RIGHT)
        PdfCreator().PDFCell(RecordSource().GetSourceKey() _
                           , x, y, w, h, , 5.0)

        x = 69.0
        y = y + 7.0 + 1.2
        w = rightWidth
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 11.2

        x = 69.6
        y = sectionTop + 2.0

        w = pageWidth - 26.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1275683252) _
                            , x, y, w, h, , 5.0)

        x = 69.6
        y = sectionTop + 5.0
        w = pageWidth - 26.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)

        ' The address text is never cut. Instead the font shrinks by one point from 6 until the
        ' string width fits w - 3.6, where w is pageWidth - 26.
        text = AppSession.Session.FieldValues.GetAddressLoader().GetAddressMemo(1, EnderecoService.TipoEntidade.Empresa, EnderecoService.TipoRegistro.Cobranca, True, True)
        fontSize = 6
        Do Until Not PdfCreator().PDFGetStringWidthMM(text, PDFFontTypeName.PDF_FONT_HELVETICA, PDFFontesArquivos.PDF_FONT_NOT_SUBSET, fontSize) > w - 0.6 - 3
            fontSize -= 1
        Loop
        ' Keeps the size used by SetFont at 1 or more if the shrinking loop went down to 0 or
        ' below.
        If fontSize <= 0 Then
            fontSize = 1
        End If

        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, fontSize)
        PdfCreator().PDFCell(text _
                            , x, y, w, h, , 5.0)

        x = 69.0
        y = y + 7.0 + 1.2
        w = rightWidth
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 16.799999999999997

        x = 69.6
        y = sectionTop + 2.0

        w = 25.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1275683216) _
                            , x, y, w, h, , 5.0)

        ' Caption columns advance by 25, 25, 12 and 12. The last column takes whatever is left up
        ' to pageWidth - 26, so its width depends on the page.
        x += 25.0
        w = 25.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1276624486) _
                            , x, y, w, h, , 5.0)

        x += 25.0
        w = 12.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1275683301) _
                            , x - 0.6, y, w + 1.0, h, , 5.0)

        x += 12.0
        w = 12.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1275683323) _
                            , x, y, w, h, , 5.0)
        PdfCreator().PDFDrawLineVer(x - 0.6, y + 5.0 + 0.6, 5.6)

        x += 12.0
        w = pageWidth - 26.0 - x
        PdfCreator().PDFCell(StringResources.GetCachedString(1275683268) _
                            , x, y, w, h, , 5.0)

        x = pageWidth - 26.0 + 0.6
        w = 26.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1276915852) _
                            , x, y, w, h, , 5.0)

        x = 69.6
        y = sectionTop + 5.0
        w = 25.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_LEFT)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 6)
        PdfCreator().PDFCell(Formatacao.Formata_Data(RecordSource().GetIssueDate()) _
                            , x, y, w, h, , 5.0)

        x += 25.0
        w = 25.0
        PdfCreator().PDFCell(RecordSource().GetReference() _
                            , x, y, w, h, , 5.0)
        ' The value-row dividers start at y + 2.6 while the caption dividers start at y + 5.6.
        ' Values sit 3 lower, so both land at top + 24.4 and run to the row separator at top + 30.
        PdfCreator().PDFDrawLineVer(x - 0.6, y + 2.0 + 0.6, 5.6)

        x += 25.0
        w = 12.0
        PdfCreator().PDFCell(RecordSource().GetStatusMessage() _
                            , x, y, w, h, , 5.0)
        PdfCreator().PDFDrawLineVer(x - 0.6, y + 2.0 + 0.6, 5.6)

        x += 12.0
        w = 12.0
        ' IsActive selects between two fixed strings.
        PdfCreator().PDFCell(If(RecordSource().IsActive(), StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734)) _
                            , x, y, w, h, , 5.0)
        PdfCreator().PDFDrawLineVer(x - 0.6, y + 2.0 + 0.6, 5.6)

        x += 12.0
        w = pageWidth - 26.0 - x
        PdfCreator().PDFCell(Formatacao.Formata_Data(RecordSource().GetOpenedAt()) _
                            , x, y, w, h, , 5.0)
        PdfCreator().PDFDrawLineVer(x - 0.6, y + 2.0 + 0.6, 5.6)

        x = 5.0 + pageWidth - 26.0 - 0.6
        w = 26.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_RIGHT)
        ' The due date is printed both in the stub and in the right value column, always from the
        ' dueDate argument.
        PdfCreator().PDFCell(dueDate _
                            , x, y, w, h, , 5.0)

        x = 69.0
        y = y + 7.0 + 1.2
        w = rightWidth
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 22.4

        x = 69.6
        y = sectionTop + 2.0

        w = 25.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1275683293) _
                            , x, y, w, h, , 5.0)

        x += 25.0
        w = 25.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1276872098) _
                            , x, y, w, h, , 5.0)
        PdfCreator().PDFDrawLineVer(x - 0.6, y + 5.0 + 0.6, 5.6)

        x += 25.0
        w = 12.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1276831831) _
                            , x, y, w, h, , 5.0)
        PdfCreator().PDFDrawLineVer(x - 0.6, y + 5.0 + 0.6, 5.6)

        x += 12.0
        w = 12.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1276847112) _
                            , x, y, w, h, , 5.0)
        PdfCreator().PDFDrawLineVer(x - 0.6, y + 5.0 + 0.6, 5.6)

        x += 12.0
        w = pageWidth - 26.0 - x
        PdfCreator().PDFCell(StringResources.GetCachedString(1276651479) _
                            , x, y, w, h, , 5.0)
        PdfCreator().PDFDrawLineVer(x - 0.6, y + 5.0 + 0.6, 5.6)

        x = pageWidth - 26.0 + 0.6
        w = 26.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1275683120) _
                            , x, y, w, h, , 5.0)

        x = 69.6
        y = sectionTop + 5.0
        w = 25.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_LEFT)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 6)

        x += 25.0
        w = 25.0
        PdfCreator().PDFCell(RecordSource().GetFullName() _
                            , x, y, w, h, , 5.0)

        x += 25.0
        w = 12.0
        PdfCreator().PDFCell(RecordSource().GetBankName() _
                            , x, y, w, h, , 5.0)

        x += 12.0
        w = 12.0
        ' The same rule as the stub applies here: installments of 0 or less print as blank.
        PdfCreator().PDFCell(If(RecordSource().GetInstallments() <= 0, String.Empty, CStr(RecordSource().GetInstallments())) _
                            , x, y, w, h, , 5.0)

        x += 12.0
        w = pageWidth - 26.0 - x
        ' This amount stays blank when GetBankName equals resource string 1276851941. The value column
        ' always shows it.
        PdfCreator().PDFCell(If(RecordSource().GetBankName() <> StringResources.GetCachedString(1276851941), Formatacao.Formata_Numeros((RecordSource().GetBalance()), 2), String.Empty) _
                            , x, y, w, h, , 5.0)

        x = 5.0 + pageWidth - 26.0 - 0.6
        w = 26.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_RIGHT)
        PdfCreator().PDFCell(Formatacao.Formata_Numeros((RecordSource().GetBalance()), 2) _
                            , x, y, w, h, , 5.0)

        x = 69.0
        y = y + 7.0 + 1.2
        w = rightWidth
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 28.0

        x = 69.6
        y = sectionTop + 2.0

        w = pageWidth - 26.0

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().PDFCell(StringResources.GetCachedString(1275683085) _
                            , x, y, w, h, , 5.0)

        x = 69.6
        y = sectionTop + 5.0
        w = pageWidth - 26.0

        'O texto vem em uma linha única, então é preciso montar a coluna manualmente.
        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 6)

        ' The GetDescriptionText and GetObservation texts are joined by the separator only when GetObservation is non-empty. Every
        ' occurrence of a second marker string then becomes that same separator, so Split below
        ' sees a single delimiter.
        text = Replace((Trim(RecordSource().GetDescriptionText(True)) & If(Trim(RecordSource().GetObservation(True)) = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & Trim(RecordSource().GetObservation(True))), StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135))

        ' Only DocumentKind.Banrisul gets an extra resource string appended before the text is
        ' split into lines.
        Select Case RecordSource().GetRecordKind()
            Case DocumentKind.Banrisul
                text &= StringResources.GetCachedString(1275686586)
        End Select

        ' This third marker is also turned into the separator, so it starts a new line just like
        ' the joined observation does.
        text = Replace((text), StringResources.GetCachedString(1276644990), StringResources.GetCachedString(1276644135))

        Dim lines = Split(text, StringResources.GetCachedString(1276644135))
        If Not lines Is Nothing Then
            ' ReDim Preserve makes the array exactly 11 entries. More than 11 lines are dropped,
            ' and missing entries stay Nothing, which Trim turns into an empty string, so an empty
            ' cell is still drawn.
            ReDim Preserve lines(10)
            Dim i As Integer
            For i = 0 To UBound(lines)
                text = Trim(lines(i))
                ' Each line is cut from the end until its 6pt width is within w - 5, the same
                ' width the cell is given.
                Do Until Not PdfCreator().PDFGetStringWidthMM(text, PDFFontTypeName.PDF_FONT_HELVETICA, PDFFontesArquivos.PDF_FONT_NOT_SUBSET, 6) > w - 5.0
                    text = Left(text, Len(text) - 1)
                Loop

                PdfCreator().PDFCell(text, x, y, w - 5.0, h, , 5.0)
                ' With 11 entries 3 apart, the last line is drawn at sectionTop + 35, which is top
                ' + 63, inside the box that ends at top + 75.2.
                y += 3.0
            Next
        End If

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)

        ' The right column's rows are redrawn from top + 28 on. Their short separators start at
        ' pageWidth - 26 and are 31 wide, ending at pageWidth + 5.
        sectionTop = top + 28.0

        y = sectionTop + 2.0
        x = pageWidth - 26.0 + 0.6
        w = 26.0

        PdfCreator().PDFCell(StringResources.GetCachedString(1275686595) _
                            , x, y, w, h, , 5.0)

        y = sectionTop + 5.0 + 1.2

        x = 5.0 + pageWidth - 26.0 - 5.0
        y += 7.0
        w = 31.0
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 33.599999999999994

        y = sectionTop + 2.0
        x = pageWidth - 26.0 + 0.6
        w = 26.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686435) _
                            , x, y, w, h, , 5.0)

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_RIGHT)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 6)

        ' The amount sits 3 below its caption, in a cell 26 + 5 - 0.6 - 0.5 = 29.9 wide, so the
        ' right-aligned value ends near the slip border.
        PdfCreator().PDFCell(If((Numeros.ValEx((RecordSource().GetDiscountAmount())) > 0), (Formatacao.Formata_Numeros((RecordSource().GetDiscountAmount()), 2)), String.Empty) _
                            , x, y + 3.0, w + 5.0 - 0.6 - 0.5, h, , 5.0)

        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)

        y = sectionTop + 5.0 + 1.2

        x = 5.0 + pageWidth - 26.0 - 5.0
        y += 7.0
        w = 31.0
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 39.199999999999996

        y = sectionTop + 2.0
        x = pageWidth - 26.0 + 0.6
        w = 26.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686457) _
                            , x, y, w, h, , 5.0)

        y = sectionTop + 5.0 + 1.2

        x = 5.0 + pageWidth - 26.0 - 5.0
        y += 7.0
        w = 31.0
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 44.8

        y = sectionTop + 2.0
        x = pageWidth - 26.0 + 0.6
        w = 26.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686416) _
                            , x, y, w, h, , 5.0)

        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_RIGHT)
        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 6)

        PdfCreator().PDFCell(If(Numeros.ValEx((RecordSource().GetFineAmount())) > 0, (Formatacao.Formata_Numeros((RecordSource().GetFineAmount()), 2)), String.Empty) _
                                                        , x, y + 3.0, w + 5.0 - 0.6 - 0.5, h, , 5.0)

        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)
        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_CENTER)

        y = sectionTop + 5.0 + 1.2

        x = 5.0 + pageWidth - 26.0 - 5.0
        y += 7.0
        w = 31.0
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 50.4

        y = sectionTop + 2.0
        x = pageWidth - 26.0 + 0.6
        w = 26.0

        PdfCreator().PDFCell(StringResources.GetCachedString(1275686508) _
                            , x, y, w, h, , 5.0)

        y = sectionTop + 5.0 + 1.2

        ' After the last right-column row, a full-width separator at top + 63.6 closes the upper
        ' part of the slip. This matches the stub's last row separator.
        x = 69.0
        y += 7.0
        w = rightWidth
        PdfCreator().PDFDrawLineHor(x, y, w)

        sectionTop = top + 56.0 + 0.6

        y = sectionTop + 2.0
        x = 69.6
        w = 26.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686468) _
                            , x, y, w, h, , 5.0)

        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 6)

        ' The name starts at 86, and the formatted document goes 65 further right at 151, in a
        ' 50-wide cell. The street text is cut to a 6pt width of at most 71.
        x = 86.0
        y = sectionTop + 2.0 + 0.6
        w = 73.0
        PdfCreator().PDFCell(RecordSource().GetTradeName() _
                            , x, y, w, h, , 5.0)

        PdfCreator().PDFCell(Trim(RecordSource().GetFormattedDocument()) _
                            , x + 65.0, y, 50.0, h, , 5.0)

        y = sectionTop + 5.0
        text = RecordSource().GetStreetAndState(False)
        Do Until Not PdfCreator().PDFGetStringWidthMM(text, PDFFontTypeName.PDF_FONT_HELVETICA, PDFFontesArquivos.PDF_FONT_NOT_SUBSET, 6) > 71.0
            text = Left(text, Len(text) - 1)
        Loop

        PdfCreator().PDFCell(text _
                            , x, y, w, h, , 5.0)

        ' For DocumentKind.CaixaEconomica, the cell next to the street line is left blank instead
        ' of showing dueDate.
        PdfCreator().PDFCell(Trim(If(RecordSource().GetRecordKind() = DocumentKind.CaixaEconomica, String.Empty, dueDate)) _
                            , x + 65.0, y, 50.0, h, , 5.0)

        y = sectionTop + 5.0 + 2.0
        text = RecordSource().gfs(False)
        Do Until Not PdfCreator().PDFGetStringWidthMM(text, PDFFontTypeName.PDF_FONT_HELVETICA, PDFFontesArquivos.PDF_FONT_NOT_SUBSET, 6) > 71.0
            text = Left(text, Len(text) - 1)
        Loop

        PdfCreator().PDFCell(text _
                            , x, y, w, h, , 5.0)

        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)

        x = 69.6
        y = sectionTop + 10.0
        PdfCreator().PDFCell(StringResources.GetCachedString(1275686486) _
                            , x, y, w, h, , 5.0)

        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 6)

        ' This line prints the full GetStreetAndState(False) result with no width trimming, unlike
        ' the cut copy above.
        PdfCreator().PDFCell(RecordSource().GetStreetAndState(False) _
                            , x + 16.0, y, w, h, , 5.0)

        PdfCreator().SetFont(PDFFontTypeName.PDF_FONT_HELVETICA, 5)

        y = sectionTop + 10.0 + 2.0 + 2.0
        text = StringResources.GetCachedString(1275686882)
        PdfCreator().SetAlignment(PDFAlignValue.PDF_ALIGN_LEFT)
        ' The text is left-aligned, but its x is computed as 3 + pageWidth minus its own 5pt
        ' width, so it ends at pageWidth + 3, 2 inside the slip's right border.
        x = 3.0 + pageWidth - PdfCreator().PDFGetStringWidthMM(text, PDFFontTypeName.PDF_FONT_HELVETICA, PDFFontesArquivos.PDF_FONT_NOT_SUBSET, 5)
        PdfCreator().PDFCell(text _
                            , x, y, w, h, , 5.0)

        ' The right box has the same 68.6 height as the stub: sectionTop is top + 56.6, so the
        ' height is 56.6 + 12 - 0 = 68.6, starting at top + 7.
        PdfCreator().PDFDrawRectangle(69, top + 7.0, rightWidth, sectionTop + 8.0 + 4.0 - top)
        PdfCreator().PDFDrawLineVer(5.0 + pageWidth - 26.0 - 5.0, top + 7.0, sectionTop - top)

        ' Nao esquecer de resetar para valores normais
        PdfCreator().SetLineWidth(0.1)
        PdfCreator().SetLineStyle(PDFStyleLgn.PDF_STL_LINE_DOT)

        ' The dotted horizontal cut line is drawn only while _pageCount is below GetRowsPerPage().
        ' It sits at the slip's bottom edge and spans from 5 to pageWidth + 5.
        If _pageCount < GetRowsPerPage() Then
            y = GetExtraPageHeight() + GetScaledPageHeight()
            x = 5.0
            w = pageWidth
            PdfCreator().PDFDrawLineHor(x, y, w)
        End If

        x = 66.5
        y = top
        ' The dotted vertical cut at x 66.5 falls between the stub's right edge and the slip at
        ' 69. Its length is one row's share of the page: a scaled height of 297 with 3 rows gives
        ' 99 - 5 = 94.
        h = PdfCreator().PDFGetPageHeight_OnScale / GetRowsPerPage() - 5.0
        PdfCreator().PDFDrawLineVer(x, y, h)

        'Plotando o código de barras
        PdfCreator().SetLineStyle(PDFStyleLgn.PDF_STL_LINE_SOLID)
        PdfCreator().SetLineWidth(0.1)

        x = 74.0
        ' The 12-high barcode is placed so its bottom sits 1.2 above the slip's bottom edge, at
        ' GetExtraPageHeight() + GetScaledPageHeight() - 13.2.
        y = GetExtraPageHeight() + GetScaledPageHeight() - 1.2 - 12.0
        h = 12.0
        text = Barcode.GerarCodigoBarras_2De5(barcodeDigits, 320, &H1C)
        ' GerarCodigoBarras_2De5 returns an image path. An empty result skips the image, and the
        ' rest of the slip is still drawn.
        If text <> String.Empty Then
            PdfCreator().PDFImage(text, x, y)
        End If

        ' For DocumentKind.Bradesco, a second image 25 wide is drawn at pageWidth - 22, 13 above
        ' the barcode's top.
        If RecordSource().GetRecordKind() = DocumentKind.Bradesco Then 'plotação do logotipo adicional do banco
            x = pageWidth - 5.0 - 17.0
            y -= 13.0
            PdfCreator().PDFImage(Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275683634), x, y, 25.0)

        End If

        ' Nao esquecer de resetar para valores normais
        PdfCreator().SetLineWidth(0.1)
        PdfCreator().SetLineColor(0)

        ' No path in this method returns False.
        Return True

    End Function

End Class
