' Stand-in for Syncfusion.ExcelToPdfConverter (paid library, not to be had here): turns a sheet or a whole
' workbook of the XlsIO stand-in into a PDF document of the Pdf stand-in. Each sheet's used cells are drawn
' as a table with the sheet's orientation and margins; the centre footer (&P page, &N page count) is drawn
' when asked. Only what ArquivosXls.SalvarPDF calls.

Namespace Global.Syncfusion.ExcelToPdfConverter

    ''' <summary>How a sheet is fitted on the pages.</summary>
    Public Enum LayoutOptions
        Automatic = 0
        ''' <summary>The whole sheet on one page (the text is made smaller).</summary>
        FitSheetOnOnePage = 1
        NoScaling = 2
        FitAllRowsOnOnePage = 3
        ''' <summary>All columns within the page width; rows go on as many pages as needed.</summary>
        FitAllColumnsOnOnePage = 4
    End Enum

    Public Class HeaderFooterOption
        Public Property ShowHeader As Boolean = True
        Public Property ShowFooter As Boolean = True
    End Class

    Public Class ExcelToPdfConverterSettings
        Public Property LayoutOptions As LayoutOptions = LayoutOptions.Automatic
        Public Property TemplateDocument As Syncfusion.Pdf.PdfDocument
        Public ReadOnly Property HeaderFooterOption As New HeaderFooterOption
    End Class

    Public Class ExcelToPdfConverter
        Private ReadOnly _sheets As New List(Of Syncfusion.XlsIO.IWorksheet)

        Public Sub New(ByVal Sheet As Syncfusion.XlsIO.IWorksheet)
            _sheets.Add(Sheet)
        End Sub

        Public Sub New(ByVal Workbook As Syncfusion.XlsIO.IWorkbook)
            _sheets.AddRange(Workbook.Worksheets.ToArray())
        End Sub

        Public Function Convert(Optional ByVal Settings As ExcelToPdfConverterSettings = Nothing) As Syncfusion.Pdf.PdfDocument
            If Settings Is Nothing Then Settings = New ExcelToPdfConverterSettings
            Dim doc = If(Settings.TemplateDocument, New Syncfusion.Pdf.PdfDocument)
            For Each sh In _sheets
                ConvertSheet(doc, sh, Settings)
            Next
            If doc.Pages.Count = 0 Then doc.Pages.Add()
            Return doc
        End Function

        Private Shared Sub ConvertSheet(ByVal doc As Syncfusion.Pdf.PdfDocument, ByVal sh As Syncfusion.XlsIO.IWorksheet, ByVal Settings As ExcelToPdfConverterSettings)
            Dim ps = sh.PageSetup
            doc.PageSettings.Orientation = If(ps.Orientation = Syncfusion.XlsIO.ExcelPageOrientation.Landscape, Syncfusion.Pdf.PdfPageOrientation.Landscape, Syncfusion.Pdf.PdfPageOrientation.Portrait)
            ' Margins are in inches in the sheet, in points in the PDF.
            With doc.PageSettings.Margins
                .Left = CSng(ps.LeftMargin * 72) : .Right = CSng(ps.RightMargin * 72)
                .Top = CSng(ps.TopMargin * 72) : .Bottom = CSng(ps.BottomMargin * 72)
            End With
            Dim primeira = doc.Pages.Count
            Dim pagina = doc.Pages.Add()
            Dim area = pagina.ClientSize

            Dim nc = sh.Columns.Length
            Dim linhas = sh.Rows
            If nc > 0 AndAlso linhas.Length > 0 Then
                Dim larguras = Enumerable.Range(1, nc).Select(Function(c) CSng(sh.GetColumnWidthInPixels(c) * 0.75)).ToArray()
                Dim total = larguras.Sum()
                Dim escala As Single = 1
                If Settings.LayoutOptions = LayoutOptions.FitAllColumnsOnOnePage OrElse Settings.LayoutOptions = LayoutOptions.FitSheetOnOnePage Then
                    If total > area.Width Then escala = area.Width / total
                End If
                Dim tamanho As Single = 9 * escala
                If Settings.LayoutOptions = LayoutOptions.FitSheetOnOnePage Then
                    ' Row height is about 1.5 times the font size with the cell padding.
                    Dim necessario = linhas.Length * (tamanho * 1.5F)
                    If necessario > area.Height Then tamanho = Math.Max(3, tamanho * area.Height / necessario)
                End If
                Dim grade As New Syncfusion.Pdf.Grid.PdfGrid
                grade.Style.Font = New Syncfusion.Pdf.Graphics.PdfStandardFont(Syncfusion.Pdf.Graphics.PdfFontFamily.Helvetica, Math.Max(3, tamanho))
                grade.Style.CellPadding = Math.Max(0.5F, 2 * escala)
                grade.Columns.Add(nc)
                For c As Integer = 0 To nc - 1
                    grade.Columns(c).Width = Math.Max(4, larguras(c) * escala)
                Next
                For Each lin In linhas
                    Dim row = grade.Rows.Add()
                    Dim cels = lin.Cells
                    For c As Integer = 0 To nc - 1
                        Dim cel = cels(c)
                        row.Cells(c).Value = cel.Text
                        Dim fmt As New Syncfusion.Pdf.Graphics.PdfStringFormat
                        Select Case cel.HorizontalAlignment
                            Case Syncfusion.XlsIO.ExcelHAlign.HAlignRight : fmt.Alignment = Syncfusion.Pdf.Graphics.PdfTextAlignment.Right
                            Case Syncfusion.XlsIO.ExcelHAlign.HAlignCenter, Syncfusion.XlsIO.ExcelHAlign.HAlignCenterAcrossSelection : fmt.Alignment = Syncfusion.Pdf.Graphics.PdfTextAlignment.Center
                        End Select
                        row.Cells(c).Style.StringFormat = fmt
                    Next
                Next
                grade.Draw(pagina, New System.Drawing.PointF(0, 0))
            End If

            If Settings.HeaderFooterOption.ShowFooter AndAlso Not String.IsNullOrEmpty(ps.CenterFooter) Then
                Dim n = doc.Pages.Count - primeira
                Dim fonte As New Syncfusion.Pdf.Graphics.PdfStandardFont(Syncfusion.Pdf.Graphics.PdfFontFamily.Helvetica, 8)
                Dim fmt As New Syncfusion.Pdf.Graphics.PdfStringFormat(Syncfusion.Pdf.Graphics.PdfTextAlignment.Center)
                For i As Integer = 0 To n - 1
                    Dim p = doc.Pages(primeira + i)
                    Dim texto = ps.CenterFooter.Replace("&P", (i + 1).ToString()).Replace("&N", n.ToString())
                    Dim alt = fonte.Height * (texto.Split(ChrW(10)).Length + 1)
                    Dim y = p.Size.Height - CSng(ps.FooterMargin * 72) - alt
                    p.Graphics.DrawString(texto.Replace(vbCr, ""), fonte, Syncfusion.Pdf.Graphics.PdfBrushes.Black,
                                          New System.Drawing.RectangleF(-p.Margins.Left, y - p.Margins.Top, p.Size.Width, alt), fmt)
                Next
            End If
        End Sub
    End Class

End Namespace
