' Draws two copies of one bank slip on a single PDF page, the first starting at the top and the
' second just below the half-page mark. Each pass of the loop places a logo and header code, then
' stacks rows of caption and value cells separated by rules, filling them from RecordSource,
' session address fields and the three parameters. All drawing goes through the shared PdfCreator
' state, so each cell takes whatever font, alignment and line settings were set before it. After
' the first copy a dash-dot-dot cut line is drawn at half height. Only the second copy gets the
' digitable line in its header and the barcode image at the bottom.
Imports NORRARA
Imports NORRARA.PDF

Partial Public NotInheritable Class BankSlipRenderer

    ''' <summary>
    ''' nossoNumero appears in the right column of the date row and in the payer block,
    ''' linhaDigitavel only in the second copy's header, and codigoBarras only feeds the barcode
    ''' generator. The method has no error handling and its single exit returns True.
    ''' </summary>
    Private Function RenderReceipt(ByVal nossoNumero As String, ByVal linhaDigitavel As String, ByVal codigoBarras As String) As Boolean
        ' x1/y1 are the left/top of the next cell or line; x2 is a cell width or line length and
        ' y2 a cell height.
        Dim x1, y1, x2, y2 As Double
        Dim h1, w1 As Double

        Dim mx As Double
        Dim z1 As Integer
        Dim SY As Double

        ' The frame runs from x=5 to x=5+mx, leaving 5 on each side. For a page 210 wide, mx is
        ' 200, so the right column's captions start at mx-37 = 163.
        w1 = PdfCreator.PDFGetPageWidth_OnScale - 10
        mx = w1

        ' Pass 1 draws the top copy and pass 2 the bottom copy; only SY and a few z1 checks differ
        ' between them.
        For z1 = 1 To 2
            If z1 = 1 Then
                SY = 5
            Else
                ' For a page 297 high, the second copy starts at 158.5.
                SY = PdfCreator.PDFGetPageHeight_OnScale / 2 + 10
            End If
            PdfCreator.SetLineWidth(0.1)
            x1 = 5 : y1 = SY : x2 = 35
            PdfCreator.PDFImage(Arquivos.RetornaPastaTemp(0) & RecordSource.gfs, x1, y1, x2, 0, "")
            x1 = 45 : y1 = SY + 8
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 18, PDFCreator.PDFFontStl.Bold)
            ' The empty strings add nothing, so the header reads "1", then GetNumberWithVariant,
            ' then "1".
            PdfCreator.PDFTextOut("1" & "" & RecordSource.GetNumberWithVariant & "" & "1", x1, y1)
            ' x1 becomes 65 and the width 5+mx-65 makes the cell end exactly at the frame's right
            ' edge, x=5+mx.
            x1 += 20 : y1 = SY : y2 = 5 : x2 = 5 + (mx - x1)
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Right)
            If z1 = 1 Then
                PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 10, PDFCreator.PDFFontStl.Normal)
                PdfCreator.PDFCell("", x1, y1, x2, y2, "", 7)
            Else
                PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 12, PDFCreator.PDFFontStl.Bold)
                PdfCreator.PDFCell(linhaDigitavel, x1, y1, x2, y2, "", 7)
            End If
            ' SY+11 is the header rule and also the top of the frame rectangle drawn near the end
            ' of the pass.
            x1 = 5 : y1 += 11 : x2 = mx
            PdfCreator.PDFDrawLineHor(x1, y1, x2)
            ' Each row uses h1+4 for captions, h1+8 for values and h1+20 for its bottom rule; h1
            ' grows by 9 per row, so rules fall at SY+20, SY+29, SY+38 and so on.
            h1 = SY

            ' The caption line splits into a wide left cell (x=6, width mx-38) and the 38-wide
            ' right column starting at mx-37.
            x1 = 6 : y1 = h1 + 4 : x2 = mx - 38 ' LINHA 1
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Center)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 7, PDFCreator.PDFFontStl.Normal)
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            x1 = mx - 38 + 1 : x2 = 38
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            x1 = 6 : y1 = h1 + 8 : x2 = mx - 38 ' LINHA 2
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Center)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 9, PDFCreator.PDFFontStl.Normal)
            PdfCreator.PDFCell(RecordSource.GetSearchName, x1, y1, x2, y2, "", 8)
            ' Right-aligned values in the right column start at mx-34 with width 38, ending at
            ' mx+4, just inside the frame edge.
            x1 = 5 + mx - 38 - 1 : x2 = 38
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Right)
            PdfCreator.PDFCell(Formatacao.Formata_Data(RecordSource.GetBirthDate, Formatacao.FormatoDatas.DDMMAAAA), x1, y1, x2, y2, "", 8)
            x1 = 5 : y1 += 12 : x2 = mx
            PdfCreator.PDFDrawLineHor(x1, y1, x2)

            h1 = SY + 8 + 1
            x1 = 6 : y1 = h1 + 4 : x2 = 100 ' LINHA 3
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Center)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 7, PDFCreator.PDFFontStl.Normal)
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            x1 = mx - 38 + 1 : x2 = 38
            PdfCreator.PDFCell("", x1, y1, x2 + 5, y2, "", 8)
            ' The middle cell sits at 126 with width 120. The vertical divider at x=125 starts at
            ' y1+7 = h1+11, the rule above this row, and its length of 9 reaches the next rule.
            x1 = 127 : x2 = mx - 38 - 120
            PdfCreator.PDFCell("", x1 - 1, y1, 120, y2, "", 8)
            PdfCreator.PDFDrawLineVer(x1 - 1 - 1, y1 + 8 - 1, 9)
            x1 = 6 : y1 = h1 + 8 : x2 = 100 ' LINHA 4
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Center)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 9, PDFCreator.PDFFontStl.Normal)
            PdfCreator.PDFCell(RecordSource.GetUpperGroupName, x1, y1, x2, y2, "", 8)
            ' The width mx-158 leaves the column between x=126 and the right column; with mx 200
            ' it is 42.
            x1 = 126 : x2 = mx - 38 - 120
            ' A marker of 1 in GetAddressField(4) formats GetAddressField(3) as a CPF, and any other value formats it as a
            ' CNPJ.
            PdfCreator.PDFCell(If(Numeros.Val(AppSession.Session.FieldValues.GetAddressField(4)) = 1, Formatacao.Formata_CPF(AppSession.Session.FieldValues.GetAddressField(3)), Formatacao.Formata_CNPJ(AppSession.Session.FieldValues.GetAddressField(3))), x1, y1, x2, y2, "", 8)
            x1 = 5 + mx - 38 - 1 : x2 = 38
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Right)
            PdfCreator.PDFCell(RecordSource.GetSourceKey, x1, y1, x2, y2, "", 8)
            x1 = 5 : y1 += 12 : x2 = mx
            PdfCreator.PDFDrawLineHor(x1, y1, x2)


            h1 = SY + 18
            x1 = 6 : y1 = h1 + 4 : x2 = mx - 38 ' LINHA 5
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Center)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 7, PDFCreator.PDFFontStl.Normal)
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            x1 = 6 : y1 = h1 + 8 : x2 = mx - 38 ' LINHA 6
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Center)

            Dim UsoDO As String
            Dim ptoi As Integer
            ' The company address is printed in a single cell, so the font shrinks to fit instead
            ' of wrapping.
            UsoDO = AppSession.Session.FieldValues.GetAddressLoader.GetAddressMemo(1, EnderecoService.TipoEntidade.Empresa, EnderecoService.TipoRegistro.Principal, True, True)
            ptoi = 9
            ' Starting at size 9, the size drops by 1 until the measured width fits x2-4, which is
            ' the cell width less a small padding.
            While PdfCreator.PDFGetStringWidthMM(UsoDO, PDFCreatorFonts.PDFFontTypeName.Helvetica, PDFCreatorFonts.PDFFontesArquivos.Padrao, ptoi) > x2 - 1 - 3
                ptoi -= 1
            End While
            ' Keeps SetFont from receiving zero or a negative size when the text never fits.
            If ptoi <= 0 Then ptoi = 1
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, ptoi, PDFCreator.PDFFontStl.Normal)
            PdfCreator.PDFCell(UsoDO, x1, y1, x2, y2, "", 8)


            x1 = 5 : y1 += 12 : x2 = mx
            PdfCreator.PDFDrawLineHor(x1, y1, x2)


            h1 = SY + 27

            ' Row columns run from x=6 (40 wide), 46 (40), 86 (20), 106 (20), 126 (up to the right
            ' column) and mx-37 (38).
            x1 = 6 : y1 = h1 + 4 : x2 = 40  ' LINHA 7
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Center)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 7, PDFCreator.PDFFontStl.Normal)
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            x1 = x1 + 40 : x2 = 40
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            x1 = x1 + 40 : x2 = 20
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            x1 = x1 + 20 : x2 = 20
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            ' Only one divider, at x=105, is drawn on the caption line of this row; the value line
            ' adds the dividers at 45, 85, 105 and 125.
            PdfCreator.PDFDrawLineVer(x1 - 1, y1 + 8 - 1, 9)
            ' The width mx-38-x1 is computed after x1 moves to 126, so the cell ends where the
            ' right column begins.
            x1 = x1 + 20 : x2 = mx - 38 - x1
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            x1 = mx - 38 + 1 : x2 = 38
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            x1 = 6 : y1 = h1 + 8 : x2 = 40  ' LINHA 8
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Left)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 9, PDFCreator.PDFFontStl.Normal)
            PdfCreator.PDFCell(Formatacao.Formata_Data(RecordSource.GetIssueDate, Formatacao.FormatoDatas.DDMMAAAA), x1, y1, x2, y2, "", 8)
            x1 = x1 + 40 : x2 = 40
            PdfCreator.PDFCell(RecordSource.GetReference, x1, y1, x2, y2, "", 8)
            ' Every value-line divider starts at y1+3 = h1+11, the same rule the caption-line
            ' dividers start from.
            PdfCreator.PDFDrawLineVer(x1 - 1, y1 + 4 - 1, 9)
            x1 = x1 + 40 : x2 = 20
            PdfCreator.PDFCell(RecordSource.GetStatusMessage, x1, y1, x2, y2, "", 8)
            PdfCreator.PDFDrawLineVer(x1 - 1, y1 + 4 - 1, 9)
            x1 = x1 + 20 : x2 = 20
            PdfCreator.PDFCell(If(RecordSource.IsActive, 105, 102), x1, y1, x2, y2, "", 8)
            PdfCreator.PDFDrawLineVer(x1 - 1, y1 + 4 - 1, 9)
            x1 = x1 + 20 : x2 = mx - 38 - x1
            PdfCreator.PDFCell(Formatacao.Formata_Data(RecordSource.GetOpenedAt, Formatacao.FormatoDatas.DDMMAAAA), x1, y1, x2, y2, "", 8)
            PdfCreator.PDFDrawLineVer(x1 - 1, y1 + 4 - 1, 9)
            x1 = 5 + mx - 38 - 1 : x2 = 38
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Right)
            PdfCreator.PDFCell(nossoNumero, x1, y1, x2, y2, "", 8)

            x1 = 5 : y1 += 12 : x2 = mx
            PdfCreator.PDFDrawLineHor(x1, y1, x2)

            h1 = SY + 36

            x1 = 6 : y1 = h1 + 4 : x2 = 40  ' LINHA 9
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Center)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 7, PDFCreator.PDFFontStl.Normal)
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            x1 = x1 + 40 : x2 = 40
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            PdfCreator.PDFDrawLineVer(x1 - 1, y1 + 8 - 1, 9)
            x1 = x1 + 40 : x2 = 20
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            PdfCreator.PDFDrawLineVer(x1 - 1, y1 + 8 - 1, 9)
            x1 = x1 + 20 : x2 = 20
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            PdfCreator.PDFDrawLineVer(x1 - 1, y1 + 8 - 1, 9)
            x1 = x1 + 20 : x2 = mx - 38 - x1
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            PdfCreator.PDFDrawLineVer(x1 - 1, y1 + 8 - 1, 9)
            x1 = mx - 38 + 1 : x2 = 38
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)


            ' x1 is moved by 40 before the first value is printed, so the first column of this row
            ' stays blank.
            x1 = 6 : y1 = h1 + 8 : x2 = 40 ' LINHA 11
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Left)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 9, PDFCreator.PDFFontStl.Normal)
            x1 += 40 : x2 = 40
            PdfCreator.PDFCell(RecordSource.GetFullName, x1, y1, x2, y2, "", 8)
            x1 += 40 : x2 = 20
            PdfCreator.PDFCell(RecordSource.GetBankName, x1, y1, x2, y2, "", 8)
            x1 += 20 : x2 = 20
            ' A non-positive installment count prints nothing rather than 0 or a negative number.
            PdfCreator.PDFCell(If(RecordSource.GetInstallments <= 0, "", RecordSource.GetInstallments), x1, y1, x2, y2, "", 8)
            x1 += 20 : x2 = mx - 38 - x1
            ' This column stays empty when GetBankName is "31".
            PdfCreator.PDFCell(If(RecordSource.GetBankName <> "31", Formatacao.Formata_Numeros(RecordSource.GetBalance, 2), ""), x1, y1, x2, y2, "", 8)
            x1 = 5 + mx - 38 - 1 : x2 = 38
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Right)
            ' The right column always shows the balance, even when the inner column is left empty
            ' for bank name "31".
            PdfCreator.PDFCell(Formatacao.Formata_Numeros(RecordSource.GetBalance, 2), x1, y1, x2, y2, "", 8)
            x1 = 5 : y1 += 12 : x2 = mx
            PdfCreator.PDFDrawLineHor(x1, y1, x2)

            h1 = SY + 45

            ' Rows from here down carry rules only in the right column, which leaves the left area
            ' open for the multi-line description.
            x1 = 6 : y1 = h1 + 4 : x2 = mx - 38 ' LINHA 12
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Center)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 7, PDFCreator.PDFFontStl.Normal)
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            x1 = 6 : y1 = h1 + 8 : x2 = mx - 38 ' LINHA 13
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Center)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 9, PDFCreator.PDFFontStl.Normal)
            ' For example, GetDescriptionText "A", GetObservation "B" and GetLastSearchCode "C" give "A | B |  - C". An empty GetDescriptionText drops
            ' its separator, and GetLastSearchCode only adds " | " when GetDescriptionText or GetObservation has text.
            UsoDO = Trim(RecordSource.GetDescriptionText(True)) & If(Trim(RecordSource.GetDescriptionText(True)) = "", "", " | ") & Trim(RecordSource.GetObservation(True)) & If((Trim(RecordSource.GetLastSearchCode) <> "") AndAlso (Trim(RecordSource.GetDescriptionText(True)) <> "" OrElse Trim(RecordSource.GetObservation(True)) <> ""), " | ", "") & If(Trim(RecordSource.GetLastSearchCode) <> "", " - " & RecordSource.GetLastSearchCode, "")
            ' With Count omitted, every " | " becomes the " #| " marker, and line breaks are
            ' turned into the same marker below, so Split yields one printed line per piece.
            UsoDO = Replace(UsoDO, " | ", " #| ", 1, , vbTextCompare)
            Select Case RecordSource.GetRecordKind
                Case DocumentKind.MestreCargasSefip
                    ' The suffix is appended to the last piece, so it ends up on the final
                    ' description line.
                    UsoDO += " - SEFIP"
            End Select
            UsoDO = Replace(UsoDO, vbCrLf, " #| ", 1)
            Dim vt As String() = Split(UsoDO, " #| ")
            If Not vt Is Nothing Then
                ' Resizing to 0..10 prints exactly 11 lines: extra pieces are dropped, and the
                ' added Nothing slots print as empty lines because Trim returns "" for them.
                ReDim Preserve vt(10)
                ' Lines step down by 4 from SY+53, so the eleventh line sits at SY+93, above the
                ' full-width rule at SY+101.
                For z2 As Integer = 0 To UBound(vt) Step 1
                    UsoDO = Trim(vt(z2))
                    While (1)
                        ' Characters are cut one at a time from the end until the line fits x2-5
                        ' at size 9, the same width the cell is given.
                        If PdfCreator.PDFGetStringWidthMM(UsoDO, PDFCreatorFonts.PDFFontTypeName.Helvetica, PDFCreatorFonts.PDFFontesArquivos.Padrao, 9) <= (x2 - 5) Then
                            Exit While
                        End If
                        UsoDO = Microsoft.VisualBasic.Left(UsoDO, Len(UsoDO) - 1)
                    End While
                    PdfCreator.PDFCell(UsoDO, x1, y1, (x2 - 5), y2, "", 8)
                    y1 += 4
                Next
            End If

            ' Restores the caption font and alignment for the right-column rows that follow the
            ' description.
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Center)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 7, PDFCreator.PDFFontStl.Normal)

            h1 = SY + 45
            y1 = h1 + 4 : x1 = mx - 38 + 1 ' LINHA 14
            x2 = 38
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)

            ' x1 = mx-38 and length 43 make these short rules run from the vertical divider to the
            ' frame edge at mx+5.
            y1 = h1 + 8 : x1 = 5 + mx - 38 - 5
            y1 += 12 : x2 = 43
            PdfCreator.PDFDrawLineHor(x1, y1, x2)

            h1 = SY + 54
            y1 = h1 + 4 : x1 = mx - 38 + 1 ' LINHA 15
            x2 = 38
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Right)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 9, PDFCreator.PDFFontStl.Normal)
            ' The discount is printed on the value line (y1+4) only when it is positive, in a cell
            ' 41 wide.
            PdfCreator.PDFCell(If(Numeros.ValEx(RecordSource.GetDiscountAmount) > 0, Formatacao.Formata_Numeros(RecordSource.GetDiscountAmount, 2), ""), x1, y1 + 4, x2 + 5 - 2, y2, "", 8)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 7, PDFCreator.PDFFontStl.Normal)
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Center)


            y1 = h1 + 8 : x1 = 5 + mx - 38 - 5

            y1 += 12 : x2 = 43
            PdfCreator.PDFDrawLineHor(x1, y1, x2)

            h1 = SY + 63
            y1 = h1 + 4 : x1 = mx - 38 + 1 ' LINHA 16
            x2 = 38
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)

            y1 = h1 + 8 : x1 = 5 + mx - 38 - 5

            y1 += 12 : x2 = 43
            PdfCreator.PDFDrawLineHor(x1, y1, x2)

            h1 = SY + 72
            y1 = h1 + 4 : x1 = mx - 38 + 1 ' LINHA 17
            x2 = 38
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Right)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 9, PDFCreator.PDFFontStl.Normal)
            ' Same rule as the discount: the fine amount is printed only when it is positive.
            PdfCreator.PDFCell(If(Numeros.ValEx(RecordSource.GetFineAmount) > 0, Formatacao.Formata_Numeros(RecordSource.GetFineAmount, 2), ""), x1, y1 + 4, x2 + 5 - 2, y2, "", 8)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 7, PDFCreator.PDFFontStl.Normal)
            PdfCreator.SetAlignment(PDFCreator.PDFAlignValue.Center)

            y1 = h1 + 8 : x1 = 5 + mx - 38 - 5
            y1 += 12 : x2 = 43
            PdfCreator.PDFDrawLineHor(x1, y1, x2)

            h1 = SY + 81
            y1 = h1 + 4 : x1 = mx - 38 + 1 ' LINHA 18
            x2 = 38
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)

            y1 = h1 + 8 : x1 = 5
            y1 += 12 : x2 = mx
            ' A full-width rule at SY+101 closes the description area and starts the payer block.
            PdfCreator.PDFDrawLineHor(x1, y1, x2)

            h1 = SY + 90
            y1 = h1 + 4 : x1 = 6  ' LINHA 19
            x2 = 38
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 9, PDFCreator.PDFFontStl.Normal)
            x1 = 30 : y1 = h1 + 4
            x2 = 180
            PdfCreator.PDFCell(Formatacao.ImpEsp(RecordSource.GetTradeName, 80, Formatacao.IEsp.Normal, 2), x1, y1, x2, y2, "", 8)
            ' The right part of the payer block starts at x1+101 = 131 with width 50.
            PdfCreator.PDFCell(Microsoft.VisualBasic.Trim(RecordSource.GetFormattedDocument), x1 + 101, y1, 50, y2, "", 8)


            y1 = h1 + 8 : UsoDO = RecordSource.GetStreetAndState(False)
            While (1)
                ' Payer lines are cut to 101 wide because the right part of the row, at x1+101,
                ' holds another field.
                If PdfCreator.PDFGetStringWidthMM(UsoDO, PDFCreatorFonts.PDFFontTypeName.Helvetica, PDFCreatorFonts.PDFFontesArquivos.Padrao, 9) <= 101 Then
                    Exit While
                End If
                UsoDO = Microsoft.VisualBasic.Left(UsoDO, Len(UsoDO) - 1)
            End While
            PdfCreator.PDFCell(UsoDO, x1, y1, x2, y2, "", 8)

            ' For RemessaSENDCREDS records this slot is left empty instead of showing nossoNumero.
            PdfCreator.PDFCell(Microsoft.VisualBasic.Trim(If(RecordSource.GetRecordKind = DocumentKind.RemessaSENDCREDS, "", nossoNumero)), x1 + 101, y1, 50, y2, "", 8)

            ' The third payer line uses the same 101-wide truncation as the line above.
            y1 = h1 + 8 + 4 : UsoDO = RecordSource.gfs(False)
            While (1)
                If PdfCreator.PDFGetStringWidthMM(UsoDO, PDFCreatorFonts.PDFFontTypeName.Helvetica, PDFCreatorFonts.PDFFontesArquivos.Padrao, 9) <= 101 Then
                    Exit While
                End If
                UsoDO = Microsoft.VisualBasic.Left(UsoDO, Len(UsoDO) - 1)
            End While
            PdfCreator.PDFCell(UsoDO, x1, y1, x2, y2, "", 8)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 7, PDFCreator.PDFFontStl.Normal)
            x1 = 6 : y1 = h1 + 16
            PdfCreator.PDFCell("", x1, y1, x2, y2, "", 8)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 9, PDFCreator.PDFFontStl.Normal)
            ' This line prints GetStreetAndState again at x=30, this time without truncation.
            PdfCreator.PDFCell(RecordSource.GetStreetAndState(False), x1 + 24, y1, x2, y2, "", 8)
            PdfCreator.SetFont(PDFCreatorFonts.PDFFontTypeName.Helvetica, 7, PDFCreator.PDFFontStl.Normal)

            If z1 = 1 Then
                y1 = h1 + 16 + 4 + 2
                UsoDO = ""
            Else
                y1 = h1 + 16 + 4 + 2
                UsoDO = ""
            End If
            ' The text's measured width is subtracted so that it ends at mx+3, right-aligned by
            ' hand.
            x1 = 3 + mx - PdfCreator.PDFGetStringWidthMM(UsoDO, PDFCreatorFonts.PDFFontTypeName.Helvetica, PDFCreatorFonts.PDFFontesArquivos.Padrao, 7)
            PdfCreator.PDFCell(UsoDO, x1, y1, x2, y2, "", 8)

            ' With h1 = SY+90, the frame is 108 high and runs from SY+11 to SY+119.
            PdfCreator.PDFDrawRectangle(5, SY + 11, mx, h1 + 16 + 2 - SY, "")
            ' The divider at x=mx-38 runs from the header rule down 90 to SY+101, so it separates
            ' the right column only above the payer block.
            PdfCreator.PDFDrawLineVer(5 + mx - 38 - 5, SY + 11, h1 - SY)


            ' Both image positions depend only on page height, not SY, so each pass draws them at
            ' the same two spots near the bottom of each half.
            If RecordSource.GetRecordKind = DocumentKind.ImpostoCSLL Then
                x1 = mx - 5 - 17
                y1 = PdfCreator.PDFGetPageHeight_OnScale / 2 - 32.5
                PdfCreator.PDFImage(Arquivos.RetornaPastaTemp(0) & "2", x1, y1, 25, 0, "")
                x1 = mx - 5 - 17
                y1 = PdfCreator.PDFGetPageHeight_OnScale - 27.5
                PdfCreator.PDFImage(Arquivos.RetornaPastaTemp(0) & "2", x1, y1, 25, 0, "")
            End If
            ' The cut line at half height is drawn once, after the top copy, and the normal style
            ' is restored so later rules are solid.
            If z1 = 1 Then
                y1 = PdfCreator.PDFGetPageHeight_OnScale / 2
                x1 = 5 : x2 = mx
                PdfCreator.SetLineStyle(PDFCreator.PDFStyleLgn.Dasdotdot)
                PdfCreator.SetLineWidth(0.1)
                PdfCreator.PDFDrawLineHor(x1, y1, x2)
                PdfCreator.SetLineStyle(PDFCreator.PDFStyleLgn.Normal)
                PdfCreator.SetLineWidth(0.1)
            ElseIf z1 = 2 Then

                x1 = 7 : y1 = PdfCreator.PDFGetPageHeight_OnScale - 15 : y2 = 12
                ' The barcode image is placed 15 above the page bottom and only when the generator
                ' returns a non-empty path. y2 is set but not passed to PDFImage.
                UsoDO = Barcode.GerarCodigoBarras_2De5(codigoBarras, 320, 28)
                If UsoDO <> "" Then PdfCreator.PDFImage(UsoDO, x1, y1, 0, 0, "")
            End If
            ' Line width and colour are reset at the end of every pass so the next copy starts
            ' from the same state.
            PdfCreator.SetLineWidth(0.1)
            PdfCreator.SetLineColor(0)
        Next

        Return True
    End Function

End Class
