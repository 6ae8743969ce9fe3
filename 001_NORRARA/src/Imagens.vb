Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Imaging

''' <summary>
''' Every member is Shared, so the class holds no state. Callers own and dispose every Image,
''' Bitmap or Icon it returns.
''' </summary>
<System.Security.SecuritySafeCritical()>
Public NotInheritable Class Imagens

    ''' <summary>
    ''' Each enum member maps to a fixed reference size. A value outside the listed members
    ''' leaves the size at 0x0, which produces a height of 0.
    ''' </summary>
    Public Shared Function CalculaProporcaoImagem(Referencia As Imagens.TamanhosTelas, LarguraDesejada As Integer, Optional ByRef ErrosRetorno As String = "") As Size
        Dim Tam As Size = New Size()
        Select Case Referencia
            Case Imagens.TamanhosTelas.FullHD
                Tam = New Size(1920, 1080)
            Case Imagens.TamanhosTelas.Baner1024x450
                Tam = New Size(1024, 450)
            Case Imagens.TamanhosTelas.Oferta1024x300
                Tam = New Size(1024, 300)
        End Select
        Return Imagens.CalculaProporcaoImagem(Tam, LarguraDesejada, ErrosRetorno)
    End Function

    Public Shared Function CalculaProporcaoImagem(Referencia As Size, LarguraDesejada As Integer, Optional ByRef ErrosRetorno As String = "") As Size
        ErrosRetorno = String.Empty
        Dim RetSize As Size

        Dim Perc As Double = 0
        Dim PercLarg As Double = 0
        If Imagens.CalculaProporcaoImagem(Referencia, PercLarg, Perc, ErrosRetorno) Then
            ' The height follows the reference aspect ratio for the desired width. The Integer
            ' assignment rounds. Example: for 1920x1080 and a width of 960, the height is
            ' 960 * 1080 / 1920 = 540. A reference width of 0 gives a height of 0.
            Dim NovaAltura As Integer = If(Referencia.Width = 0, 0, (CDbl(Referencia.Height) * LarguraDesejada) / Referencia.Width)
            RetSize = New Size(LarguraDesejada, NovaAltura)
        Else
            ' The Size overload returns False only when an exception occurs inside it.
            Return Referencia 'retorna o mesmo tamanho se der erro
        End If
        Return RetSize
    End Function

    Public Shared Function ProcessaImagens(ArquivoImagemTemp As String, NomeArquivoDestino As String, Optional ByRef MensagemRetorno As String = "", Optional LarguraMaximaPx As Integer = 1920) As Boolean
        If Trim(ArquivoImagemTemp) = String.Empty Then
            MensagemRetorno = "Você deve informar o arquivo de origem"
            Return False
        End If
        If Arquivos.ArquivoExiste(ArquivoImagemTemp, False) = False Then
            MensagemRetorno = "Arquivo: " & ArquivoImagemTemp & " não encontrado."
            Return False
        End If

        Try
            'apaga o arquivo de destino se já existir
            If Arquivos.ArquivoExiste(NomeArquivoDestino, False) Then Arquivos.ApagarArquivo(NomeArquivoDestino, False, False)
            MensagemRetorno = String.Empty
            Dim ImagemLida As Image = Imagens.LerImagemDeArquivoSemTravar(ArquivoImagemTemp, MensagemRetorno)
            If ImagemLida Is Nothing Then Return False

            ' Perc drops below 1 only for images wider than LarguraMaximaPx, so narrower
            ' images are never enlarged. Example with a maximum of 1920: 3840x2160 becomes
            ' 1920x1080, and 2000x1500 becomes 1920x1440. A zero or negative maximum makes the
            ' resize throw, which ends in the catch.
            Dim Perc As Double = 1
            If ImagemLida.Width > LarguraMaximaPx Then
                Perc = LarguraMaximaPx / ImagemLida.Width
            End If
            If Perc < 1 Then
                ' The Double sizes are rounded to Integer when passed. Height scales by the
                ' same factor as width, so the aspect ratio is kept.
                Dim ImagemRedimensionada As Image = Imagens.RedimensionaImagem(ImagemLida, ImagemLida.Width * Perc, ImagemLida.Height * Perc)
                ImagemLida.Dispose()
                ImagemLida = ImagemRedimensionada
            End If

            ' The output is always JPEG-encoded whatever the destination extension, so any
            ' transparency is lost.
            ImagemLida.Save(NomeArquivoDestino, System.Drawing.Imaging.ImageFormat.Jpeg)
            ImagemLida.Dispose()
            ImagemLida = Nothing

            'remove o arquivo de origem
            Arquivos.ApagarArquivo(ArquivoImagemTemp, False, False)
            Return Arquivos.ArquivoExiste(NomeArquivoDestino, False)
        Catch ex As Exception
            MensagemRetorno = ex.ToString()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The destination is stretched to exactly LarguraFinal x AlturaFinal, so callers must pass
    ''' proportional sizes to avoid distortion. The copy keeps the source PixelFormat. With an
    ''' indexed format, such as an 8bpp GIF, Graphics.FromImage throws. The original image is
    ''' neither changed nor disposed.
    ''' </summary>
    Public Shared Function RedimensionaImagem(ByRef vImagemOriginal As Image, LarguraFinal As Integer, AlturaFinal As Integer) As Image
        Dim img_redimensionada As Bitmap = New Bitmap(LarguraFinal, AlturaFinal, vImagemOriginal.PixelFormat)
        Dim g As Graphics = Graphics.FromImage(img_redimensionada)
        g.CompositingQuality = CompositingQuality.HighQuality
        g.SmoothingMode = SmoothingMode.HighQuality
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        Dim imgRectangle As New Rectangle(0, 0, LarguraFinal, AlturaFinal)
        g.DrawImage(vImagemOriginal, imgRectangle)
        g.Dispose()
        Return img_redimensionada
    End Function

    Public Shared Function CalculaLarguraMiniatura(AlturaDesejada As Double, ArquivoImagem As String, Optional ByRef ErrosRetorno As String = "") As Double
        Try
            Dim RetLarg As Double = AlturaDesejada : Dim RetAlt As Double = 0
            If Imagens.CalculaProporcaoImagem(ArquivoImagem, RetLarg, RetAlt, ErrosRetorno) Then
                ' RetLarg and RetAlt now hold percentages from the file overload, not pixels.
                ' A wide image gives RetLarg = 100 and RetAlt below 100.
                If RetLarg = 100 And RetAlt < 100 Then
                    'carrega uma imagem temporária para que seja possível calcular a largura
                    Using ImagemTemp As Image = Image.FromFile(ArquivoImagem)
                        If ImagemTemp Is Nothing Then Return RetLarg
                    End Using
                    Dim NovaLarguraPerc As Double = 0
                    ' The loop stops only when the value from Numeros.CalculaPercentual
                    ' reaches AlturaDesejada. The result is therefore the first whole number
                    ' that gets there, stepping by 1 from 0.
                    Do While Numeros.CalculaPercentual(NovaLarguraPerc, RetAlt, False, False) < AlturaDesejada
                        NovaLarguraPerc += 1
                    Loop
                    Return NovaLarguraPerc
                Else
                    Return Numeros.CalculaPercentual(AlturaDesejada, RetLarg, False, False)
                End If
            End If
            ' If the file is missing or unreadable, the file overload has already set RetLarg
            ' to 100. The value returned is then 100, not AlturaDesejada. Only an exception
            ' returns AlturaDesejada.
            Return RetLarg
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return AlturaDesejada
        End Try
    End Function

    ''' <summary>
    ''' Calcula a porcentagem da largura e da altura em relação ao tamanho original ficar proporcional.
    ''' </summary>
    ''' <param name="Imagem">Classe de imagem a ser utilizada, não deve ser nulo</param>
    ''' <param name="LarguraCalculadaPerc">Retorna em % a Largura a ser aplicado, deve ser passado como 100 por referencia para que seja retornado o cálculo</param>
    ''' <param name="AlturaCalculadaPerc">Retorna em % a Altura a ser aplicado, deve ser passado como 100 por referencia para que seja retornado o cálculo</param>
    ''' <param name="ErrosRetorno">Variável a ser utilizada para receber erros</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CalculaProporcaoImagem(Imagem As Image, ByRef LarguraCalculadaPerc As Double, ByRef AlturaCalculadaPerc As Double _
                        , Optional ByRef ErrosRetorno As String = "") As Boolean
        ' A Nothing image returns False without touching the ByRef outputs. This differs from
        ' the file and Size overloads, which reset them to 100.
        If Imagem Is Nothing Then Return False
        Return Imagens.CalculaProporcaoImagem(New Size(Imagem.Width, Imagem.Height), LarguraCalculadaPerc, AlturaCalculadaPerc _
                                        , ErrosRetorno)
    End Function

    ''' <summary>
    ''' Calcula a porcentagem da largura e da altura em relação ao tamanho original ficar proporcional.
    ''' </summary>
    ''' <param name="Imagem">Classe de imagem a ser utilizada, não deve ser nulo</param>
    ''' <param name="LarguraCalculadaPerc">Retorna em % a Largura a ser aplicado, deve ser passado como 100 por referencia para que seja retornado o cálculo</param>
    ''' <param name="AlturaCalculadaPerc">Retorna em % a Altura a ser aplicado, deve ser passado como 100 por referencia para que seja retornado o cálculo</param>
    ''' <param name="ErrosRetorno">Variável a ser utilizada para receber erros</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CalculaProporcaoImagem(Imagem As Size, ByRef LarguraCalculadaPerc As Double, ByRef AlturaCalculadaPerc As Double _
                        , Optional ByRef ErrosRetorno As String = "") As Boolean
        ' Incoming values are ignored, and both outputs are overwritten before any test. The
        ' longer side gets 100. The shorter side gets its size as a whole-number percentage of
        ' the longer side, rounded half to even. Example: 1024x300 gives 100 and 29 (29.297).
        ' 800x1200 gives 67 (66.67) and 100. A square image gives 100 for both.
        Try
            LarguraCalculadaPerc = 100 : AlturaCalculadaPerc = 100
            If Imagem.Width <> Imagem.Height Then
                If Imagem.Width < Imagem.Height Then
                    LarguraCalculadaPerc = Math.Round(((Imagem.Width * 100) / Imagem.Height), 0)
                    AlturaCalculadaPerc = 100
                Else
                    LarguraCalculadaPerc = 100
                    AlturaCalculadaPerc = Math.Round(((Imagem.Height * 100) / Imagem.Width), 0)
                End If
            End If
            Return True 'retorna como sucesso
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Calcula a porcentagem da largura e da altura em relação ao tamanho original ficar proporcional.
    ''' </summary>
    ''' <param name="ArquivoImagem">Arquivo a ser verificado</param>
    ''' <param name="RetornoLarguraPerc">Retorna em % a Largura a ser aplicado, deve ser passado como 100 por referencia para que seja retornado o cálculo</param>
    ''' <param name="RetornoAlturaPerc">Retorna em % a Altura a ser aplicado, deve ser passado como 100 por referencia para que seja retornado o cálculo</param>
    ''' <param name="ErrosRetorno">Variável a ser utilizada para receber erros</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CalculaProporcaoImagem(ArquivoImagem As String, ByRef RetornoLarguraPerc As Double _
        , ByRef RetornoAlturaPerc As Double, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            ' Both outputs are reset to 100 before the existence check. So every failure path,
            ' including a missing file, leaves the caller holding 100 and 100.
            RetornoLarguraPerc = 100 : RetornoAlturaPerc = 100
            If Arquivos.ArquivoExiste(ArquivoImagem, False) = False Then Return False
            ' ErrosRetorno is passed to the reader, so a decode error message reaches the
            ' caller. A Nothing image then makes the Image overload return False.
            Return Imagens.CalculaProporcaoImagem(Imagens.LerImagemDeArquivoSemTravar(ArquivoImagem, ErrosRetorno), RetornoLarguraPerc, RetornoAlturaPerc, ErrosRetorno)
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function

#Region "Color(Mediacoes/Conversoes) Medições e Conversões"

    ''' <summary>
    ''' Retorna a cor definida em um control de formato HTML
    ''' </summary>
    ''' <param name="SystemColor">Indicar uma cor do tipo System.Drawing.Color</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ColorToHTML(SystemColor As Color) As String
        ' Alpha is dropped, and each channel becomes two uppercase hex digits. Example:
        ' Color.FromArgb(128, 255, 0, 10) gives "#FF000A".
        Dim RetornoStr As String = "#" & SystemColor.R.ToString("X2") & SystemColor.G.ToString("X2") & SystemColor.B.ToString("X2")
        Return RetornoStr
    End Function

    ''' <summary>
    ''' Transforma uma cor HTML em Color do VB.NET
    ''' </summary>
    ''' <param name="HtmlColor">Cor HTML a ser convertida para cor do VB.NET</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ColorFromHTML(HtmlColor As String) As Color
        ' There is no catch here, so text the ColorConverter cannot parse throws to the
        ' caller.
        Return CType(New ColorConverter().ConvertFrom(HtmlColor), Color)
    End Function

#Region "Medidas em Milímetros"

    ''' <summary>
    ''' Example: 96 pixels per inch / 25.4 = 3.7795 pixels per millimetre. A resolution of 0
    ''' gives 0, so the conversions below divide by zero and yield Infinity or NaN.
    ''' </summary>
    Public Shared Function Converte_PxPPolegada_para_PxPorMM(ResolutionInPixelsPorPolegada As Double) As Double
        Return ResolutionInPixelsPorPolegada / 25.4 ' 1 polegada = 25.4 milímetros
    End Function

    ''' <summary>
    ''' Example: 100 px at 96 dpi is 100 / 3.7795, about 26.46 mm.
    ''' </summary>
    Public Shared Function Converte_Pixels_Para_MM(Pixels As Double, ResolutionInPixelsPorPolegadaGraphicsDpi As Double) As Double
        Return (Pixels / Converte_PxPPolegada_para_PxPorMM(ResolutionInPixelsPorPolegadaGraphicsDpi)) ' Faz o calculo de pixels para MM
    End Function

    ''' <summary>
    ''' Example: 10 mm at 300 dpi is 10 * 11.811, about 118.11 px.
    ''' </summary>
    Public Shared Function Converte_MM_Para_Pixels(Milimetros As Double, ResolutionInPixelsPorPolegadaGraphicsDpi As Double) As Double
        Return Milimetros * Converte_PxPPolegada_para_PxPorMM(ResolutionInPixelsPorPolegadaGraphicsDpi) ' Faz o calculo de MM para Pixels
    End Function

#End Region

    ''' <summary>
    ''' Retorna o tamanho do texto a ser gerado com um determinado Font (Fonte e Tamanho)
    ''' </summary>
    ''' <param name="Texto">Texto a ser retornado o tamanho, em caracteres</param>
    ''' <param name="Fonte">Caracteristicas da fonte a ser calculada como Tamanho e Nome</param>
    ''' <param name="Largura">Opcional, caso informado o método MeasureString é utilizado de forma diferente, consulte MeasureString do GDI+</param>
    ''' <param name="Unidade">Opcional, em qual tipo de medida deve ser retornado os valores, Pixel e MMs como padrão</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function TamanhoTexto(Texto As String, Fonte As Font _
                                           , Optional ByVal Largura As Integer = 0, Optional ByVal Unidade As GraphicsUnit = GraphicsUnit.Pixel) As SizeF
        ' The 100x100 bitmap only supplies a Graphics object. Its size does not limit the
        ' measured text.
        Dim imaginaryBitmap As New Bitmap(100, 100)
        Dim g As Graphics = Graphics.FromImage(imaginaryBitmap)
        ' The result comes back in this unit.
        g.PageUnit = Unidade
        Dim retornoSize As New SizeF()
        ' A positive Largura makes text wrap at that width, so the height grows with each
        ' wrapped line.
        If Largura > 0 Then
            retornoSize = g.MeasureString(Texto, Fonte, Largura)
        Else
            retornoSize = g.MeasureString(Texto, Fonte)
        End If
        g.Dispose() : g = Nothing
        imaginaryBitmap.Dispose()
        Return retornoSize
    End Function

    ''' <summary>
    ''' Testa se uma fonte é fixa, ou seja, a largura de todas as letras será a mesma.
    ''' </summary>
    ''' <param name="NomeFonte">Nome da fonte a ser testada</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function TestaFonteTamanhoFixo(NomeFonte As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            ' Nothing or an empty name returns False without measuring.
            If NomeFonte Is Nothing OrElse NomeFonte.Length = 0 Then Return False

            'testes manuais de tipos de fonte comuns
            Dim NomesFontesTamanhoFixoTeste As String() = New String() {"mono", "consol", "courier", "letra gothic", "lucidaconsole", "data" _
                                        , "elite", "mincho", "simplex"}
            For Each fontcp In NomesFontesTamanhoFixoTeste
                ' A name containing any listed fragment, compared after lower-casing the name,
                ' is accepted without measuring.
                If NomeFonte.ToLower.Contains(fontcp) Then Return True
            Next

            ' An unknown family name does not throw here. GDI+ substitutes a default font, and
            ' that font is what gets measured.
            Dim testFont As New Font(NomeFonte, 11)
            Dim testChars As String() = New String() {"j", "i", "a", "t", "n", "g", "#", "@", " "}
            Dim bmpTeste As New Bitmap(100, 100)
            Dim g As Graphics = Graphics.FromImage(bmpTeste)
            Dim referenceWidth As Single = g.MeasureString("E", testFont).Width
            Dim IsMonoFont As Boolean = True
            For Each testChar As Char In testChars
                ' The font counts as fixed-pitch only if every test character has exactly the
                ' same Single width as "E" at 11 pt.
                If (g.MeasureString(testChar.ToString(), testFont).Width <> referenceWidth) Then
                    IsMonoFont = False
                    Exit For
                End If
            Next
            g.Dispose() : bmpTeste.Dispose() : testFont.Dispose()
            Return IsMonoFont
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function

    Public Shared Function ConverteImagemEmBytes(ByRef vImagem As Image, Optional ExibirErros As Boolean = False, Optional ErrosRetorno As String = "") As Byte()
        Try
            Dim ms As New System.IO.MemoryStream
            ' RawFormat is the format the image was decoded from. Images created in memory,
            ' such as those from RedimensionaImagem or the thumbnail methods, report
            ' MemoryBmp. GDI+ has no encoder for MemoryBmp, so Save throws and an empty array
            ' is returned instead of Nothing.
            vImagem.Save(ms, vImagem.RawFormat)
            Dim byteImagem(ms.Length - 1) As Byte
            ms.Flush()
            ms.Position = 0
            ms.Read(byteImagem, 0, ms.Length)
            ms.Flush()
            ms.Close()
            ms.Dispose()
            ms = Nothing
            Return byteImagem
        Catch ex As Exception
            Dim msgRet As String = ex.Message
            If ExibirErros Then Geral.ExibeErros(ex, String.Empty)
            Return {}
        End Try
    End Function

    Public Shared Function ConverteBytesEmImagem(ByRef vImagemBt As Byte(), Optional ExibirErros As Boolean = False, Optional ErrosRetorno As String = "") As Image
        Try
            ' The stream is left open because the returned Image keeps reading from it. A
            ' Nothing array makes the constructor throw, and empty or undecodable bytes make
            ' FromStream throw. Both end in the catch and return Nothing.
            Dim ms As New System.IO.MemoryStream(vImagemBt)
            If ms Is Nothing Then Return Nothing
            If ms.Length < 0 Then Return Nothing
            ms.Flush()
            ms.Position = 0
            ms.Flush()
            Return Image.FromStream(ms)
        Catch ex As Exception
            Dim msgRet As String = ex.Message
            If ExibirErros Then Geral.ExibeErros(ex, String.Empty)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Gera uma Miniatura de uma imagem
    ''' </summary>
    ''' <param name="ArquivoImagem">Arquivo imagem para criar a miniatura</param>
    ''' <param name="Width">Se passado com 0 será calculado proporcionalmente, caso contrário será feito redimersionamento para o tamanho solicitado</param>
    ''' <param name="Height">Se passado com 0 será calculado proporcionalmente, caso contrário será feito redimersionamento para o tamanho solicitado</param>
    ''' <param name="ErrosRetorno">Variável para retornar erros eventuais</param>
    ''' <param name="Background">Opcional, oloração padrão do fundo</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GerarMiniaturaImagem(ArquivoImagem As String, ByRef Width As Integer, ByRef Height As Integer _
                , Optional ByRef ErrosRetorno As String = "", Optional ByVal Background As KnownColor = KnownColor.White) As Image
        Try
            If Arquivos.ArquivoExiste(ArquivoImagem, False) = False Then Return Nothing

            ' If the file cannot be decoded, ImagemLida is Nothing. The next member access
            ' throws, and the message comes back through ErrosRetorno.
            Dim ImagemLida As Image = Imagens.LerImagemDeArquivoSemTravar(ArquivoImagem)
            ' Both sizes 0 keeps the original size. One size 0 copies the other, giving a
            ' square canvas. Width and Height are ByRef, so the caller receives the final
            ' canvas size.
            If Width = 0 AndAlso Height = 0 Then
                Width = ImagemLida.Width
                Height = ImagemLida.Height
            ElseIf Width = 0 Then
                Width = Height
            ElseIf Height = 0 Then
                Height = Width
            End If

            ' The image is fitted inside the canvas and centred by DrawResizedImage. The
            ' remaining area is filled with Background.
            Dim calcSize As Size = CalculateNewImageSize(ImagemLida.Size, New Size(Width, Height))
            Dim imageToCrop As Image
            imageToCrop = New Bitmap(Width, Height)
            DrawResizedImage(imageToCrop, ImagemLida, New Size(Width, Height), calcSize, ImagemLida.Size, Background)
            ImagemLida.Dispose()
            Return imageToCrop
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Gera uma Miniatura de uma imagem
    ''' </summary>
    ''' <param name="Imagem">Classe de imagem para criar a miniatura, não deve ser nulo</param>
    ''' <param name="Width">Se passado com 0 será calculado proporcionalmente, caso contrário será feito redimersionamento para o tamanho solicitado</param>
    ''' <param name="Height">Se passado com 0 será calculado proporcionalmente, caso contrário será feito redimersionamento para o tamanho solicitado</param>
    ''' <param name="ErrosRetorno">Variável para retornar erros eventuais</param>
    ''' <param name="Background">Opcional, oloração padrão do fundo</param>
    ''' <param name="Quadrado">Opcional, se definido como verdadeiro, então a largura e altura serão iguais ao calcular caso o mesmo não seja informado</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GerarMiniaturaImagem(ByRef Imagem As Image, ByRef Width As Integer, ByRef Height As Integer _
                , Optional ByRef ErrosRetorno As String = "", Optional ByVal Background As KnownColor = KnownColor.White _
                , Optional ByVal Quadrado As Boolean = True) As Image
        Try
            If Imagem Is Nothing Then Return Nothing

            ' With the default Quadrado = True, a missing side copies the given side, giving a
            ' square canvas. The sizes are ByRef, so the caller sees the values used.
            If Width = 0 AndAlso Height = 0 Then
                Width = Imagem.Width
                Height = Imagem.Height
            Else
                If Width = 0 Then
                    Dim CalcLarg As Double = 0
                    If Quadrado = False AndAlso Imagens.CalculaProporcaoImagem(Imagem, CalcLarg, 0) Then
                        Width = CInt(CDbl(Height) * Imagem.Width / Imagem.Height)
                    Else
                        Width = Height
                    End If
                ElseIf Height = 0 Then
                    Dim CalcAlt As Double = 0
                    If Quadrado = False AndAlso Imagens.CalculaProporcaoImagem(Imagem, 0, CalcAlt) Then
                        Height = CInt(CDbl(Width) * Imagem.Height / Imagem.Width)
                    Else
                        Height = Width
                    End If
                End If
            End If

            Dim calcSize As Size = CalculateNewImageSize(Imagem.Size, New Size(Width, Height))
            Dim imageToCrop As Image
            imageToCrop = New Bitmap(Width, Height)
            DrawResizedImage(imageToCrop, Imagem, New Size(Width, Height), calcSize, Imagem.Size, Background)
            Return imageToCrop
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return Nothing
        End Try
    End Function

    Public Shared Sub DrawResizedImage(ByRef destImage As Image, ByRef sourceImage As Image, targetSize As Size,
                                calculatedSize As Size, originalSize As Size, Optional ByVal Background As KnownColor = KnownColor.White)

        ' "/" yields a Double, and the Integer assignment rounds half to even. Example: target
        ' 100x100 with a fitted 100x75 gives y = 12.5, which becomes 12. The image is centred,
        ' and the leftover bands show the background.
        Dim x As Integer = (targetSize.Width - calculatedSize.Width) / 2
        Dim y As Integer = (targetSize.Height - calculatedSize.Height) / 2
        DrawImage(destImage, sourceImage, x, y, calculatedSize.Width, calculatedSize.Height, Background)

        Return
    End Sub

    ''' <summary>
    ''' The scale factor is the larger of the two original/target ratios, so the result fits
    ''' inside the target on both sides and keeps the aspect ratio. Example: 1920x1080 into
    ''' 200x200 gives ratios 5.4 and 9.6. Using 9.6 gives 200x112, since 112.5 rounds to even. A
    ''' target larger than the original gives a ratio below 1, which enlarges the image.
    ''' </summary>
    Public Shared Function CalculateNewImageSize(originalSize As Size, targetSize As Size) As Size
        ' A target of 0x0 means "keep the original size", giving ratio 1. If only one side is
        ' 0, the other side is used for both.
        If targetSize.Width = 0 AndAlso targetSize.Height = 0 Then targetSize = originalSize
        Dim ratio1 As Single = originalSize.Height / (If(targetSize.Height = 0, targetSize.Width, targetSize.Height))
        Dim ratio2 As Single = originalSize.Width / (If(targetSize.Width = 0, targetSize.Height, targetSize.Width))
        Dim ratio As Single = If(ratio1 > ratio2, ratio1, ratio2)
        Dim newHeight As Integer = originalSize.Height / ratio
        Dim newWidth As Integer = originalSize.Width / ratio
        Return New Size(newWidth, newHeight)
    End Function

    Private Shared Sub DrawImage(destino As Image, origem As Image, x As Integer, y As Integer, largura As Integer, altura As Integer, corFundo As KnownColor)
        Using g As Graphics = Graphics.FromImage(destino)
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            Using atributos As New ImageAttributes()
                ' TileFlipXY makes bicubic sampling at the edges read mirrored source pixels
                ' instead of the empty area outside the image. This keeps a dark or
                ' transparent fringe off the thumbnail border.
                atributos.SetWrapMode(WrapMode.TileFlipXY)
                ' Clear must come before DrawImage. With Transparent nothing is painted, so
                ' the uncovered bands of a new Bitmap stay fully transparent.
                If corFundo <> KnownColor.Transparent Then g.Clear(Color.FromKnownColor(corFundo))
                g.DrawImage(origem, New Rectangle(x, y, largura, altura), 0, 0, origem.Width, origem.Height, GraphicsUnit.Pixel, atributos)
            End Using
        End Using
        Return
    End Sub

    ''' <summary>
    ''' The whole file is read into memory first, so the file handle closes at once. The file
    ''' can then be deleted or overwritten while the Bitmap is in use, which ProcessaImagens
    ''' does right after reading. Any read or decode error returns Nothing and puts the message
    ''' in ErrosRetorno.
    ''' </summary>
    Public Shared Function LerImagemDeArquivoSemTravar(ArquivoDeImagem As String, Optional ByRef ErrosRetorno As String = "") As Image
        Try
            Dim byteImagem = System.IO.File.ReadAllBytes(ArquivoDeImagem)
            ' This MemoryStream is deliberately not disposed. GDI+ needs a stream-backed
            ' Bitmap's stream to stay open for the image's whole lifetime.
            Dim memstrImagem As New System.IO.MemoryStream(byteImagem)
            Dim imagem As New Bitmap(memstrImagem)
            Return imagem
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Cria uma miniatura de uma imagem e exporta para um arquivo
    ''' </summary>
    ''' <param name="ArquivoImagem">Arquivo imagem para criar a miniatura</param>
    ''' <param name="ArquivoMiniatura">Arquivo a ser criado como a miniatura, qualquer arquivo existente será sobreposto</param>
    ''' <param name="Width">Se passado com 0 será calculado proporcionalmente, caso contrário será feito redimersionamento para o tamanho solicitado</param>
    ''' <param name="Height">Se passado com 0 será calculado proporcionalmente, caso contrário será feito redimersionamento para o tamanho solicitado</param>
    ''' <param name="ErrosRetorno">Variável para retornar erros eventuais</param>
    ''' <param name="Background">Opcional, oloração padrão do fundo</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GerarMiniaturaImagemArquivo(ArquivoImagem As String, ArquivoMiniatura As String, ByRef Width As Integer _
                                        , ByRef Height As Integer, Optional ByRef ErrosRetorno As String = "" _
                                        , Optional ByVal Background As KnownColor = KnownColor.White) As Boolean

        Dim ImagemNova As Image = Nothing
        Try
            ImagemNova = Imagens.GerarMiniaturaImagem(ArquivoImagem, Width, Height, ErrosRetorno, Background)
            If ImagemNova Is Nothing Then Return False
            If Arquivos.ArquivoExiste(ArquivoMiniatura, False) Then Arquivos.ApagarArquivo(ArquivoMiniatura, False, False)

            Select Case Arquivos.RetornaExtensaoArquivo(ArquivoMiniatura)
                Case "jpg"
                    ' This call resolves to the Quality overload, so the JPEG is written at
                    ' quality 100 with errors shown on screen.
                    Return Imagens.GravarImagemJpeg(ArquivoMiniatura, ImagemNova, 100, True)
                Case Formatos.Imagem.Pjg
                    Return Imagens.GravarImagem(ArquivoMiniatura, ImagemNova, ImageFormat.Gif, False, ErrosRetorno)
                Case Formatos.Imagem.Icone
                    Return Imagens.GravarImagemIcone(ArquivoMiniatura, ImagemNova)
                Case "png"
                    Return Imagens.GravarImagem(ArquivoMiniatura, ImagemNova, ImageFormat.Png, False, ErrosRetorno)
            End Select

            ErrosRetorno = "Extensão padrão do destino é inválida, utilize para o destino .BMP, .JPG, .GIF, .PNG, ou .ICO"
            Return False
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return False
        Finally
            If ImagemNova IsNot Nothing Then ImagemNova.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Salva uma imagem para bitmap
    ''' </summary>
    ''' <param name="NomeArquivo">Arquivo destino a ser gravado a imagem, deverá ter extensão .BMP</param>
    ''' <param name="ConteudoImagem">Imagem a ser gravada</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GravarImagemBitmap(NomeArquivo As String, ByRef ConteudoImagem As Image) As Boolean
        Return Imagens.GravarImagem(NomeArquivo, ConteudoImagem, System.Drawing.Imaging.ImageFormat.Bmp, True)
    End Function

    ''' <summary>
    ''' Salva uma imagem para formato PNG
    ''' </summary>
    ''' <param name="NomeArquivo">Arquivo destino a ser gravado a imagem, deverá ter extensão .PNG</param>
    ''' <param name="ConteudoImagem">Imagem a ser gravada</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GravarImagemPng(NomeArquivo As String, ByRef ConteudoImagem As Image) As Boolean
        Return Imagens.GravarImagem(NomeArquivo, ConteudoImagem, System.Drawing.Imaging.ImageFormat.Png, True)
    End Function

    ''' <summary>
    ''' Salva uma imagem para formato ICO
    ''' </summary>
    ''' <param name="NomeArquivo">Arquivo destino a ser gravado a imagem, deverá ter extensão .ICO</param>
    ''' <param name="ConteudoImagem">Imagem a ser gravada</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GravarImagemIcone(NomeArquivo As String, ByRef ConteudoImagem As Image) As Boolean
        Try
            If Arquivos.ArquivoExiste(NomeArquivo, False) Then Arquivos.ApagarArquivo(NomeArquivo, False, True)
            Using Icone As Icon = Imagens.ConverteImagemParaIcone(ConteudoImagem)
                Using fs As New System.IO.FileStream(NomeArquivo, System.IO.FileMode.Create)
                    Icone.Save(fs)
                End Using
            End Using
            Return Arquivos.ArquivoExiste(NomeArquivo, False)
        Catch ex As Exception
            Geral.ExibeErros(ex, String.Empty)
            Return False
        End Try
    End Function

    Public Shared Function ConverteImagemParaIcone(Imagem As Image) As Icon
        Dim B As Bitmap = New Bitmap(Imagem)
        Dim hIcone As IntPtr = B.GetHicon
        Dim Ret As Icon = CType(Icon.FromHandle(hIcone).Clone(), Icon)
        ' user32 exists only on Windows; elsewhere the handle is not a native icon to destroy.
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(hIcone)
        B.Dispose()
        Return Ret
    End Function

    <System.Runtime.InteropServices.DllImport("user32.dll")>
    Private Shared Function DestroyIcon(hIcon As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Salva uma imagem para um arquivo
    ''' </summary>
    ''' <param name="NomeArquivo">Arquivo destino a ser gravado a imagem, a extensão determina o formato da imagem</param>
    ''' <param name="ConteudoImagem">Imagem a ser gravada</param>
    ''' <param name="FormatoImagem">Tipo de imagem para o conteúdo</param>
    ''' <param name="ExibirErros">Exibe os erros em tela, por padrão não exibe (opcional)</param>
    ''' <param name="ErrosRetorno">Receberá o retorno de possíveis erros (opcional)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GravarImagem(NomeArquivo As String, ByRef ConteudoImagem As Image, FormatoImagem As System.Drawing.Imaging.ImageFormat _
        , Optional ExibirErros As Boolean = True, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            ' An existing file is deleted first. Success is judged by whether the file exists
            ' afterwards. The catch has no Return, so the function then returns False, the
            ' default for Boolean.
            If Arquivos.ArquivoExiste(NomeArquivo, False) Then Arquivos.ApagarArquivo(NomeArquivo, False, True)
            ConteudoImagem.Save(NomeArquivo, FormatoImagem)
            Return Arquivos.ArquivoExiste(NomeArquivo, False)
        Catch ex As Exception
            If ExibirErros Then Geral.ExibeErros(ex, String.Empty)
            ErrosRetorno = ex.ToString
        End Try
    End Function

    ''' <summary>
    ''' Salva uma imagem em Jpeg
    ''' </summary>
    ''' <param name="NomeArquivo">Arquivo destino a ser gravado a imagem, a extensão determina o formato da imagem</param>
    ''' <param name="ConteudoImagem">Imagem a ser gravada, aceita também bitmap</param>
    ''' <param name="ExibirErros">Exibe os erros em tela, por padrão não exibe (opcional)</param>
    ''' <param name="ErrosRetorno">Receberá o retorno de possíveis erros (opcional)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GravarImagemJpeg(NomeArquivo As String, ByRef ConteudoImagem As Image, Optional ExibirErros As Boolean = True _
            , Optional ByRef ErrosRetorno As String = "") As Boolean
        Return Imagens.GravarImagem(NomeArquivo, ConteudoImagem, System.Drawing.Imaging.ImageFormat.Jpeg, ExibirErros, ErrosRetorno)
    End Function

    ''' <summary>
    ''' Salva uma imagem em Jpeg com determinada qualidade, abaixo de 100 diminui praticamente o tamanho (Opcional)
    ''' </summary>
    ''' <param name="NomeArquivo">Arquivo a ser criado, qualquer existente será sobreposto</param>
    ''' <param name="ConteudoImagem">Imagem a ser gravada em Jpeg, não deve ser nulo</param>
    ''' <param name="Quality">Indicar um número de 0 a 100, padrão 70</param>
    ''' <param name="ExibirErros">Exibir os erros na tela? Padrão não exibe</param>
    ''' <param name="ErrosRetorno">Variável que irá receber possíveis exceptions</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GravarImagemJpeg(NomeArquivo As String, ConteudoImagem As Image, Quality As Integer _
        , Optional ExibirErros As Boolean = True, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            If Arquivos.ArquivoExiste(NomeArquivo, False) Then Arquivos.ApagarArquivo(NomeArquivo, False, True)
            ' Out-of-range values are set to 100, not clamped to the nearest bound. For
            ' example, -5 becomes 100.
            If Quality < 0 OrElse Quality > 100 Then Quality = 100
            Dim myEncoderParameter As New EncoderParameter(Encoder.Quality, Quality)
            ' If no JPEG encoder is registered, this returns Nothing and Save throws. The
            ' catch's Exit Function then returns False.
            Dim myImageCodecInfo As ImageCodecInfo = GetEncoderInfo("image/jpeg")
            Dim myEncoderParameters As New EncoderParameters(1)
            myEncoderParameters.Param(0) = myEncoderParameter
            ConteudoImagem.Save(NomeArquivo, myImageCodecInfo, myEncoderParameters)
            Return Arquivos.ArquivoExiste(NomeArquivo, False)
        Catch ex As Exception
            If ExibirErros Then Geral.ExibeErros(ex, String.Empty)
            ErrosRetorno = ex.ToString : Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Converte uma imagem para bytes em formato Jpeg com Encode
    ''' </summary>
    ''' <param name="Imagem">Imagem a ser gravada em Jpeg, não pode ser nulo</param>
    ''' <param name="Quality">Indicar um número de 0 a 100, padrão 70</param>
    ''' <returns>Em caso de erro, retorna array of byte com 0 length</returns>
    ''' <remarks></remarks>
    Public Shared Function GravarImagemJpeg(Imagem As Image, Optional Quality As Integer = 70 _
                                           , Optional ByRef ErrosRetorno As String = "") As Byte()
        Try
            ' The result is never Nothing. Both a Nothing image and any failure give a
            ' zero-length array.
            If Imagem Is Nothing Then Return Array.CreateInstance(GetType(Byte), 0)
            If Quality < 0 OrElse Quality > 100 Then Quality = 100

            Dim EncoderQuality = Encoder.Quality
            Dim qualityParam As New EncoderParameter(EncoderQuality, Quality)
            Dim jpegCodecInfo As ImageCodecInfo = GetEncoderInfo("image/jpeg")
            Dim encoderParams As New EncoderParameters(1)
            encoderParams.Param(0) = qualityParam
            Dim imageData As System.IO.MemoryStream = New System.IO.MemoryStream()
            Imagem.Save(imageData, jpegCodecInfo, encoderParams)
            Return imageData.ToArray
        Catch ex As Exception
            ErrosRetorno = ex.Message
            Return Array.CreateInstance(GetType(Byte), 0)
        End Try
    End Function

    ''' <summary>
    ''' Only png and jpg/jpeg are mapped explicitly. Any other value passes through trimmed and
    ''' lower-cased, so "GIF " becomes "image/gif". A Nothing argument throws.
    ''' </summary>
    Public Shared Function RetornaMediaTypeImagem(ExtensaoImagem As String) As String
        Select Case ExtensaoImagem.Trim.ToLower
            Case "png"
                Return "image/png"
            Case "jpg", "jpeg"
                Return "image/jpeg"
            Case Else
                Return "image/" & ExtensaoImagem.Trim.ToLower
        End Select
    End Function

    ''' <summary>
    ''' The match on MimeType is exact and case-sensitive. Nothing is returned when no encoder
    ''' matches.
    ''' </summary>
    Private Shared Function GetEncoderInfo(mimeType As String) As ImageCodecInfo
        Dim j As Integer
        Dim encoders As ImageCodecInfo()
        encoders = ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            If (encoders(j).MimeType = mimeType) Then Return encoders(j)
        Next j
        Return Nothing
    End Function

    ''' <summary>
    ''' Cria uma textot tagHTML com qualquer conteúdo de um arquivo binário para Base64, por exemplo uma imagem
    ''' </summary>
    ''' <param name="ArquivoImagem">Imagem a ser codificada, por exemplo uma miniatura</param>
    ''' <param name="RetornaTagImage">Indicar true para retornar um texto de tag HTML com o Encode, assim yode inserir em um control TextArea para ver o resultado em um naveador</param>
    ''' <param name="TextoAltImagem">Texto que será exibido caso a imagem não seja exibida, usado apenas quando for retornada tagHTML do processo</param>
    ''' <param name="WidthPx">Pode ser informado o Width em Pixel a ser exibido no browser</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConverteImagemParaBase64Html(ArquivoImagem As String, Optional RetornaTagImage As Boolean = False _
                                , Optional TextoAltImagem As String = "", Optional WidthPx As Integer = 120) As String
        ' The media type is built directly from the file extension, not through
        ' RetornaMediaTypeImagem. So a .jpg file is labelled image/jpg.
        Dim RetBase64 As String = "data:image/" & Arquivos.RetornaExtensaoArquivo(ArquivoImagem) & ";base64," _
            & Conversoes.ConverteParaBase64(Arquivos.LerArquivoBinario(ArquivoImagem, True, "", False))
        If RetornaTagImage Then RetBase64 = "<img width=""" & WidthPx & """ src=""" & RetBase64 & """ alt=""" & TextoAltImagem & """ >"
        Return RetBase64
    End Function

    ''' <summary>
    ''' Cria uma textot tagHTML com qualquer conteúdo de um array of byte para Base64, por exemplo uma imagem
    ''' </summary>
    ''' <param name="ConteudoImagem">Um array of byte com o conteúdo da imagem</param>
    ''' <param name="ExtensaoImagem">Indicar a extensão da imagem que será codificada, por exemplo PNG</param>
    ''' <param name="RetornaTagImage">Indicar true para retornar um texto de tag HTML com o Encode, assim yode inserir em um control TextArea para ver o resultado em um naveador</param>
    ''' <param name="TextoAltImagem">Texto que será exibido caso a imagem não seja exibida, usado apenas quando for retornada tagHTML do processo</param>
    ''' <param name="WidthPx">Pode ser informado o Width em Pixel a ser exibido no browser</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConverteImagemParaBase64Html(ConteudoImagem As Byte(), ExtensaoImagem As String, Optional RetornaTagImage As Boolean = False _
                                , Optional TextoAltImagem As String = "", Optional WidthPx As Integer = 120) As String
        Dim RetBase64 As String = "data:image/" & ExtensaoImagem & ";base64," _
            & Conversoes.ConverteParaBase64(ConteudoImagem)
        If RetornaTagImage Then RetBase64 = "<img width=""" & WidthPx & """ src=""" & RetBase64 & """ alt=""" & TextoAltImagem & """ >"
        Return RetBase64
    End Function

    ''' <summary>
    ''' Cria uma textot tagHTML com qualquer conteúdo de um arquivo binário para Base64, por exemplo uma imagem
    ''' </summary>
    ''' <param name="Imagem">Imagem a ser convertida como Bitmap, se for PNG ou transparente, será mantido no resultado final o fundo transparente</param>
    ''' <param name="RetornaTagImage">Indicar true para retornar um texto de tag HTML com o Encode, assim yode inserir em um control TextArea para ver o resultado em um naveador</param>
    ''' <param name="TextoAltImagem">Texto que será exibido caso a imagem não seja exibida, usado apenas quando for retornada tagHTML do processo</param>
    ''' <param name="WidthPx">Pode ser informado o Width em Pixel a ser exibido no browser</param>
    ''' <param name="ComoPNG">Indicar se deve manter a transparência da imagem, true será mantida</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConverteImagemParaBase64Html(ByRef Imagem As Bitmap, Optional RetornaTagImage As Boolean = False _
                                , Optional TextoAltImagem As String = "", Optional WidthPx As Integer = 120, Optional ComoPNG As Boolean = True) As String
        Dim ms As New IO.MemoryStream()
        ' PNG keeps the alpha channel, while JPEG drops it. With ComoPNG False the data URI is
        ' labelled image/jpg.
        If ComoPNG Then Imagem.Save(ms, ImageFormat.Png) Else Imagem.Save(ms, ImageFormat.Jpeg)
        Dim RetBase64 As String = "data:image/" & If(ComoPNG, "png", "jpg") & ";base64," _
            & Conversoes.ConverteParaBase64(ms.ToArray)
        If RetornaTagImage Then RetBase64 = "<img width=""" & WidthPx & """ src=""" & RetBase64 & """ alt=""" & TextoAltImagem & """ >"
        Return RetBase64
    End Function

    ''' <summary>
    ''' Cria uma textot tagHTML com qualquer conteúdo de um arquivo binário para Base64, por exemplo uma imagem
    ''' </summary>
    ''' <param name="Imagem">Imagem a ser convertida como Bitmap, se for PNG ou transparente, será mantido no resultado final o fundo transparente</param>
    ''' <param name="RetornaTagImage">Indicar true para retornar um texto de tag HTML com o Encode, assim yode inserir em um control TextArea para ver o resultado em um naveador</param>
    ''' <param name="TextoAltImagem">Texto que será exibido caso a imagem não seja exibida, usado apenas quando for retornada tagHTML do processo</param>
    ''' <param name="WidthPx">Pode ser informado o Width em Pixel a ser exibido no browser</param>
    ''' <param name="ComoPNG">Indicar se deve manter a transparência da imagem, true será mantida</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConverteImagemParaBase64Html(ByRef Imagem As Image, Optional RetornaTagImage As Boolean = False _
                                , Optional TextoAltImagem As String = "", Optional WidthPx As Integer = 120, Optional ComoPNG As Boolean = True) As String
        Dim ms As New IO.MemoryStream()
        ' PNG keeps the alpha channel, while JPEG drops it. With ComoPNG False the data URI is
        ' labelled image/jpg.
        If ComoPNG Then Imagem.Save(ms, ImageFormat.Png) Else Imagem.Save(ms, ImageFormat.Jpeg)
        Dim RetBase64 As String = "data:image/" & If(ComoPNG, "png", "jpg") & ";base64," _
            & Conversoes.ConverteParaBase64(ms.ToArray)
        If RetornaTagImage Then RetBase64 = "<img width=""" & WidthPx & """ src=""" & RetBase64 & """ alt=""" & TextoAltImagem & """ >"
        Return RetBase64
    End Function

    ''' <summary>
    ''' Fonte is replaced only on OK or Yes. Any other result leaves it unchanged and returns
    ''' False. A dialog error, such as calling from a non-STA thread, is shown on screen and
    ''' returns False.
    ''' </summary>
    Public Shared Function DialogoSelecionarFonte(ByRef Fonte As Font, Optional SomenteMono As Boolean = False _
        , Optional SomenteNomeTamanho As Boolean = True) As Boolean
        Dim diag As System.Windows.Forms.FontDialog
        Try
            diag = New System.Windows.Forms.FontDialog
            ' With SomenteNomeTamanho, colour, effects, script and simulation choices are
            ' hidden, so only name, style and size can be picked.
            diag.ShowColor = Not SomenteNomeTamanho
            diag.ShowApply = False
            diag.ShowEffects = Not SomenteNomeTamanho
            diag.FixedPitchOnly = SomenteMono
            diag.AllowScriptChange = Not SomenteNomeTamanho
            diag.AllowSimulations = Not SomenteNomeTamanho
            diag.Font = Fonte
            Select Case diag.ShowDialog
                Case System.Windows.Forms.DialogResult.OK, System.Windows.Forms.DialogResult.Yes
                    Fonte = diag.Font
                Case Else
                    diag.Dispose() : diag = Nothing : Return False
            End Select
            diag.Dispose() : diag = Nothing : Return True
        Catch ex As Exception
            Geral.ExibeErros(ex, String.Empty) : Return False
        End Try
    End Function

    Shared Function ConverteParaEscalaDeCinza(ByRef original As Bitmap) As Bitmap
        'create a blank bitmap the same size as original
        Dim newBitmap As New Bitmap(original.Width, original.Height)

        'get a graphics object from the new image
        Dim g = Graphics.FromImage(newBitmap)

        'create the grayscale ColorMatrix
        Dim colorMatrix As New ColorMatrix(New Single()() _
            {
                New Single() {0.3F, 0.3F, 0.3F, 0, 0},
                New Single() {0.59F, 0.59F, 0.59F, 0, 0},
                New Single() {0.11F, 0.11F, 0.11F, 0, 0},
                New Single() {0, 0, 0, 1, 0},
                New Single() {0, 0, 0, 0, 1}
            })

        'create some image attributes
        Dim attributes As New ImageAttributes()

        'set the color matrix attribute
        attributes.SetColorMatrix(colorMatrix)

        'draw the original image on the new image
        'using the grayscale color matrix
        g.DrawImage(original, New Rectangle(0, 0, original.Width, original.Height),
           0, 0, original.Width, original.Height, GraphicsUnit.Pixel, attributes)

        'dispose the Graphics object
        g.Dispose()

        Return newBitmap
    End Function

    Public Shared Function ConverterParaSemiTransparente(ByRef Img As Image, Opacity As Single) As Image
        Dim colorMatrix As New ColorMatrix()
        ' Only the alpha scale is changed from the identity matrix. Example: an opacity of 0.5
        ' turns an opaque pixel's alpha of 255 into about 128. The new Bitmap is 32bpp ARGB,
        ' so the reduced alpha is kept.
        colorMatrix.Matrix33 = Opacity
        Dim imgAttribute As New ImageAttributes()
        imgAttribute.SetColorMatrix(colorMatrix, ColorMatrixFlag.[Default], ColorAdjustType.Bitmap)
        Dim bmp As Bitmap = New Bitmap(Img.Width, Img.Height)
        Using grafico = Graphics.FromImage(bmp)
            grafico.SmoothingMode = SmoothingMode.AntiAlias
            grafico.DrawImage(Img, New Rectangle(0, 0, Img.Width, Img.Height), 0, 0, Img.Width, Img.Height, GraphicsUnit.Pixel, imgAttribute)
        End Using
        Return bmp
    End Function

    Public Shared Function TextoParaImagemPngBase64(Texto As String, NomeFonte As String, TamanhoFonte As Integer _
                            , Optional Vertical As Boolean = False, Optional ByRef RetImagem As Image = Nothing) As String
        ' Unlike the Font constructor, FontFamily throws for a family that is not installed.
        ' Nothing here catches it.
        Dim fontName As New FontFamily(NomeFonte)
        Dim fonte As New Font(fontName, TamanhoFonte, FontStyle.Regular, GraphicsUnit.Point)
        ' The size is measured in pixels, the TamanhoTexto default, so the bitmap matches what
        ' DrawString paints from the origin.
        Dim textSize As SizeF = Imagens.TamanhoTexto(Texto, fonte)

        Dim bmp As New Bitmap(CInt(textSize.Width), CInt(textSize.Height))
        Dim imageRectangle As New Rectangle(0, 0, CInt(textSize.Width), CInt(textSize.Height))

        Dim grafico As Graphics = Graphics.FromImage(bmp)

        Try
            grafico.CompositingQuality = CompositingQuality.HighQuality
            grafico.SmoothingMode = SmoothingMode.HighQuality
            grafico.InterpolationMode = InterpolationMode.HighQualityBicubic
            grafico.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
            ' No Clear is called, so the text is black on a transparent background. The PNG
            ' export keeps that transparency.
            grafico.DrawString(Texto, fonte, New SolidBrush(Color.Black), imageRectangle.Location)
            grafico.Flush()
        Finally
            If grafico IsNot Nothing Then
                grafico.Dispose()
            End If
        End Try
        ' Rotate270 makes the text read bottom to top and swaps width and height. This is why
        ' bmp.Width is read after the rotation for the tag width.
        If Vertical Then bmp.RotateFlip(RotateFlipType.Rotate270FlipNone)
        RetImagem = bmp
        Return Imagens.ConverteImagemParaBase64Html(bmp, True, "", bmp.Width)
    End Function

    ''' <summary>
    ''' Retorna uma string com um tag HTML com a miniatura de uma imagem embarcada em BASE 64 que será exibida corretamente em um browser.
    ''' </summary>
    ''' <param name="Imagem">Imagem a ser utilizada para gerar a miniatura</param>
    ''' <param name="Width">Se passado com 0 será calculado proporcionalmente, caso contrário será feito redimersionamento para o tamanho solicitado</param>
    ''' <param name="Height">Se passado com 0 será calculado proporcionalmente, caso contrário será feito redimersionamento para o tamanho solicitado</param>
    ''' <param name="ErrosRetorno">Variável para retornar erros eventuais</param>
    ''' <param name="Background">Opcional, oloração padrão do fundo</param>
    ''' <param name="Quadrado">Opcional, se definido como verdadeiro, então a largura e altura serão iguais ao calcular caso o mesmo não seja informado</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CriaMiniaturaImagem(Imagem As Image, Optional Width As Integer = 0, Optional Height As Integer = 0 _
                                               , Optional ByRef ErrosRetorno As String = "", Optional ByVal Background As KnownColor = KnownColor.White _
        , Optional ByVal Quadrado As Boolean = True) As String
        Try
            ' ComoPNG is fixed to False, so the result is always JPEG and transparency is
            ' flattened.
            Dim ComoPNG As Boolean = False
            ErrosRetorno = String.Empty
            Dim ImagemNova As Image = Nothing
            If Width = 0 AndAlso Height = 0 Then
                ImagemNova = Imagem
            Else
                ImagemNova = Imagens.GerarMiniaturaImagem(Imagem, Width, Height, ErrosRetorno, Background, Quadrado)
            End If
            If ImagemNova Is Nothing Then Return String.Empty
            Dim Ret As String = ConverteImagemParaBase64Html(ImagemNova, False, String.Empty, Width, ComoPNG)
            If ImagemNova IsNot Imagem Then ImagemNova.Dispose()
            ImagemNova = Nothing
            Return Ret
        Catch ex As Exception
            ErrosRetorno = ex.ToString
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Carrega uma imagem vetorial, altera o tamanha e aplica nela integridade proporcional.
    ''' </summary>
    ''' <param name="SvgFile">Arquivo SVG a ser carregado</param>
    ''' <param name="Width">Width a ser aplicado em Pixel</param>
    ''' <param name="Height">Height a ser aplicado em Pixel</param>
    ''' <param name="ErrosRetorno">Variável que irá retornar possíveis erros ao gerar a imagem</param>
    ''' <param name="Zoom">Se definido com true, todo o espaço da Imagem será preenchido, mesmo que sejam distorcidos parte da imagem</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SVGToImage(ByVal SvgFile As String, Optional Width As Integer = 0, Optional Height As Integer = 0 _
                , Optional ByRef ErrosRetorno As String = "", Optional ByVal Zoom As Boolean = False) As Drawing.Image
        ' There is no Try here, so open and draw errors propagate to the caller. A Width and
        ' Height of 0 keep the document's own size.
        Dim svgDocument As Svg.SvgDocument = Svg.SvgDocument.Open(SvgFile)
        Dim newSize As Size = CalculateNewImageSize(New Size(CInt(svgDocument.Width), CInt(svgDocument.Height)), New Size(Width, Height))
        Dim Ret As Image = Nothing
        ' With Zoom, the drawn image is placed centred on an exact Width x Height canvas
        ' through GerarMiniaturaImagem, with white padding. Without Zoom, the output has the
        ' fitted size, which can be smaller than requested on one side.
        If Zoom Then
            Dim newSize2 As Size = CalculateNewImageSize(newSize, New Size(Width, Height))
            svgDocument.Width = newSize2.Width
            svgDocument.Height = newSize2.Height
            Ret = svgDocument.Draw()
            Ret = Imagens.GerarMiniaturaImagem(Ret, Width, Height)
        Else
            svgDocument.Width = newSize.Width
            svgDocument.Height = newSize.Height
            Ret = svgDocument.Draw()
        End If
        Return Ret
    End Function

    ''' <summary>
    ''' Carrega uma imagem vetorial, altera o tamanha e aplica nela integridade proporcional. Imagem é salva em outro arquivo como PNG.
    ''' </summary>
    ''' <param name="SvgFile">Arquivo SVG a ser carregado</param>
    ''' <param name="PngFile">Arquivo PNG de destino</param>
    ''' <param name="Width">Width a ser aplicado em Pixel</param>
    ''' <param name="Height">Height a ser aplicado em Pixel</param>
    ''' <param name="ErrosRetorno">Variável que irá retornar possíveis erros ao gerar a imagem</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SVGToPNG(ByVal SvgFile As String, ByVal PngFile As String, Optional Width As Integer = 0, Optional Height As Integer = 0 _
                , Optional ByRef ErrosRetorno As String = "") As Boolean

        ' The result is always PNG-encoded whatever the extension of PngFile. Success is
        ' judged by whether the file exists afterwards.
        Dim ImagemSvg As Image = Imagens.SVGToImage(SvgFile, Width, Height, ErrosRetorno, False)
        Dim Bit As New Bitmap(ImagemSvg)
        ImagemSvg.Dispose()
        If Bit IsNot Nothing Then
            Bit.Save(PngFile, ImageFormat.Png)
            Bit.Dispose()
            Return Arquivos.ArquivoExiste(PngFile, False)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Each member maps to a fixed reference size in the first CalculaProporcaoImagem overload:
    ''' 1920x1080, 1024x450 and 1024x300.
    ''' </summary>
    Public Enum TamanhosTelas
        FullHD
        Baner1024x450
        Oferta1024x300
    End Enum

#End Region

End Class
