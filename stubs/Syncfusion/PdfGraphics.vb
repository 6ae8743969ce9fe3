' Stand-in for Syncfusion.Pdf.Graphics (paid library, not to be had here): fonts, colours, brushes, pens,
' images and the page drawing surface that 001_NORRARA calls. Drawing is handed on to PDFsharp 6.2.4
' (XGraphics); fonts come from the machine through a small font resolver (fontconfig's fc-match, or the
' usual font folders).

Namespace Global.Syncfusion.Pdf.Graphics

    Public Enum PdfGraphicsUnit
        Centimeter
        Pica
        Pixel
        Point
        Inch
        Document
        Millimeter
    End Enum

    ''' <summary>Converts lengths between units (96 pixels and 72 points to the inch).</summary>
    Public Class PdfUnitConvertor
        Private Shared Function PorPolegada(ByVal u As PdfGraphicsUnit) As Double
            Select Case u
                Case PdfGraphicsUnit.Centimeter : Return 2.54
                Case PdfGraphicsUnit.Millimeter : Return 25.4
                Case PdfGraphicsUnit.Inch : Return 1
                Case PdfGraphicsUnit.Pica : Return 6
                Case PdfGraphicsUnit.Pixel : Return 96
                Case PdfGraphicsUnit.Document : Return 300
                Case Else : Return 72
            End Select
        End Function

        Public Function ConvertUnits(ByVal Value As Single, ByVal FromUnit As PdfGraphicsUnit, ByVal ToUnit As PdfGraphicsUnit) As Single
            Return CSng(Value / PorPolegada(FromUnit) * PorPolegada(ToUnit))
        End Function
    End Class

    Public Enum PdfFontFamily
        Helvetica
        Courier
        TimesRoman
        Symbol
        ZapfDingbats
    End Enum

    <Flags>
    Public Enum PdfFontStyle
        Regular = 0
        Bold = 1
        Italic = 2
        Underline = 4
        Strikeout = 8
    End Enum

    Public MustInherit Class PdfFont
        Friend XFont As PdfSharp.Drawing.XFont
        Private Shared _measure As PdfSharp.Drawing.XGraphics

        Public ReadOnly Property Size As Single
            Get
                Return CSng(XFont.Size)
            End Get
        End Property

        ''' <summary>Line height in points.</summary>
        Public ReadOnly Property Height As Single
            Get
                Return CSng(XFont.GetHeight())
            End Get
        End Property

        Public Function MeasureString(ByVal Text As String) As System.Drawing.SizeF
            If _measure Is Nothing Then _measure = PdfSharp.Drawing.XGraphics.CreateMeasureContext(New PdfSharp.Drawing.XSize(10000, 10000), PdfSharp.Drawing.XGraphicsUnit.Point, PdfSharp.Drawing.XPageDirection.Downwards)
            If String.IsNullOrEmpty(Text) Then Return New System.Drawing.SizeF(0, Height)
            Dim s = _measure.MeasureString(Text, XFont)
            Return New System.Drawing.SizeF(CSng(s.Width), CSng(s.Height))
        End Function
    End Class

    ''' <summary>One of the standard PDF font families, drawn with a matching font of the machine.</summary>
    Public Class PdfStandardFont
        Inherits PdfFont
        Public ReadOnly Property FontFamily As PdfFontFamily
        Public ReadOnly Property Style As PdfFontStyle

        Public Sub New(ByVal FontFamily As PdfFontFamily, ByVal Size As Single, Optional ByVal Style As PdfFontStyle = PdfFontStyle.Regular)
            PdfFontResolver.Register()
            Me.FontFamily = FontFamily
            Me.Style = Style
            Dim st As PdfSharp.Drawing.XFontStyleEx = PdfSharp.Drawing.XFontStyleEx.Regular
            If (Style And PdfFontStyle.Bold) <> 0 Then st = st Or PdfSharp.Drawing.XFontStyleEx.Bold
            If (Style And PdfFontStyle.Italic) <> 0 Then st = st Or PdfSharp.Drawing.XFontStyleEx.Italic
            If (Style And PdfFontStyle.Underline) <> 0 Then st = st Or PdfSharp.Drawing.XFontStyleEx.Underline
            If (Style And PdfFontStyle.Strikeout) <> 0 Then st = st Or PdfSharp.Drawing.XFontStyleEx.Strikeout
            XFont = New PdfSharp.Drawing.XFont(PdfFontResolver.FamilyName(FontFamily), Size, st)
        End Sub
    End Class

    Public Class PdfColor
        Friend Value As System.Drawing.Color
        Public Sub New(ByVal Color As System.Drawing.Color)
            Value = Color
        End Sub
        Public Shared Widening Operator CType(ByVal Color As System.Drawing.Color) As PdfColor
            Return New PdfColor(Color)
        End Operator
        Friend Function ToX() As PdfSharp.Drawing.XColor
            Return PdfSharp.Drawing.XColor.FromArgb(Value.A, Value.R, Value.G, Value.B)
        End Function
    End Class

    Public MustInherit Class PdfBrush
        Friend MustOverride Function ToX() As PdfSharp.Drawing.XBrush
    End Class

    Public Class PdfSolidBrush
        Inherits PdfBrush
        Public Property Color As PdfColor
        Public Sub New(ByVal Color As PdfColor)
            Me.Color = Color
        End Sub
        Friend Overrides Function ToX() As PdfSharp.Drawing.XBrush
            Return New PdfSharp.Drawing.XSolidBrush(Color.ToX())
        End Function
    End Class

    Public NotInheritable Class PdfBrushes
        Public Shared ReadOnly Property Black As PdfBrush
            Get
                Return New PdfSolidBrush(New PdfColor(System.Drawing.Color.Black))
            End Get
        End Property
        Public Shared ReadOnly Property LightGray As PdfBrush
            Get
                Return New PdfSolidBrush(New PdfColor(System.Drawing.Color.LightGray))
            End Get
        End Property
        Public Shared ReadOnly Property White As PdfBrush
            Get
                Return New PdfSolidBrush(New PdfColor(System.Drawing.Color.White))
            End Get
        End Property
    End Class

    Public Enum PdfDashStyle
        Solid
        Dash
        Dot
        DashDot
        DashDotDot
    End Enum

    Public Class PdfPen
        Public Property Color As PdfColor
        Public Property Width As Single
        Public Property DashStyle As PdfDashStyle = PdfDashStyle.Solid

        Public Sub New(ByVal Brush As PdfBrush, Optional ByVal Width As Single = 1)
            Dim sb = TryCast(Brush, PdfSolidBrush)
            Color = If(sb IsNot Nothing, sb.Color, New PdfColor(System.Drawing.Color.Black))
            Me.Width = Width
        End Sub

        Public Sub New(ByVal Color As PdfColor, Optional ByVal Width As Single = 1)
            Me.Color = Color
            Me.Width = Width
        End Sub

        Friend Function ToX() As PdfSharp.Drawing.XPen
            Dim p As New PdfSharp.Drawing.XPen(Color.ToX(), Width)
            Select Case DashStyle
                Case PdfDashStyle.Dash : p.DashStyle = PdfSharp.Drawing.XDashStyle.Dash
                Case PdfDashStyle.Dot : p.DashStyle = PdfSharp.Drawing.XDashStyle.Dot
                Case PdfDashStyle.DashDot : p.DashStyle = PdfSharp.Drawing.XDashStyle.DashDot
                Case PdfDashStyle.DashDotDot : p.DashStyle = PdfSharp.Drawing.XDashStyle.DashDotDot
                Case Else : p.DashStyle = PdfSharp.Drawing.XDashStyle.Solid
            End Select
            Return p
        End Function
    End Class

    Public Enum PdfTextAlignment
        Left
        Center
        Right
        Justify
    End Enum

    Public Enum PdfVerticalAlignment
        Top
        Middle
        Bottom
    End Enum

    Public Class PdfStringFormat
        Public Property Alignment As PdfTextAlignment = PdfTextAlignment.Left
        Public Property LineAlignment As PdfVerticalAlignment = PdfVerticalAlignment.Top
        Public Sub New()
        End Sub
        Public Sub New(ByVal Alignment As PdfTextAlignment)
            Me.Alignment = Alignment
        End Sub
    End Class

    ''' <summary>An image for the page; sizes are in points at the image's resolution.</summary>
    Public Class PdfImage
        Friend XImage As PdfSharp.Drawing.XImage

        Public Shared Function FromImage(ByVal Image As System.Drawing.Image) As PdfImage
            Dim r As New PdfImage
            r.Load(Image)
            Return r
        End Function

        Protected Sub Load(ByVal Image As System.Drawing.Image)
            Dim ms As New System.IO.MemoryStream
            Image.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
            ms.Position = 0
            XImage = PdfSharp.Drawing.XImage.FromStream(ms)
        End Sub

        Public ReadOnly Property Width As Single
            Get
                Return CSng(XImage.PointWidth)
            End Get
        End Property

        Public ReadOnly Property Height As Single
            Get
                Return CSng(XImage.PointHeight)
            End Get
        End Property

        Public Sub Draw(ByVal Page As Syncfusion.Pdf.PdfPageBase, ByVal Location As System.Drawing.PointF)
            Page.Graphics.DrawImage(Me, Location.X, Location.Y)
        End Sub
    End Class

    Public Class PdfBitmap
        Inherits PdfImage
        Public Sub New(ByVal Image As System.Drawing.Image)
            Load(Image)
        End Sub
        Public Sub New(ByVal FileName As String)
            Using img = System.Drawing.Image.FromFile(FileName)
                Load(img)
            End Using
        End Sub
    End Class

    ''' <summary>The drawing surface of one page (or layer).</summary>
    Public Class PdfGraphics
        Private _g As PdfSharp.Drawing.XGraphics
        Private ReadOnly _page As Syncfusion.Pdf.PdfPageBase

        Friend Sub New(ByVal g As PdfSharp.Drawing.XGraphics, ByVal Page As Syncfusion.Pdf.PdfPageBase)
            _g = g
            _page = Page
        End Sub

        Friend ReadOnly Property X As PdfSharp.Drawing.XGraphics
            Get
                If _g Is Nothing Then Throw New InvalidOperationException("O documento já foi salvo ou fechado")
                Return _g
            End Get
        End Property

        Friend Sub Translate(ByVal dx As Single, ByVal dy As Single)
            If dx <> 0 OrElse dy <> 0 Then X.TranslateTransform(dx, dy)
        End Sub

        Friend Sub Close()
            If _g IsNot Nothing Then _g.Dispose()
            _g = Nothing
        End Sub

        Public ReadOnly Property ClientSize As System.Drawing.SizeF
            Get
                Return _page.ClientSize
            End Get
        End Property

        Public Sub DrawString(ByVal s As String, ByVal Font As PdfFont, ByVal Brush As PdfBrush, ByVal Point As System.Drawing.PointF)
            DrawString(s, Font, Brush, Point.X, Point.Y)
        End Sub

        Public Sub DrawString(ByVal s As String, ByVal Font As PdfFont, ByVal Brush As PdfBrush, ByVal X As Single, ByVal Y As Single)
            If String.IsNullOrEmpty(s) Then Exit Sub
            Me.X.DrawString(s, Font.XFont, Brush.ToX(), X, Y, PdfSharp.Drawing.XStringFormats.TopLeft)
        End Sub

        ''' <summary>Draws the text wrapped inside the rectangle.</summary>
        Public Sub DrawString(ByVal s As String, ByVal Font As PdfFont, ByVal Brush As PdfBrush, ByVal Rect As System.Drawing.RectangleF, Optional ByVal Format As PdfStringFormat = Nothing)
            If String.IsNullOrEmpty(s) Then Exit Sub
            Dim r As New PdfSharp.Drawing.XRect(Rect.X, Rect.Y, Rect.Width, Rect.Height)
            If Rect.Width <= 0 OrElse Rect.Height <= 0 Then
                DrawString(s, Font, Brush, Rect.X, Rect.Y)
                Exit Sub
            End If
            Dim tf As New PdfSharp.Drawing.Layout.XTextFormatter(X)
            If Format IsNot Nothing Then
                Select Case Format.Alignment
                    Case PdfTextAlignment.Center : tf.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Center
                    Case PdfTextAlignment.Right : tf.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Right
                    Case PdfTextAlignment.Justify : tf.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Justify
                    Case Else : tf.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left
                End Select
            End If
            tf.DrawString(s, Font.XFont, Brush.ToX(), r, PdfSharp.Drawing.XStringFormats.TopLeft)
        End Sub

        Public Sub DrawLine(ByVal Pen As PdfPen, ByVal P1 As System.Drawing.PointF, ByVal P2 As System.Drawing.PointF)
            X.DrawLine(Pen.ToX(), P1.X, P1.Y, P2.X, P2.Y)
        End Sub

        Public Sub DrawLine(ByVal Pen As PdfPen, ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single)
            X.DrawLine(Pen.ToX(), X1, Y1, X2, Y2)
        End Sub

        Public Sub DrawRectangle(ByVal Pen As PdfPen, ByVal Brush As PdfBrush, ByVal Rect As System.Drawing.RectangleF)
            Dim r As New PdfSharp.Drawing.XRect(Rect.X, Rect.Y, Rect.Width, Rect.Height)
            If Pen Is Nothing Then
                X.DrawRectangle(Brush.ToX(), r)
            ElseIf Brush Is Nothing Then
                X.DrawRectangle(Pen.ToX(), r)
            Else
                X.DrawRectangle(Pen.ToX(), Brush.ToX(), r)
            End If
        End Sub

        Public Sub DrawImage(ByVal Image As PdfImage, ByVal X As Single, ByVal Y As Single)
            Me.X.DrawImage(Image.XImage, X, Y)
        End Sub

        Public Sub DrawImage(ByVal Image As PdfImage, ByVal X As Single, ByVal Y As Single, ByVal Width As Single, ByVal Height As Single)
            Me.X.DrawImage(Image.XImage, X, Y, Width, Height)
        End Sub

        Public Sub RotateTransform(ByVal Angle As Single)
            X.RotateTransform(Angle)
        End Sub

        Public Sub TranslateTransform(ByVal OffsetX As Single, ByVal OffsetY As Single)
            X.TranslateTransform(OffsetX, OffsetY)
        End Sub
    End Class

    ''' <summary>
    ''' Finds TrueType files on this machine for the families PDFsharp asks for. Under Linux it asks fontconfig
    ''' (fc-match); otherwise, or when that fails, it looks through the usual font folders. Registered once.
    ''' </summary>
    Friend NotInheritable Class PdfFontResolver
        Implements PdfSharp.Fonts.IFontResolver

        Private Shared _registered As Boolean
        Private Shared ReadOnly _lock As New Object
        Private ReadOnly _cache As New Dictionary(Of String, PdfSharp.Fonts.FontResolverInfo)(StringComparer.OrdinalIgnoreCase)

        Friend Shared Sub Register()
            SyncLock _lock
                If _registered Then Exit Sub
                _registered = True
                If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then
                    PdfSharp.Fonts.GlobalFontSettings.FontResolver = New PdfFontResolver
                End If
            End SyncLock
        End Sub

        Friend Shared Function FamilyName(ByVal f As PdfFontFamily) As String
            Select Case f
                Case PdfFontFamily.Courier : Return "Courier"
                Case PdfFontFamily.TimesRoman : Return "Times"
                Case PdfFontFamily.Symbol : Return "Symbol"
                Case PdfFontFamily.ZapfDingbats : Return "ZapfDingbats"
                Case Else : Return "Helvetica"
            End Select
        End Function

        Public Function ResolveTypeface(familyName As String, isBold As Boolean, isItalic As Boolean) As PdfSharp.Fonts.FontResolverInfo Implements PdfSharp.Fonts.IFontResolver.ResolveTypeface
            Dim key = familyName & "|" & isBold & "|" & isItalic
            SyncLock _cache
                Dim r As PdfSharp.Fonts.FontResolverInfo = Nothing
                If _cache.TryGetValue(key, r) Then Return r
                Dim file = FindFile(familyName, isBold, isItalic)
                If file Is Nothing Then Return Nothing
                Dim nome = System.IO.Path.GetFileNameWithoutExtension(file).ToLowerInvariant()
                Dim temBold = nome.Contains("bold")
                Dim temItalic = nome.Contains("italic") OrElse nome.Contains("oblique")
                r = New PdfSharp.Fonts.FontResolverInfo(file, isBold AndAlso Not temBold, isItalic AndAlso Not temItalic)
                _cache(key) = r
                Return r
            End SyncLock
        End Function

        Public Function GetFont(faceName As String) As Byte() Implements PdfSharp.Fonts.IFontResolver.GetFont
            Return System.IO.File.ReadAllBytes(faceName)
        End Function

        Private Shared Function FindFile(ByVal family As String, ByVal bold As Boolean, ByVal italic As Boolean) As String
            Dim f = AskFontconfig(family, bold, italic)
            If f IsNot Nothing Then Return f
            Dim arquivos As New List(Of String)
            For Each d In FontFolders()
                Try
                    If System.IO.Directory.Exists(d) Then arquivos.AddRange(System.IO.Directory.GetFiles(d, "*.ttf", System.IO.SearchOption.AllDirectories))
                Catch
                End Try
            Next
            If arquivos.Count = 0 Then Return Nothing
            Dim candidatos = New String() {family, "Arial", "LiberationSans", "DejaVuSans", ""}
            For Each c In candidatos
                Dim lista = arquivos.Where(Function(a) System.IO.Path.GetFileNameWithoutExtension(a).Replace(" ", "").StartsWith(c.Replace(" ", ""), StringComparison.OrdinalIgnoreCase)).ToList()
                If lista.Count = 0 Then Continue For
                Dim melhor = lista.OrderBy(Function(a) Distancia(a, bold, italic)).First()
                Return melhor
            Next
            Return arquivos(0)
        End Function

        Private Shared Function Distancia(ByVal arquivo As String, ByVal bold As Boolean, ByVal italic As Boolean) As Integer
            Dim n = System.IO.Path.GetFileNameWithoutExtension(arquivo).ToLowerInvariant()
            Dim b = n.Contains("bold"), i = n.Contains("italic") OrElse n.Contains("oblique")
            Dim extra = If(n.Contains("mono") OrElse n.Contains("condensed") OrElse n.Contains("light") OrElse n.Contains("narrow"), 1, 0)
            Return If(b = bold, 0, 4) + If(i = italic, 0, 2) + extra
        End Function

        Private Shared Function FontFolders() As String()
            Dim l As New List(Of String)
            Dim win = Environment.GetFolderPath(Environment.SpecialFolder.Fonts)
            If Not String.IsNullOrEmpty(win) Then l.Add(win)
            l.Add("/usr/share/fonts")
            l.Add("/usr/local/share/fonts")
            l.Add(System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".fonts"))
            Return l.ToArray()
        End Function

        Private Shared Function AskFontconfig(ByVal family As String, ByVal bold As Boolean, ByVal italic As Boolean) As String
            If Environment.OSVersion.Platform <> PlatformID.Unix Then Return Nothing
            Try
                Dim pattern = family & ":fontformat=TrueType" & If(bold, ":weight=bold", "") & If(italic, ":slant=italic", "")
                Dim psi As New ProcessStartInfo("fc-match", "-f ""%{file}"" """ & pattern & """")
                psi.UseShellExecute = False
                psi.RedirectStandardOutput = True
                psi.RedirectStandardError = True
                psi.CreateNoWindow = True
                Using p = Process.Start(psi)
                    Dim saida = p.StandardOutput.ReadToEnd().Trim()
                    p.WaitForExit(5000)
                    If saida.EndsWith(".ttf", StringComparison.OrdinalIgnoreCase) AndAlso System.IO.File.Exists(saida) Then Return saida
                End Using
            Catch
            End Try
            Return Nothing
        End Function
    End Class

End Namespace
