' Builds a PDF sheet of product labels and saves it to a file, returning whether the save worked
' and the file exists. GenerateLabels picks fonts, page size and label cell geometry from the
' compact and rotated flags; the square layout applies only when both are set. It then walks the
' items, printing one label per item, or one per pack in per-package mode, and moves through a
' grid of cells and pages. Each label carries the same header, reference and product text, plus
' the item's own description, barcode, optional QR code, quantity, notes and a gray frame.
Imports NORRARA

Partial Public NotInheritable Class LabelSheetGenerator
    ''' <summary>
    ''' One label's data. Description prints under CATEGORIA, and Code feeds both the barcode and
    ''' the printed code. PartNumber and Batch feed the QR code and the QTD A ACRESCENTAR line.
    ''' FirstNote and SecondNote print under LOTE and VALIDADE. PackSize matters only in per-package
    ''' mode.
    ''' </summary>
    Public Structure LabelItem
        Public Code As String
        Public Description As String
        Public Unit As String
        Public Quantity As Double
        Public PartNumber As String
        Public Batch As String
        Public PackSize As Double
        Public FirstNote As String
        Public SecondNote As String
    End Structure

    ''' <summary>
    ''' Printed in upper case at the top left of every label this instance generates.
    ''' </summary>
    Private headerText As String = String.Empty

    Public Sub New(ByVal header As String)
        Me.headerText = header
    End Sub

    ''' <summary>
    ''' items and fileName are ByRef. A null or empty list is replaced by a one-item blank list, and
    ''' an empty fileName is replaced by a new temp path, so the caller sees both changes.
    ''' </summary>
    Public Function GenerateLabels(ByVal productCode As Integer, ByVal productName As String, ByVal labelSize As Integer, ByVal reference As String, ByVal category As String, ByVal brand As String, ByVal model As String, ByVal color As String, ByVal sizeText As String, ByVal notes As String, ByRef items As List(Of LabelItem), ByRef fileName As String, ByVal mode As LabelMode, ByVal compact As Boolean, ByVal rotated As Boolean) As Boolean
        ' Square is true only when compact and rotated are both true; rotated alone does not
        ' select it.
        Dim square As Boolean = If(Not compact, False, rotated)
        If fileName.Length = 0 Then
            fileName = Arquivos.RetornaNovoArquivoTemp("etq_produtos", "pdf", False, String.Empty)
        End If
        Dim titleFont As NORRARA.PDF.FontVariant
        Dim headerFont As NORRARA.PDF.FontVariant
        Dim textFont As NORRARA.PDF.FontVariant
        If square Then
            titleFont = New NORRARA.PDF.FontVariant() With {
                .Name = NORRARA.PDF.FontName.Helvetica,
                .Size = 6
            }
            headerFont = New NORRARA.PDF.FontVariant() With {
                .Name = NORRARA.PDF.FontName.Helvetica,
                .Size = 6
            }
            textFont = New NORRARA.PDF.FontVariant() With {
                .Name = NORRARA.PDF.FontName.Helvetica,
                .Size = 7
            }
        ElseIf compact Then
            titleFont = New NORRARA.PDF.FontVariant() With {
                .Name = NORRARA.PDF.FontName.Helvetica,
                .Size = 8
            }
            headerFont = New NORRARA.PDF.FontVariant() With {
                .Name = NORRARA.PDF.FontName.Helvetica,
                .Size = 6
            }
            textFont = New NORRARA.PDF.FontVariant() With {
                .Name = NORRARA.PDF.FontName.Helvetica,
                .Size = 8
            }
        Else
            titleFont = New NORRARA.PDF.FontVariant() With {
                .Name = NORRARA.PDF.FontName.Helvetica,
                .Size = 11
            }
            headerFont = New NORRARA.PDF.FontVariant() With {
                .Name = NORRARA.PDF.FontName.Helvetica,
                .Size = 8
            }
            textFont = New NORRARA.PDF.FontVariant() With {
                .Name = NORRARA.PDF.FontName.Helvetica,
                .Size = 11
            }
        End If
        Dim textColor As System.Drawing.Color = Drawing.Color.Black
        ' Compact labels get thin 0.5 separators; all others get 1.5.
        Dim lineWidth As Single = If(compact, 0.5, 1.5)
        Dim pdf As NORRARA.PDF.PDFCreatorSync
        ' Compact pages are 80 wide, and 80 high only when rotated. Square then overrides this
        ' with 62 by 62.
        Dim pageSize As SizeF = If(compact, New SizeF(80.0F, If(rotated, 80, 0)), New SizeF(0.0F, 0.0F))
        If square Then
            pageSize = New SizeF(62.0F, 62.0F)
        End If
        pdf = New NORRARA.PDF.PDFCreatorSync(pageSize)
        ' Guarantees at least one label is printed. The blank item's Quantity and PackSize stay 0,
        ' so per-package mode gives one copy.
        If items Is Nothing OrElse items.Count = 0 Then
            items = New List(Of LabelItem)
            Dim emptyItem As LabelItem
            emptyItem.Code = String.Empty
            emptyItem.Description = String.Empty
            emptyItem.Unit = String.Empty
            emptyItem.PartNumber = String.Empty
            emptyItem.Batch = String.Empty
            emptyItem.FirstNote = String.Empty
            emptyItem.SecondNote = String.Empty
            items.Add(emptyItem)
        End If
        Dim labelWidth As Single = 0.0F
        Dim labelHeight As Single = 0.0F
        ' Square and rotated compact labels fill the page height, while unrotated compact labels
        ' take a quarter of it. The default layout is half the page width by a third of its
        ' height, giving a 2 by 3 grid.
        If square Then
            labelWidth = pdf.ToScale(62.0F)
            labelHeight = pdf.Page.Height
        ElseIf compact Then
            labelWidth = pdf.ToScale(80.0F)
            labelHeight = If(rotated, pdf.Page.Height, pdf.Page.Height / 4)
        Else
            labelWidth = pdf.Page.Width / 2
            labelHeight = pdf.Page.Height / 3
        End If
        Dim halfWidth As Single = labelWidth / 2
        ' Quantity and unit share the left of the label in thirds, or in quarters for the square
        ' layout.
        Dim columnWidth As Single = labelWidth / 3
        Dim padding As Integer = 5
        Dim spacing As Integer = If(compact, 2, 5)
        Dim columns As Integer = 0
        Dim rows As Integer = 0
        If square Then
            columns = 1
            rows = 1
            columnWidth = labelWidth / 4
        ElseIf compact Then
            columns = 1
            rows = 4
        Else
            ' Fix truncates, so a page that is 2.0 label widths wide gives 2 columns and 3.0 label
            ' heights gives 3 rows.
            columns = CInt(Fix(pdf.Page.Width / labelWidth))
            rows = CInt(Fix(pdf.Page.Height / labelHeight))
        End If
        Dim column As Integer = 1
        Dim row As Integer = 1
        ' Full-width separators start two paddings in and stop two paddings before the cell's
        ' right edge.
        Dim lineLength As Single = labelWidth - padding * 4
        Dim textWidth As Single = halfWidth - padding
        If square Then
            textWidth -= 10
        End If
        ' Rotated output always holds one label per page, overriding the counts above.
        If rotated Then
            columns = 1
            rows = 1
        End If
        ' The first label goes straight into column 1, row 1 of the page added below; every later
        ' label first advances the position.
        Dim firstLabel As Boolean = True
        pdf.AddPage()
        For Each item As LabelItem In items
            Dim copies As Integer = 1
            If mode = LabelMode.PerPackage Then
                ' Copies is the ceiling of quantity over pack size, at least 1; a pack size of 0 or
                ' less counts as 1. For
                ' example, 25 / 10 = 2.5 becomes 3 labels. CInt rounds to nearest (2.5 gives 2),
                ' so the check below adds the missing one.
                Dim packSize As Double = If(item.PackSize <= 0, 1, item.PackSize)
                Dim packs As Double = Math.Max(item.Quantity, packSize) / packSize
                copies = CInt(packs)
                If copies < packs Then
                    copies += 1
                End If
            End If
            ' Quantity still to be shown on this item's per-package labels. It drops by one pack
            ' after each copy.
            Dim remaining As Double = item.Quantity
            For copy As Integer = 1 To copies
                If firstLabel Then
                    firstLabel = False
                Else
                    ' Advances left to right, then down, then to a new page. With 2 columns and 3
                    ' rows, label 7 finds column 2, resets to row 4 and, since 4 is more than 3,
                    ' adds a page and starts at column 1, row 1. When there is one column, a full
                    ' column also sets column to 0 and the increment brings it back to 1.
                    If column = columns Then
                        column = 0
                        row += 1
                    End If
                    If row > rows Then
                        pdf.AddPage()
                        column = 1
                        row = 1
                    Else
                        column += 1
                    End If
                End If
                ' Each cell's top-left corner comes from its zero-based column and row times the
                ' cell size.
                Dim labelLeft As Integer = CInt((column - 1) * labelWidth)
                Dim labelTop As Single = (row - 1) * labelHeight
                Dim x As Single = labelLeft + padding * 2
                Dim y As Single = labelTop + padding * 2
                ' Header and reference share the top band, one per half. The band height is three
                ' text-font lines even though the title font is used.
                pdf.DrawString(UCase(Me.headerText), titleFont, textColor, New RectangleF(x, y, textWidth, pdf.FontHeight(textFont) * 3))
                pdf.DrawString(reference, titleFont, textColor, New RectangleF(x + halfWidth, y, textWidth, pdf.FontHeight(textFont) * 3))
                y += pdf.FontHeight(textFont) * 3 + spacing
                pdf.DrawLine(lineWidth, x, y, x + lineLength, -1.0F, False)
                y += spacing
                pdf.DrawString("PRODUTO", headerFont, textColor, New RectangleF(x, y, halfWidth, pdf.FontHeight(headerFont)))
                ' After each caption the cursor moves by a text-font line, not a header-font line.
                y += pdf.FontHeight(textFont)
                pdf.DrawString(productCode & " - " & UCase(productName), textFont, textColor, New RectangleF(x, y, halfWidth, pdf.FontHeight(textFont)))
                y += pdf.FontHeight(textFont) + spacing
                pdf.DrawLine(lineWidth, x, y, x + lineLength, -1.0F, False)
                y += spacing
                pdf.DrawString("CATEGORIA", headerFont, textColor, New RectangleF(x, y, lineLength, pdf.FontHeight(headerFont)))
                y += pdf.FontHeight(textFont)
                pdf.DrawString(UCase(item.Description), textFont, textColor, New RectangleF(x, y, lineLength, pdf.FontHeight(textFont)))
                y += pdf.FontHeight(textFont) + spacing
                pdf.DrawLine(lineWidth, x, y, x + lineLength, -1.0F, False)
                y += spacing
                pdf.DrawString("CODIGO", headerFont, textColor, New RectangleF(x, y, lineLength, pdf.FontHeight(headerFont)))
                Dim barcodeWidth As Integer = CInt(halfWidth)
                Dim barcodeHeight As Integer = CInt(pdf.FontHeight(textFont) * 2.5)
                ' The barcode is right-aligned in the cell at the CODIGO caption's height, half
                ' the label wide and 2.5 text lines tall.
                pdf.DrawBarCode(Formatacao.So_Numeros(item.Code, False), labelLeft + labelWidth - barcodeWidth - spacing * 2, y, barcodeWidth, barcodeHeight, False)
                y += pdf.FontHeight(textFont)
                pdf.DrawString(UCase(item.Code), textFont, textColor, New RectangleF(x, y, lineLength, pdf.FontHeight(textFont)))
                y += pdf.FontHeight(textFont) + spacing
                ' From here on, separators span only the left half, leaving the right half for the
                ' barcode and QR code.
                pdf.DrawLine(lineWidth, x, y, x + halfWidth, -1.0F, False)
                ' The QR code appears only when PartNumber or Batch has non-blank text; it encodes
                ' both after trimming and padding.
                If (Not String.IsNullOrWhiteSpace(item.PartNumber)) OrElse (Not String.IsNullOrWhiteSpace(item.Batch)) Then
                    Dim qrText As String = "LOTE: " + Formatacao.ImpZeros(Trim(item.PartNumber), 10, False, True, False) + " VALIDADE: " + Formatacao.ImpZeros(Trim(item.Batch), 5, False, True, False)
                    ' Compact labels move the QR code 4 units left and up (spacing 2 times 2).
                    ' Square labels push it 4 units down, since qrOffsetX is added to the vertical
                    ' position.
                    Dim qrOffsetY As Integer = If(compact, spacing * 2, 0)
                    Dim qrOffsetX As Integer = 0
                    If square Then
                        qrOffsetX = 4
                    End If
                    Dim qrSize As Integer = CInt(halfWidth * 0.8)
                    pdf.DrawQrCode(qrText, labelLeft + labelWidth - qrSize - spacing * 2 - qrOffsetY, y - qrOffsetY + qrOffsetX, qrSize, (halfWidth * 0.8))
                End If
                y += spacing
                ' NoQuantity mode hides the captions and values, but the cursor still advances, so
                ' everything below stays where it would otherwise be.
                If mode <> LabelMode.NoQuantity Then
                    pdf.DrawString("QUANTIDADE", headerFont, textColor, New RectangleF(x, y, columnWidth, pdf.FontHeight(headerFont)))
                    pdf.DrawString("UNIDADE", headerFont, textColor, New RectangleF(x + columnWidth, y, columnWidth, pdf.FontHeight(headerFont)))
                End If
                y += pdf.FontHeight(textFont)
                If mode <> LabelMode.NoQuantity Then
                    If mode = LabelMode.PerPackage Then
                        ' Each per-package label shows one pack or whatever is left. Quantity 25
                        ' with pack size 10 gives 10, 10 and 5.
                        pdf.DrawString(Math.Round(Math.Min(If(item.PackSize = 0, 1, item.PackSize), remaining), 4), textFont, textColor, New RectangleF(x, y, columnWidth, pdf.FontHeight(textFont)))
                    Else
                        ' Outside per-package mode, every copy shows the item's full quantity,
                        ' rounded to 4 decimals.
                        pdf.DrawString(Math.Round(item.Quantity, 4), textFont, textColor, New RectangleF(x, y, columnWidth, pdf.FontHeight(textFont)))
                    End If
                    pdf.DrawString(UCase(item.Unit), textFont, textColor, New RectangleF(x + columnWidth, y, columnWidth, pdf.FontHeight(textFont)))
                End If
                y += pdf.FontHeight(textFont) + spacing
                pdf.DrawLine(lineWidth, x, y, x + halfWidth, -1.0F, False)
                y += spacing
                ' The square layout puts LOTE on the left and VALIDADE on the right; the other
                ' layouts swap them. Each caption appears only when its note has non-blank text.
                If square Then
                    If Not String.IsNullOrWhiteSpace(item.FirstNote) Then pdf.DrawString("LOTE", headerFont, textColor, New RectangleF(x, y, columnWidth, pdf.FontHeight(headerFont)))
                    If Not String.IsNullOrWhiteSpace(item.SecondNote) Then pdf.DrawString("VALIDADE", headerFont, textColor, New RectangleF(x + columnWidth, y, columnWidth, pdf.FontHeight(headerFont)))
                Else
                    If Not String.IsNullOrWhiteSpace(item.SecondNote) Then pdf.DrawString("VALIDADE", headerFont, textColor, New RectangleF(x, y, columnWidth, pdf.FontHeight(headerFont)))
                    If Not String.IsNullOrWhiteSpace(item.FirstNote) Then pdf.DrawString("LOTE", headerFont, textColor, New RectangleF(x + columnWidth, y, columnWidth, pdf.FontHeight(headerFont)))
                End If
                y += pdf.FontHeight(textFont)
                ' The values follow the same left and right order as their captions above.
                If square Then
                    If Not String.IsNullOrWhiteSpace(item.FirstNote) Then pdf.DrawString(UCase(Validacoes.NaoNulo(item.FirstNote, String.Empty, False)), textFont, textColor, New RectangleF(x, y, columnWidth, pdf.FontHeight(textFont)))
                    If Not String.IsNullOrWhiteSpace(item.SecondNote) Then pdf.DrawString(UCase(Validacoes.NaoNulo(item.SecondNote, String.Empty, False)), textFont, textColor, New RectangleF(x + columnWidth, y, columnWidth, pdf.FontHeight(textFont)))
                Else
                    If Not String.IsNullOrWhiteSpace(item.SecondNote) Then pdf.DrawString(UCase(Validacoes.NaoNulo(item.SecondNote, String.Empty, False)), textFont, textColor, New RectangleF(x, y, columnWidth, pdf.FontHeight(textFont)))
                    If Not String.IsNullOrWhiteSpace(item.FirstNote) Then pdf.DrawString(UCase(Validacoes.NaoNulo(item.FirstNote, String.Empty, False)), textFont, textColor, New RectangleF(x + columnWidth, y, columnWidth, pdf.FontHeight(textFont)))
                End If
                y += pdf.FontHeight(textFont) + spacing
                pdf.DrawLine(lineWidth, x, y, x + halfWidth, -1.0F, False)
                y += spacing
                pdf.DrawString("QTD A ACRESCENTAR", headerFont, textColor, New RectangleF(x, y, lineLength, pdf.FontHeight(headerFont)))
                y += pdf.FontHeight(textFont)
                pdf.DrawString(item.PartNumber + " - " + item.Batch, textFont, textColor, New RectangleF(x, y, lineLength, pdf.FontHeight(textFont)))
                y += pdf.FontHeight(textFont) + spacing
                pdf.DrawLine(lineWidth, x, y, x + halfWidth, -1.0F, False)
                y += spacing
                ' The frame covers the whole cell in gray. The color goes back to textColor before
                ' the next label is drawn.
                pdf.ForeColor = System.Drawing.Color.Gray
                pdf.DrawRectangle(0.5F, labelLeft, labelTop, labelWidth, labelHeight, True)
                pdf.ForeColor = textColor
                ' Uses the same zero-to-one pack size substitution as the quantity shown above.
                remaining -= If(item.PackSize = 0, 1, item.PackSize)
            Next
        Next
        Dim errorMessage As String = String.Empty
        ' A failed save shows the error. The PDF is still closed, and the result requires both a
        ' successful save and an existing file.
        Dim saved As Boolean = pdf.Save(fileName, errorMessage)
        If Not saved Then
            Geral.ExibeErros(errorMessage)
        End If
        pdf.Close()
        pdf = Nothing
        Return saved AndAlso Arquivos.ArquivoExiste(fileName, False)
    End Function
End Class
