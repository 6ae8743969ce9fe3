' Stand-in for Syncfusion.Windows.Forms.Barcode (paid library, not to be had here): the QR code control
' that Barcode.vb (GerarQrCode) uses to make a QR image. The symbol is made by ZXing.Net 0.16.11.

Namespace Global.Syncfusion.Windows.Forms.Barcode

    Public Enum QRBarcodeVersion
        Auto = 0
    End Enum

    Public Enum QRInputMode
        NumericMode
        AlphaNumericMode
        BinaryMode
    End Enum

    Public Class QRBarcode
        Public Property Text As String
        ''' <summary>Pixels per module.</summary>
        Public Property XDimension As Integer = 1
        Public Property QRVersion As QRBarcodeVersion = QRBarcodeVersion.Auto
        Public Property InputMode As QRInputMode = QRInputMode.BinaryMode

        ''' <summary>Draws the code as a bitmap with XDimension pixels a module and a quiet zone of 4 modules.</summary>
        Public Function Draw(ByVal Page As Integer) As System.Drawing.Bitmap
            Dim opcoes As New ZXing.QrCode.QrCodeEncodingOptions With {.Margin = 4, .CharacterSet = "UTF-8"}
            If QRVersion <> QRBarcodeVersion.Auto Then opcoes.QrVersion = CInt(QRVersion)
            Dim matriz = New ZXing.QrCode.QRCodeWriter().encode(Text, ZXing.BarcodeFormat.QR_CODE, 0, 0, opcoes.Hints)
            Dim modulo = Math.Max(1, XDimension)
            Dim bmp As New System.Drawing.Bitmap(matriz.Width * modulo, matriz.Height * modulo)
            Using g = System.Drawing.Graphics.FromImage(bmp)
                g.Clear(System.Drawing.Color.White)
                For y As Integer = 0 To matriz.Height - 1
                    For x As Integer = 0 To matriz.Width - 1
                        If matriz(x, y) Then g.FillRectangle(System.Drawing.Brushes.Black, x * modulo, y * modulo, modulo, modulo)
                    Next
                Next
            End Using
            Return bmp
        End Function
    End Class

End Namespace
