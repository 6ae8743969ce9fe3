''' <summary>
''' Lays out the rows of a recordset as a grid of labels on PDF pages. The pages go to a temporary
''' file that is chosen when the builder is created. The constructor prepares one shared PDF creator
''' with default page, colour, border and margin settings. RenderRecordsetToPdf then changes the
''' page size and orientation and draws every label, adding an outline entry for each page. The same
''' creator can be taken by callers through ExposeCreator, so settings they change carry into the
''' next render. A render returns True after the document is closed, and False if the column dialog
''' is cancelled or an error is raised.
''' </summary>
Public NotInheritable Class PdfReportBuilder
    Private WithEvents pdf As NORRARA.PDF.PDFCreator
    Private pageBookmarked As Boolean

    Public Sub New()
        MyBase.New()
        pdf = New NORRARA.PDF.PDFCreator
        ' Asks for new temporary names until one does not exist yet, so an earlier report file is
        ' never reused as the target.
        Dim reportFile As String = NORRARA.Arquivos.RetornaNovoArquivoTemp("tmp", ".pdf", False, String.Empty)
        Do While NORRARA.Arquivos.ArquivoExiste(reportFile, False)
            reportFile = NORRARA.Arquivos.RetornaNovoArquivoTemp("tmp", ".pdf", False, String.Empty)
        Loop
        pdf.FileName = reportFile
        pdf.PDFConfirm = False
        pdf.PDFView = True
        pdf.SetFormatPage(NORRARA.PDF.PDFCreator.PDFFormatPage.Letter)
        pdf.SetOrientation(NORRARA.PDF.PDFCreator.PDFOrientation.Portrait)
        pdf.SetUnit(NORRARA.PDF.PDFCreator.PDFUnitStr.Millimeter)
        pdf.ZoomMode = NORRARA.PDF.PDFCreator.PDFZoomMode.Real
        pdf.LayoutMode = NORRARA.PDF.PDFCreator.PDFLayoutMode.SingleColumn
        pdf.PDFUseOutlines = True
        pdf.PDFUseThumbs = False
        ' Sets the neutral defaults: no margins, millimetre units, Letter portrait and outlines
        ' on. A render overrides the page size and orientation; the rest stays as set here.
        pdf.SetTextColor(0)
        pdf.SetDrawColor(16777215)
        pdf.SetLineColor(0)
        pdf.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        pdf.SetBorder(NORRARA.PDF.PDFCreator.PDFBorderValue.Moldura)
        pdf.SetLineWidth(1.0R)
        pdf.FillBackground = False
        pdf.SetLineStyle(NORRARA.PDF.PDFCreator.PDFStyleLgn.Trace_continuo)
        pdf.SetLineWidth(1.0R)
        pdf.SetMargins(0, 0, 0, 0)
    End Sub

    Public Function ExposeCreator() As NORRARA.PDF.PDFCreator
        ' Returns the live instance rather than a new one, so whatever the caller changes applies
        ' to this builder's next render.
        Return pdf
    End Function

    Private Sub AddPageBookmark()
        ' Makes a level-1 outline entry named after the current page number, under the level-0
        ' "Relatorio" entry made when the document begins.
        pdf.SetBookmark("Pg. " & CStr(pdf.PDFPageNumber), 1, 0.0R)
        pageBookmarked = True
    End Sub

    Public Function RenderRecordsetToPdf(ByVal record As HtmlRecord, ByVal source As NORRARA.Dados.Recordset, ByRef showErrors As Boolean, ByVal landscape As Boolean, ByVal skipCount As Short, ByVal copies As Short, ByVal recordLimit As Integer, ByVal selectColumns As Boolean) As Boolean
        On Error GoTo rotinaerro

        ' The dialog lists only items that print fixed text, meaning those that are not Selected.
        ' Their item index goes in the hidden ID column so edited rows can be matched back to the
        ' right item.
        If selectColumns Then
            Dim selector As New NORRARA.Visual.Telas.frmSelecionar
            selector.Hide()
            selector.ConfiguraForm("Selecionar Colunas", "Escolha a ordem das colunas que serão impressas no modelo de relatório. Arraste as colunas com o Mouse ou use os botões acima do grid para alterar a ordem das colunas.", True, False)
            selector.GridSelecao.SetCol("ID", String.Empty, NORRARA.Visual.TiposDados.Numero, True, 0, False, Nothing, False)
            selector.GridSelecao.SetCol("Campo", String.Empty, NORRARA.Visual.TiposDados.Numero, False, 0, False, Nothing, False)
            selector.GridSelecao.ClearRows()
            Dim itemIndex As Short
            For itemIndex = 0 To record.Items.Count - 1
                Dim item As RecordState = record.Items(itemIndex)
                If Not item.Selected Then
                    Dim row As Double = selector.GridSelecao.AddRow
                    selector.GridSelecao.TextMatrix(row, 1) = itemIndex
                    selector.GridSelecao.TextMatrix(row, 2) = item.Title
                End If
            Next
            ' With no fixed-text items the grid is empty, so no dialog is shown and rendering goes
            ' on unchanged.
            If selector.GridSelecao.Rows > 0 Then
                selector.ShowDialog()
                ' Cancelling returns False before any PDF or progress work has begun, so there is
                ' nothing to close.
                If Not selector.Ok Then
                    RenderRecordsetToPdf = False
                    selector.Dispose()
                    selector = Nothing
                    Exit Function
                End If
                Dim rowIndex As Short
                ' Reads grid rows from 1 up and writes back only titles whose text was edited,
                ' looking each item up by the stored index.
                For rowIndex = 1 To selector.GridSelecao.Rows - 1
                    Dim id As Double = Val(selector.GridSelecao.TextMatrix(rowIndex, 1))
                    If record.Items(id).Title <> selector.GridSelecao.TextMatrix(rowIndex, 2) Then
                        record.SetItemText(id, selector.GridSelecao.TextMatrix(rowIndex, 2))
                    End If
                Next
            End If
            selector.Dispose()
            selector = Nothing
        End If

        ' The progress bar counts records. With a positive limit it counts only that many, for
        ' example 50 when recordLimit is 50. Otherwise it counts the whole recordset.
        AppSession.ProgressPopup.Show(If(recordLimit <= 0, source.RecordCount, recordLimit), String.Empty, "Processando dados... ", True, True)

        ' Columns and Spacing act as page width and height in millimetres, with 210 or 297 filling
        ' whichever one is zero. For example, Columns 100 with Spacing 0 gives a 100 x 297 page.
        ' Letter is used only when both are zero.
        If record.Columns > 0 And record.Spacing > 0 Then
            pdf.SetFormatPageMM(record.Columns, record.Spacing)
        ElseIf record.Columns > 0 Then
            pdf.SetFormatPageMM(record.Columns, 297)
        ElseIf record.Spacing > 0 Then
            pdf.SetFormatPageMM(210, record.Spacing)
        Else
            pdf.SetFormatPage(NORRARA.PDF.PDFCreator.PDFFormatPage.Letter)
        End If
        Dim kind As RecordState.RecordKind = RecordState.RecordKind.Texto
        If landscape Then
            pdf.SetOrientation(NORRARA.PDF.PDFCreator.PDFOrientation.Landscape)
        Else
            pdf.SetOrientation(NORRARA.PDF.PDFCreator.PDFOrientation.Portrait)
        End If
        pdf.PDFTitle = "Relatorio"
        pdf.PDFBeginDoc()
        pdf.SetBookmark("Relatorio", 0, 0.0R)

        AddPageBookmark()

        ' Height and Width are used as the left and top start offsets of the first label cell.
        ' They are reset to these values on every new page.
        Dim posX As Double = record.Height
        Dim posY As Double = record.Width
        Dim lineRepeat As Short = 1
        Dim counter As Integer = 1
        ' The optional CONTADOR field multiplies the copy count per record.
        Dim hasCounterField As Boolean = source.FieldExists("CONTADOR")
        Do While Not source.EOF
            ' Number of consecutive cells that print the same record, never below 1. For example,
            ' CONTADOR 2 with copies 3 prints it in six cells, and copies 0 still prints it once.
            Dim repeatCount As Integer = Math.Max(1, If(hasCounterField, source.ValueInteger("CONTADOR") * copies, copies))
            ' Depth is the number of label rows per page and Rows the number of cells in each row.
            For rowLoop As Short = 1 To record.Depth
                For columnLoop As Short = 1 To record.Rows
                    ' Skipped cells print nothing and do not use a record, but they still move
                    ' posX, so printing starts further along the sheet.
                    If skipCount > 0 Then
                        skipCount -= 1
                    Else
                        Dim itemIndex As Short
                        For itemIndex = 0 To record.Items.Count - 1
                            Dim item As RecordState = record.Items(itemIndex)
                            kind = item.Kind
                            Dim text As String = String.Empty
                            Dim binaryValue() As Byte = New Byte() {}
                            Dim isBinary As Boolean = False
                            ' A Selected item reads the recordset field named by its Title. Any
                            ' other item prints its Title as literal text.
                            If item.Selected Then
                                isBinary = (source.FieldType(item.Title) = NORRARA.Dados.TiposDadosDB.DSImage)
                                If isBinary Then
                                    binaryValue = source.Value(item.Title)
                                ElseIf record.Padding = 3 Then
                                    Select Case LCase(Trim(item.Title))
                                        Case "contador"
                                            text = counter
                                        Case "contador_nome"
                                            text = Replace(source.Value(item.Title), "Pg. ", counter)
                                        Case Else
                                            text = Trim(source.Value(item.Title))
                                    End Select
                                Else
                                    text = Trim(source.Value(item.Title))
                                End If
                            Else
                                text = Trim(item.Title)
                            End If

                            Dim offsetX As Double = item.Width
                            Dim offsetY As Double = item.Height
                            Dim drawX As Double = posX + offsetX
                            Dim drawY As Double = posY + offsetY

                            ' Width and Height are the item's offset inside the cell. Left and Top
                            ' act as the cell's width and height. The item is drawn only when its
                            ' offset lies inside the cell, for example offset 10 with Left 60.
                            If drawX < posX + record.Left And drawY < posY + record.Top Then
                                Dim fontStyle As String = String.Empty
                                ' Builds a style string from flag digits in a fixed order. Visible
                                ' plus Enabled gives "21", and no flags gives "0". The same string
                                ' is later turned into a number for text measuring.
                                If item.Visible Then
                                    fontStyle &= CStr(CByte(2))
                                End If
                                If item.Enabled Then
                                    fontStyle &= CStr(CByte(1))
                                End If
                                If item.Required Then
                                    fontStyle &= CStr(CByte(3))
                                End If
                                If fontStyle = String.Empty Then fontStyle = CStr(CByte(0))

                                Dim fontType As NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName
                                ' Label picks the font family: "arial" gives Arial, "roman" gives
                                ' Times, and any other value falls back to Courier. Count gives
                                ' the size.
                                Select Case LCase(Trim(item.Label))
                                    Case "arial"
                                        fontType = NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial
                                    Case "roman"
                                        fontType = NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Times
                                    Case Else
                                        fontType = NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Courier
                                End Select

                                Dim fontSize As Short = CShort(item.Count)
                                pdf.SetFont(fontType, fontSize, NORRARA.PDF.PDFCreator.PDFFontStl.Normal, fontStyle)

                                Select Case kind
                                    Case RecordState.RecordKind.CEP
                                        text = NORRARA.Formatacao.Formata_CEP(text, False)
                                    Case RecordState.RecordKind.CPF
                                        ' Values of up to 11 characters are formatted as CPF and
                                        ' longer ones as CNPJ.
                                        If Len(text) <= 11 Then
                                            text = NORRARA.Formatacao.Formata_CPF(text)
                                        Else
                                            text = NORRARA.Formatacao.Formata_CNPJ(text)
                                        End If
                                    Case RecordState.RecordKind.EANBarCode
                                        If Trim(text) <> String.Empty Then
                                            Dim barcodeFile As String = NORRARA.Arquivos.RetornaNovoArquivoTemp("cod_barras", ".pdf", False, String.Empty)
                                            Application.DoEvents()
                                            ' Only the first 12 characters are passed to the
                                            ' EAN-13 generator. The bitmap is saved as JPEG into a
                                            ' temporary file.
                                            Using barcodeBitmap As Image = NORRARA.Barcode.EAN13(Left(text, 12), 0, 0, False, String.Empty, String.Empty)
                                                barcodeBitmap.Save(barcodeFile, System.Drawing.Imaging.ImageFormat.Jpeg)
                                            End Using
                                            Application.DoEvents()
                                            If NORRARA.Arquivos.ArquivoExiste(barcodeFile, False) Then
                                                Dim barcodeImage As Image = Image.FromFile(barcodeFile)
                                                Dim imageWidth As Double = barcodeImage.Width
                                                ' The image's pixel size is used as the drawn size,
                                                ' capped to the space left in the cell. For example,
                                                ' with Left 60 and offset 10 the width is capped at
                                                ' 50, and the height is capped the same way with
                                                ' Top.
                                                Dim maxSize As Integer = CInt(record.Left - offsetX)
                                                If imageWidth > maxSize Then imageWidth = maxSize
                                                Dim imageHeight As Double = barcodeImage.Height
                                                barcodeImage.Dispose()
                                                maxSize = CInt(record.Top - offsetY)
                                                If imageHeight > maxSize Then imageHeight = maxSize
                                                pdf.PDFImage(barcodeFile, drawX, drawY, imageWidth, imageHeight, String.Empty)
                                            End If
                                            ' The barcode replaces the text, so nothing is written
                                            ' as text for this item.
                                            text = String.Empty
                                        End If

                                    Case RecordState.RecordKind.Data
                                        text = NORRARA.Formatacao.Formata_Data(text, NORRARA.Formatacao.FormatoDatas.dd_mm_aa, False)
                                    Case RecordState.RecordKind.Hora
                                        ' A numeric value is read as decimal hours and converted.
                                        ' Anything else goes through the time formatter.
                                        If IsNumeric(text) Then
                                            text = NORRARA.DataHora.ConvDecimalHora(NORRARA.Numeros.ValEx(text, NORRARA.Numeros.TiposNumerosValEx.Normal), False, String.Empty, False)
                                        Else
                                            text = NORRARA.Formatacao.Formata_Hora(text, True)
                                        End If
                                    Case RecordState.RecordKind.Foto
                                        Dim imageFile As String = String.Empty
                                        ' Binary field contents are first written to a temporary
                                        ' file. Otherwise the text itself is used as the image
                                        ' path.
                                        If isBinary Then
                                            imageFile = NORRARA.Arquivos.RetornaNovoArquivoTemp("img", ".pdf", False, String.Empty)
                                            NORRARA.Arquivos.GravarArquivoBinario(imageFile, binaryValue, False, True, String.Empty)
                                        Else
                                            imageFile = text
                                        End If

                                        If NORRARA.Arquivos.ArquivoExiste(imageFile, False) Then
                                            ' The image is opened only to read its size and is
                                            ' disposed before PDFImage reads the file again.
                                            Dim photo As Image = Image.FromFile(imageFile)
                                            Dim imageWidth As Double = photo.Width
                                            Dim maxSize As Integer = CInt(record.Left - offsetX)
                                            If imageWidth > maxSize Then imageWidth = maxSize
                                            Dim imageHeight As Double = photo.Height
                                            photo.Dispose()
                                            maxSize = CInt(record.Top - offsetY)
                                            If imageHeight > maxSize Then imageHeight = maxSize
                                            pdf.PDFImage(imageFile, drawX, drawY, imageWidth, imageHeight, String.Empty)
                                        End If
                                        ' Photo items never print text, even when no image file
                                        ' was found.
                                        text = String.Empty
                                    Case RecordState.RecordKind.Inteiro
                                        text = NORRARA.Formatacao.Formata_Numeros(NORRARA.Numeros.ValEx(text, NORRARA.Numeros.TiposNumerosValEx.Normal), 2, False, String.Empty)
                                    Case RecordState.RecordKind.Inteiro_sem_cdm
                                        text = NORRARA.Formatacao.Formata_Numeros(Val(text), 0, False, String.Empty)
                                End Select

                                If Trim(text) <> String.Empty Then
                                    ' Drops trailing characters until the measured width fits the
                                    ' space from the item offset to the cell edge. The text may
                                    ' end up empty, which the next check skips.
                                    Do While pdf.PDFGetStringWidthMM(text, fontType, CInt(fontStyle), fontSize) > record.Left - offsetX
                                        text = Left(text, Len(text) - 1)
                                    Loop
                                    If Trim(text) <> String.Empty Then
                                        ' Adds the text height to drawY so the item's Height
                                        ' offset marks the top of the text, not its baseline.
                                        pdf.PDFTextOut(text, drawX, drawY + pdf.PDFTextHeight(NORRARA.PDF.PDFCreator.PDFUnitStr.Millimeter))
                                    End If
                                End If
                            End If
                        Next
                        ' Moves to the next record only after it has filled repeatCount cells.
                        ' Until then lineRepeat counts the copies already drawn.
                        If lineRepeat >= repeatCount Then
                            AppSession.ProgressPopup.Update(-1, String.Empty, False)
                            Application.DoEvents()
                            source.MoveNext()
                            ' A positive limit ends the run once that many records are done.
                            recordLimit -= 1
                            ' A limit that starts at zero or below goes negative and never equals
                            ' 0, so the whole recordset is printed.
                            If recordLimit = 0 Then source.AbsolutePosition = source.RecordCount
                            Application.DoEvents()
                            lineRepeat = 1
                            If Not source.EOF Then
                                ' The repeat count is recomputed here because the one set at the
                                ' top of the outer loop is used only for the first record on each
                                ' page.
                                repeatCount = Math.Max(1, If(hasCounterField, source.ValueInteger("CONTADOR") * copies, copies))
                            End If
                        Else
                            lineRepeat += 1
                        End If

                        ' Counts printed cells, not records, so copies of one record get different
                        ' counter values.
                        counter += 1

                        ' Leaves the cell loop at once when records run out, so the rest of the
                        ' page stays blank.
                        If source.EOF Then Exit For
                    End If
                    ' Moves one cell right. Left is the cell width and Bottom the horizontal gap.
                    posX = posX + record.Left + record.Bottom
                Next

                If source.EOF Then Exit For

                ' Moves down one label row, with Top as the cell height and Right as the vertical
                ' gap. X then returns to the left start.
                posY = posY + record.Top + record.Right
                posX = record.Height
            Next

            ' A new page, with its own outline entry, is opened only while records remain, so no
            ' empty last page is made.
            If Not source.EOF Then
                pdf.PDFEndPage()
                pdf.PDFNewPage()
                AddPageBookmark()
                posX = record.Height
                posY = record.Width
            End If
        Loop

        ' Closes the last page and the document, which completes the file named in the
        ' constructor.
        pdf.PDFEndPage()
        pdf.PDFEndDoc()
        RenderRecordsetToPdf = True

sairdafuncao:
        ' Shared exit for both success and error paths, so the progress popup is always hidden.
        AppSession.ProgressPopup.Hide(True)

        Application.DoEvents()
        Exit Function

rotinaerro:
        AppSession.ProgressPopup.Hide(True)
        ' On any runtime error the document may be left open. The error is shown only if
        ' showErrors is set, and the function returns False.
        If showErrors Then
            NORRARA.Geral.ExibeErros(Err.GetException, "Erro ao compilar campos no gerador de relatório.")
        End If
        RenderRecordsetToPdf = False
        GoTo sairdafuncao
    End Function

End Class
