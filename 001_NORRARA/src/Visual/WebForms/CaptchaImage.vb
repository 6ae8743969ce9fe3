Imports System.Drawing
Imports System.Web.HttpRequest
Imports System.Web.HttpContext
Imports System.Web.SessionState
Imports System.Security.Cryptography
Imports NORRARA.Seguranca
Imports NORRARA.Imagens

Namespace Visual.WebForms
    ''' <summary>
    ''' GerarImagemCaptcha stores the code encrypted in the session, and CodigoCaptchaSessao reads
    ''' it back. Both must use the same session key and the same "CCaptcha" argument.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class CaptchaImage
        ' Gera a imagem Bitmap com o texto recebido.
        Private Function GerarImagem(text As String, WidthPx As Integer, HeightPx As Integer, FamiliaFonte As String) As Bitmap
            ' Used only for distortion and noise. The digits come from RNGCryptoServiceProvider.
            Dim rnd As New Random()

            ' Cria um bitmap com cores ARGB de 32 bits.
            Dim bmp As New Bitmap(WidthPx, HeightPx, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
            Dim grafico As Graphics = Graphics.FromImage(bmp)
            Dim rect As New Rectangle(0, 0, WidthPx, HeightPx)

            ' Pincel hachurado para o fundo da imagem.
            Dim pincel As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.SmallConfetti, Color.White, Color.White)

            ' Define a qualidade do desenho e preenche o fundo
            grafico.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            ' Both hatch colours are white, so the background is plain white.
            grafico.FillRectangle(pincel, rect)

            ' Reduz o tamanho da fonte até que o texto caiba na largura da imagem
            Dim fontSize As Single = rect.Height + 1
            Dim fonte As Font = Nothing

            Dim tamanho As SizeF
            Do
                ' Starts at the image height in pixels and shrinks by 1 until the text width fits;
                ' only the width is checked. If no positive size fits, the Font constructor throws
                ' once the size reaches 0.
                fontSize = fontSize - 1
                If fonte IsNot Nothing Then fonte.Dispose()
                fonte = New Font(FamiliaFonte, fontSize, FontStyle.Bold, GraphicsUnit.Pixel)
                tamanho = grafico.MeasureString(text, fonte)
            Loop While (tamanho.Width > rect.Width)

            ' Define o alinhamento do texto
            Dim formato As New StringFormat()
            formato.Alignment = StringAlignment.Center
            formato.LineAlignment = StringAlignment.Center

            ' Adiciona o texto ao caminho de desenho
            Dim path As New Drawing2D.GraphicsPath()
            ' Centres the text in the full rectangle at the chosen size.
            path.AddString(text, fonte.FontFamily, fonte.Style, fonte.Size, rect, formato)
            ' Each corner moves inward by up to a quarter of the size. At 120x30 that is up to
            ' 29.75 px horizontally and 7.25 px vertically.
            Dim agitador As Single = 4.0F

            ' Aplica distorção aleatória ao texto
            Dim v As Drawing.PointF() = {
    New PointF(rnd.[Next](rect.Width) / agitador, rnd.[Next](rect.Height) / agitador),
    New PointF(rect.Width - rnd.[Next](rect.Width) / agitador, rnd.[Next](rect.Height) / agitador),
    New PointF(rnd.[Next](rect.Width) / agitador, rect.Height - rnd.[Next](rect.Height) /
     agitador),
    New PointF(rect.Width - rnd.[Next](rect.Width) / agitador, rect.Height - rnd.[Next](
     rect.Height) / agitador)
}

            Dim matriz As New Drawing2D.Matrix()
            ' A zero translation leaves the matrix as the identity, so only the corner points
            ' shape the warp.
            matriz.Translate(0F, 0F)

            ' Maps the rectangle onto the four shifted corners as a perspective warp.
            path.Warp(v, rect, matriz, Drawing2D.WarpMode.Perspective, 0F)

            ' Desenha o texto com um pincel hachurado.
            pincel.Dispose()
            pincel = New Drawing2D.HatchBrush(Drawing2D.HatchStyle.LargeConfetti, Color.LightGray, Color.DarkGray)

            grafico.FillPath(pincel, path)

            ' Adiciona ruido à imagem.
            Dim m As Integer = Math.Max(rect.Width, rect.Height)
            ' The number of dots is the area / 30. For example, 120x30 gives 120 dots, drawn with
            ' the same brush as the text.
            For i As Integer = 0 To CInt((rect.Width * rect.Height / 30.0F)) - 1
                Dim x As Integer = rnd.[Next](rect.Width)
                Dim y As Integer = rnd.[Next](rect.Height)

                ' The dot size is below m / 50. At 120x30, CInt(2.4) = 2, so each side is 0 or 1
                ' px.
                Dim w As Integer = rnd.[Next](CInt(m / 50.0))
                Dim h As Integer = rnd.[Next](CInt(m / 50.0))

                grafico.FillEllipse(pincel, x, y, w, h)
            Next

            ' Limpa os objetos GDI.
            fonte.Dispose()
            pincel.Dispose()
            grafico.Dispose()
            rnd = Nothing
            ' The bitmap is not disposed here; the caller owns it.
            Return bmp
        End Function

        ' Gera um código numérico aleatório de 7 dígitos
        Private Function GerarCodigoNumerico() As String
            Dim s As String = String.Empty
            ' Seven digits, each taken from a fresh 4-byte crypto random value mod 10. As a
            ' string, leading zeros are kept, for example "0481203".
            Using rng As New RNGCryptoServiceProvider()
                ' In VB, the upper bound 3 gives 4 bytes, as ToUInt32 needs.
                Dim buffer(3) As Byte
                For i As Integer = 0 To 6
                    rng.GetBytes(buffer)
                    s = s & (BitConverter.ToUInt32(buffer, 0) Mod 10UI).ToString()
                Next
            End Using

            Return s
        End Function

        ' Gera uma imagem CAPTCHA e retorna seu conteúdo em Base64 para HTML.
        Public Function GerarImagemCaptcha(
                                  ByRef Session As HttpSessionState,
                                  Optional Largura As Integer = 120,
                                  Optional Altura As Integer = 30,
                                  Optional Fonte As String = "Arial") As String

            ' * ******************************
            ' * PASSO 1: GERE UMA NOVA IMAGEM CAPTCHA
            ' * ******************************

            ' Gera o código aleatório
            Dim code As String = GerarCodigoNumerico()

            ' Cria uma nova imagem CAPTCHA
            Dim BitMapImage As Bitmap = GerarImagem(code, Largura, Altura, Fonte)

            Dim ImgBase64 As String = ConverteImagemParaBase64Html(BitMapImage, False, String.Empty, Largura, True)

            BitMapImage = Nothing

            ' Only the encrypted code goes into the session. Each call overwrites it, so only the
            ' latest image per session can be matched.
            Session("CaptchaYourCode") = Cripto.CriptoGenericoWeb(code, "CCaptcha", True, False)

            ' * ******************************
            ' * PASSO 2: RETORNA A imagem CAPTCHA
            ' * ******************************
            Return ImgBase64
        End Function

        ' Retorna o código CAPTCHA armazenado na sessão, ou vazio se não houver
        Public Shared Function CodigoCaptchaSessao(ByRef Session As HttpSessionState) As String
            ' Empty means no captcha has been generated in this session.
            If (Session("CaptchaYourCode") Is Nothing) Then
                Return String.Empty
            Else
                Return Cripto.DesCriptoGenericoWeb(Session("CaptchaYourCode").ToString(), "CCaptcha", True, False)
            End If
        End Function
    End Class
End Namespace
