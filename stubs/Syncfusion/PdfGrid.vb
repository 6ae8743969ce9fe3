' Stand-in for Syncfusion.Pdf.Grid and Syncfusion.Pdf.Barcode (paid library, not to be had here): a simple
' table drawn row by row on PDF pages (new pages added when one is full, the header repeated), and the QR
' code made by ZXing.Net 0.16.11 and drawn as an image. Only what 001_NORRARA calls.

Namespace Global.Syncfusion.Pdf.Grid

    Public Class PdfGridStyle
        Public Property AllowHorizontalOverflow As Boolean
        Public Property Font As Syncfusion.Pdf.Graphics.PdfFont
        Public Property CellPadding As Single = 2
    End Class

    Public Class PdfGridCellStyle
        Public Property BackgroundBrush As Syncfusion.Pdf.Graphics.PdfBrush
        Public Property TextBrush As Syncfusion.Pdf.Graphics.PdfBrush
        Public Property Font As Syncfusion.Pdf.Graphics.PdfFont
        Public Property StringFormat As Syncfusion.Pdf.Graphics.PdfStringFormat
    End Class

    Public Class PdfGridCell
        Public Property Value As Object
        Public ReadOnly Property Style As New PdfGridCellStyle
    End Class

    Public Class PdfGridCellCollection
        Private ReadOnly _row As PdfGridRow
        Friend Sub New(ByVal Row As PdfGridRow)
            _row = Row
        End Sub
        Default Public ReadOnly Property Item(ByVal Index As Integer) As PdfGridCell
            Get
                While _row.CellList.Count <= Index
                    _row.CellList.Add(New PdfGridCell)
                End While
                Return _row.CellList(Index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _row.Grid.Columns.Count
            End Get
        End Property
    End Class

    Public Class PdfGridRow
        Friend ReadOnly Grid As PdfGrid
        Friend ReadOnly CellList As New List(Of PdfGridCell)
        Private _cells As PdfGridCellCollection
        Friend Sub New(ByVal Grid As PdfGrid)
            Me.Grid = Grid
        End Sub
        Public ReadOnly Property Cells As PdfGridCellCollection
            Get
                If _cells Is Nothing Then _cells = New PdfGridCellCollection(Me)
                Return _cells
            End Get
        End Property
    End Class

    Public Class PdfGridRowCollection
        Private ReadOnly _grid As PdfGrid
        Friend ReadOnly List As New List(Of PdfGridRow)
        Friend Sub New(ByVal Grid As PdfGrid)
            _grid = Grid
        End Sub
        Public Function Add() As PdfGridRow
            Dim r As New PdfGridRow(_grid)
            List.Add(r)
            Return r
        End Function
        Default Public ReadOnly Property Item(ByVal Index As Integer) As PdfGridRow
            Get
                Return List(Index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
    End Class

    Public Class PdfGridHeaderCollection
        Private ReadOnly _grid As PdfGrid
        Friend ReadOnly List As New List(Of PdfGridRow)
        Friend Sub New(ByVal Grid As PdfGrid)
            _grid = Grid
        End Sub
        Public Sub Add(ByVal Count As Integer)
            For i As Integer = 1 To Count
                List.Add(New PdfGridRow(_grid))
            Next
        End Sub
        Default Public ReadOnly Property Item(ByVal Index As Integer) As PdfGridRow
            Get
                Return List(Index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
    End Class

    Public Class PdfGridColumn
        ''' <summary>Width in points; 0 shares the free width among such columns.</summary>
        Public Property Width As Single
    End Class

    Public Class PdfGridColumnCollection
        Friend ReadOnly List As New List(Of PdfGridColumn)
        Public Sub Add(ByVal Count As Integer)
            For i As Integer = 1 To Count
                List.Add(New PdfGridColumn)
            Next
        End Sub
        Default Public ReadOnly Property Item(ByVal Index As Integer) As PdfGridColumn
            Get
                Return List(Index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
    End Class

    Public Class PdfGrid
        Public ReadOnly Property Style As New PdfGridStyle
        Public ReadOnly Property Columns As New PdfGridColumnCollection
        Public Property RepeatHeader As Boolean
        Private _rows As PdfGridRowCollection
        Private _headers As PdfGridHeaderCollection

        Public ReadOnly Property Rows As PdfGridRowCollection
            Get
                If _rows Is Nothing Then _rows = New PdfGridRowCollection(Me)
                Return _rows
            End Get
        End Property

        Public ReadOnly Property Headers As PdfGridHeaderCollection
            Get
                If _headers Is Nothing Then _headers = New PdfGridHeaderCollection(Me)
                Return _headers
            End Get
        End Property

        ''' <summary>
        ''' Draws the table from Location on Page; when a page is full the next row goes on a new page of the same
        ''' document (with the header again if RepeatHeader).
        ''' </summary>
        Public Sub Draw(ByVal Page As Syncfusion.Pdf.PdfPageBase, ByVal Location As System.Drawing.PointF)
            Dim fonte As Syncfusion.Pdf.Graphics.PdfFont = If(Style.Font, New Syncfusion.Pdf.Graphics.PdfStandardFont(Syncfusion.Pdf.Graphics.PdfFontFamily.Helvetica, 8))
            Dim pad = Style.CellPadding
            Dim area = Page.ClientSize
            Dim larguras(Columns.Count - 1) As Single
            Dim livres = Columns.List.Where(Function(c) c.Width <= 0).Count()
            Dim usadas = Columns.List.Where(Function(c) c.Width > 0).Sum(Function(c) c.Width)
            For c As Integer = 0 To Columns.Count - 1
                larguras(c) = If(Columns(c).Width > 0, Columns(c).Width, If(livres > 0, Math.Max(16.0F, (area.Width - Location.X - usadas) / livres), 16.0F))
            Next
            Dim pagina = Page
            Dim y = Location.Y
            Dim caneta As New Syncfusion.Pdf.Graphics.PdfPen(New Syncfusion.Pdf.Graphics.PdfColor(System.Drawing.Color.Black), 0.5F)

            Dim altura = Function(r As PdfGridRow) As Single
                             Dim h As Single = fonte.Height
                             For c As Integer = 0 To Columns.Count - 1
                                 Dim txt = If(r.Cells(c).Value, "").ToString()
                                 If txt = "" Then Continue For
                                 Dim f = If(r.Cells(c).Style.Font, fonte)
                                 Dim w = f.MeasureString(txt).Width
                                 Dim linhas = Math.Max(1, CInt(Math.Ceiling(w / Math.Max(1, larguras(c) - 2 * pad))))
                                 h = Math.Max(h, linhas * f.Height)
                             Next
                             Return h + 2 * pad
                         End Function

            Dim desenha = Sub(r As PdfGridRow, g As Syncfusion.Pdf.Graphics.PdfGraphics, top As Single, h As Single)
                              Dim x = Location.X
                              For c As Integer = 0 To Columns.Count - 1
                                  Dim cel = r.Cells(c)
                                  Dim ret As New System.Drawing.RectangleF(x, top, larguras(c), h)
                                  g.DrawRectangle(caneta, cel.Style.BackgroundBrush, ret)
                                  Dim txt = If(cel.Value, "").ToString()
                                  If txt <> "" Then
                                      g.DrawString(txt, If(cel.Style.Font, fonte), If(cel.Style.TextBrush, Syncfusion.Pdf.Graphics.PdfBrushes.Black),
                                                   New System.Drawing.RectangleF(x + pad, top + pad, larguras(c) - 2 * pad, h - 2 * pad), cel.Style.StringFormat)
                                  End If
                                  x += larguras(c)
                              Next
                          End Sub

            For Each hdr In Headers.List
                Dim h = altura(hdr)
                desenha(hdr, pagina.Graphics, y, h)
                y += h
            Next
            For Each r In Rows.List
                Dim h = altura(r)
                If y + h > area.Height AndAlso y > 0 Then
                    pagina = pagina.Owner.Pages.Add()
                    y = 0
                    If RepeatHeader Then
                        For Each hdr In Headers.List
                            Dim hh = altura(hdr)
                            desenha(hdr, pagina.Graphics, y, hh)
                            y += hh
                        Next
                    End If
                End If
                desenha(r, pagina.Graphics, y, h)
                y += h
            Next
        End Sub
    End Class

End Namespace

Namespace Global.Syncfusion.Pdf.Barcode

    Public Enum PdfErrorCorrectionLevel
        Low
        Medium
        Quartile
        High
    End Enum

    ''' <summary>QR code drawn on a PDF page; the symbol is made by ZXing.Net.</summary>
    Public Class PdfQRBarcode
        Public Property Text As String
        Public Property Size As System.Drawing.SizeF
        Public Property XDimension As Single = 1
        Public Property ErrorCorrectionLevel As PdfErrorCorrectionLevel = PdfErrorCorrectionLevel.Medium

        Friend Function ToBitmap() As System.Drawing.Bitmap
            Dim nivel As ZXing.QrCode.Internal.ErrorCorrectionLevel
            Select Case ErrorCorrectionLevel
                Case PdfErrorCorrectionLevel.Low : nivel = ZXing.QrCode.Internal.ErrorCorrectionLevel.L
                Case PdfErrorCorrectionLevel.Quartile : nivel = ZXing.QrCode.Internal.ErrorCorrectionLevel.Q
                Case PdfErrorCorrectionLevel.High : nivel = ZXing.QrCode.Internal.ErrorCorrectionLevel.H
                Case Else : nivel = ZXing.QrCode.Internal.ErrorCorrectionLevel.M
            End Select
            Dim opcoes As New ZXing.QrCode.QrCodeEncodingOptions With {.ErrorCorrection = nivel, .Margin = 0, .CharacterSet = "UTF-8"}
            Dim matriz = New ZXing.QrCode.QRCodeWriter().encode(Text, ZXing.BarcodeFormat.QR_CODE, 0, 0, opcoes.Hints)
            Dim modulo = Math.Max(1, CInt(Math.Round(XDimension)))
            Dim bmp As New System.Drawing.Bitmap(matriz.Width * modulo, matriz.Height * modulo)
            Using g = System.Drawing.Graphics.FromImage(bmp)
                g.Clear(System.Drawing.Color.White)
                For yy As Integer = 0 To matriz.Height - 1
                    For xx As Integer = 0 To matriz.Width - 1
                        If matriz(xx, yy) Then g.FillRectangle(System.Drawing.Brushes.Black, xx * modulo, yy * modulo, modulo, modulo)
                    Next
                Next
            End Using
            Return bmp
        End Function

        ''' <summary>Draws the code at Location, in Size when given, else at XDimension points a module.</summary>
        Public Sub Draw(ByVal Page As Syncfusion.Pdf.PdfPageBase, ByVal Location As System.Drawing.PointF)
            Using bmp = ToBitmap()
                Dim img = Syncfusion.Pdf.Graphics.PdfImage.FromImage(bmp)
                If Size.Width > 0 AndAlso Size.Height > 0 Then
                    Page.Graphics.DrawImage(img, Location.X, Location.Y, Size.Width, Size.Height)
                Else
                    Page.Graphics.DrawImage(img, Location.X, Location.Y, bmp.Width, bmp.Height)
                End If
            End Using
        End Sub
    End Class

End Namespace
