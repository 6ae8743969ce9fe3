' Stand-in for BarcodeLib (not served here): the linear bar codes that Barcode.vb makes (EAN-13, Code 39,
' Interleaved 2 of 5, Code 128). The bar pattern is made by ZXing.Net 0.16.11; this file draws it into an
' image of the asked size, with the text under the bars when IncludeLabel is set.

Namespace Global.BarcodeLib

    Public Enum TYPE
        UNSPECIFIED
        EAN13
        CODE39
        Interleaved2of5
        CODE128
        CODE128C
    End Enum

    Public Enum AlignmentPositions
        CENTER
        LEFT
        RIGHT
    End Enum

    Public Class Barcode
        Public Property RawData As String
        Public Property EncodedType As TYPE
        Public Property Width As Integer = 300
        Public Property Height As Integer = 150
        Public Property AspectRatio As Double
        Public Property Alignment As AlignmentPositions = AlignmentPositions.CENTER
        Public Property RotateFlipType As System.Drawing.RotateFlipType = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Public Property IncludeLabel As Boolean
        Public Property ImageFormat As System.Drawing.Imaging.ImageFormat = System.Drawing.Imaging.ImageFormat.Jpeg
        Public Property ForeColor As System.Drawing.Color = System.Drawing.Color.Black
        Public Property BackColor As System.Drawing.Color = System.Drawing.Color.White
        ''' <summary>The bars as a string of 1 (bar) and 0 (space), one character a module.</summary>
        Public ReadOnly Property EncodedValue As String = ""
        Public ReadOnly Property EncodedImage As System.Drawing.Image

        Public Sub New()
        End Sub

        Public Sub New(ByVal Data As String, ByVal iType As TYPE)
            RawData = Data
            EncodedType = iType
        End Sub

        ''' <summary>Data, bars and size as XML.</summary>
        Public ReadOnly Property XML As String
            Get
                Dim x As New System.Xml.Linq.XElement("BarcodeXML",
                    New System.Xml.Linq.XElement("Type", EncodedType.ToString()),
                    New System.Xml.Linq.XElement("RawData", If(RawData, "")),
                    New System.Xml.Linq.XElement("EncodedValue", EncodedValue),
                    New System.Xml.Linq.XElement("IncludeLabel", IncludeLabel),
                    New System.Xml.Linq.XElement("ImageWidth", Width),
                    New System.Xml.Linq.XElement("ImageHeight", Height))
                Return x.ToString()
            End Get
        End Property

        Private Shared Function Modulos(ByVal Tipo As TYPE, ByVal Dados As String) As Boolean()
            Select Case Tipo
                Case TYPE.EAN13 : Return New ZXing.OneD.EAN13Writer().encode(Dados)
                Case TYPE.CODE39 : Return New ZXing.OneD.Code39Writer().encode(Dados)
                Case TYPE.Interleaved2of5 : Return New ZXing.OneD.ITFWriter().encode(Dados)
                Case TYPE.CODE128, TYPE.CODE128C : Return New ZXing.OneD.Code128Writer().encode(Dados)
                Case Else : Throw New ArgumentException("Tipo de código de barras não suportado: " & Tipo.ToString())
            End Select
        End Function

        Public Function Encode(ByVal iType As TYPE, ByVal StringToEncode As String, ByVal ForeColor As System.Drawing.Color, ByVal BackColor As System.Drawing.Color, ByVal Width As Integer, ByVal Height As Integer) As System.Drawing.Image
            Me.Width = Width
            Me.Height = Height
            Me.ForeColor = ForeColor
            Me.BackColor = BackColor
            Return Encode(iType, StringToEncode)
        End Function

        Public Function Encode(ByVal iType As TYPE, ByVal StringToEncode As String) As System.Drawing.Image
            RawData = StringToEncode
            EncodedType = iType
            Dim barras = Modulos(iType, StringToEncode)
            _EncodedValue = String.Concat(barras.Select(Function(b) If(b, "1", "0")))

            Dim n = barras.Length
            Dim w = If(Width > 0, Width, n * 2)
            Dim h = If(Height > 0, Height, 60)
            Dim bmp As New System.Drawing.Bitmap(w, h)
            Using g = System.Drawing.Graphics.FromImage(bmp)
                g.Clear(BackColor)
                Dim altBarras As Single = h
                Dim fonte As System.Drawing.Font = Nothing
                If IncludeLabel Then
                    fonte = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, Math.Max(6.0F, h * 0.12F), System.Drawing.GraphicsUnit.Pixel)
                    altBarras = Math.Max(1, h - fonte.GetHeight(g) - 2)
                End If
                ' Whole pixels a module where they fit, else the bars are squeezed into the width.
                Dim modulo As Single = If(w >= n, CSng(w \ n), CSng(w / n))
                Dim inicio As Single = 0
                Select Case Alignment
                    Case AlignmentPositions.CENTER : inicio = (w - modulo * n) / 2
                    Case AlignmentPositions.RIGHT : inicio = w - modulo * n
                End Select
                Using pincel As New System.Drawing.SolidBrush(ForeColor)
                    For i As Integer = 0 To n - 1
                        If barras(i) Then g.FillRectangle(pincel, inicio + i * modulo, 0, modulo, altBarras)
                    Next
                    If fonte IsNot Nothing Then
                        Dim fmt As New System.Drawing.StringFormat With {.Alignment = System.Drawing.StringAlignment.Center}
                        g.DrawString(StringToEncode, fonte, pincel, New System.Drawing.RectangleF(0, altBarras + 1, w, h - altBarras), fmt)
                        fonte.Dispose()
                    End If
                End Using
            End Using
            If RotateFlipType <> System.Drawing.RotateFlipType.RotateNoneFlipNone Then bmp.RotateFlip(RotateFlipType)
            _EncodedImage = bmp
            Return bmp
        End Function

        Public Function Encode() As System.Drawing.Image
            Return Encode(EncodedType, RawData)
        End Function
    End Class

End Namespace
