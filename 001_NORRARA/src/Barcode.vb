''' <summary>
''' Classe para criação de códigos de barras.
''' </summary>
<Security.SecuritySafeCritical()>
Public NotInheritable Class Barcode
#Region "Métodos específicos por padrão"

    ''' <summary>
    ''' European Article Number (código de barras de produtos)
    ''' </summary>
    ''' <param name="CodigoBarrasNumericoSemDV">Dado numérico</param>
    ''' <param name="W">[Opcional] Largura da imagem. Se zerado, será definido pelo conteúdo</param>
    ''' <param name="H">[Opcional] Altura da imagem. Se zerado, será definido pelo conteúdo</param>
    ''' <param name="IncluirRotuloLegivel">[Opcional] Incluir uma legenda embaixo do código de barras</param>
    ''' <param name="RetornaBarrasBin">[Opcional] Retorna a quantidade de zeros e uns que representam o código de barras</param>
    ''' <param name="RetornaBarrasXML">[Opcional] Retorna um XML com os dígitos que compõem o código de barras</param>
    Public Shared Function EAN13(ByVal CodigoBarrasNumericoSemDV As String,
                                 Optional ByVal W As Integer = Nothing,
                                 Optional ByVal H As Integer = Nothing,
                                 Optional ByVal IncluirRotuloLegivel As Boolean = Nothing,
                                 Optional ByRef RetornaBarrasBin As String = "",
                                 Optional ByRef RetornaBarrasXML As String = "") As Image
        ' Thin wrapper; size, label and the output parameters are all handled by GerarImagem.
        Return GerarImagem(CodigoBarrasNumericoSemDV, W, H, IncluirRotuloLegivel, BarcodeLib.TYPE.EAN13, RetornaBarrasBin, RetornaBarrasXML)
    End Function

    ''' <summary>
    ''' Para propósito genérico
    ''' </summary>
    ''' <param name="W">[Opcional] Largura da imagem. Se zerado, será definido pelo conteúdo</param>
    ''' <param name="H">[Opcional] Altura da imagem. Se zerado, será definido pelo conteúdo</param>
    ''' <param name="IncluirRotuloLegivel">[Opcional] Incluir uma legenda embaixo do código de barras</param>
    ''' <param name="RetornaBarrasBin">[Opcional] Retorna a quantidade de zeros e uns que representam o código de barras</param>
    ''' <param name="RetornaBarrasXML">[Opcional] Retorna um XML com os dígitos que compõem o código de barras</param>
    Public Shared Function GENERICO(ByVal Conteudo As String,
                                    Optional ByVal W As Integer = Nothing,
                                    Optional ByVal H As Integer = Nothing,
                                    Optional ByVal IncluirRotuloLegivel As Boolean = Nothing,
                                    Optional ByRef RetornaBarrasBin As String = "",
                                    Optional ByRef RetornaBarrasXML As String = "") As Image
        ' Uses Code 39, so content is limited to that symbology's characters: digits, uppercase
        ' letters, space and - . $ / + %. Other characters make the encode fail into the Nothing
        ' path.
        Return GerarImagem(Conteudo, W, H, IncluirRotuloLegivel, BarcodeLib.TYPE.CODE39, RetornaBarrasBin, RetornaBarrasXML)
    End Function

    ''' <summary>
    ''' Intercrossed 2 de 5 (principal em códigos de barras de produtos)
    ''' </summary>
    ''' <param name="CodigoBarrasNumericoSemDV">Dado numérico (somente números)</param>
    ''' <param name="W">[Opcional] Largura da imagem. Se zerado, será definido pelo conteúdo</param>
    ''' <param name="H">[Opcional] Altura da imagem. Se zerado, será definido pelo conteúdo</param>
    ''' <param name="IncluirRotuloLegivel">[Opcional] Incluir uma legenda embaixo do código de barras</param>
    ''' <param name="RetornaBarrasBin">[Opcional] Retorna a quantidade de zeros e uns que representam o código de barras</param>
    ''' <param name="RetornaBarrasXML">[Opcional] Retorna um XML com os dígitos que compõem o código de barras</param>
    Public Shared Function INT2DE5(ByVal CodigoBarrasNumericoSemDV As String,
                                   Optional ByVal W As Integer = Nothing,
                                   Optional ByVal H As Integer = Nothing,
                                   Optional ByVal IncluirRotuloLegivel As Boolean = Nothing,
                                   Optional ByRef RetornaBarrasBin As String = "",
                                   Optional ByRef RetornaBarrasXML As String = "") As Image
        ' Interleaved 2 of 5 encodes digits in pairs, so only digits are valid content.
        Return GerarImagem(CodigoBarrasNumericoSemDV, W, H, IncluirRotuloLegivel, BarcodeLib.TYPE.Interleaved2of5, RetornaBarrasBin, RetornaBarrasXML)
    End Function

    ''' <summary>
    ''' Código de barras Code 128 (conjunto C)
    ''' </summary>
    ''' <param name="CodigoBarrasNumericoSemDV">Dado numérico (somente números)</param>
    ''' <param name="W">[Opcional] Largura da imagem. Se zerado, será definido pelo conteúdo</param>
    ''' <param name="H">[Opcional] Altura da imagem. Se zerado, será definido pelo conteúdo</param>
    ''' <param name="IncluirRotuloLegivel">[Opcional] Incluir uma legenda embaixo do código de barras</param>
    ''' <param name="RetornaBarrasBin">[Opcional] Retorna a quantidade de zeros e uns que representam o código de barras</param>
    ''' <param name="RetornaBarrasXML">[Opcional] Retorna um XML com os dígitos que compõem o código de barras</param>
    Public Shared Function EAN128C(ByVal CodigoBarrasNumericoSemDV As String,
                                   Optional ByVal W As Integer = Nothing,
                                   Optional ByVal H As Integer = Nothing,
                                   Optional ByVal IncluirRotuloLegivel As Boolean = Nothing,
                                   Optional ByRef RetornaBarrasBin As String = "",
                                   Optional ByRef RetornaBarrasXML As String = "") As Image
        ' Code 128 set C packs two digits per symbol, so the content should be digits.
        Return GerarImagem(CodigoBarrasNumericoSemDV, W, H, IncluirRotuloLegivel, BarcodeLib.TYPE.CODE128C, RetornaBarrasBin, RetornaBarrasXML)
    End Function

#End Region

    Private Shared Function GerarImagem(ByVal Conteudo As String, _
                                        ByVal Largura As Integer, _
                                        ByVal Altura As Integer, _
                                        ByVal IncluirRotulo As Boolean, _
                                        ByVal Tipo As BarcodeLib.TYPE, _
                                        ByRef BarrasBin As String, _
                                        ByRef BarrasXML As String) As Image
        Try
            ' In VB, Nothing compares equal to String.Empty, so Nothing content also takes this
            ' path. A blank bitmap of the requested size is returned without encoding, and
            ' BarrasBin and BarrasXML keep the caller's values.
            If Conteudo = String.Empty Then Return New Bitmap(Largura, Altura)
            Dim codigoBarras = New BarcodeLib.Barcode(Conteudo, Tipo)
            If Altura <> 0 Then codigoBarras.AspectRatio = CInt(Largura / Altura)
            codigoBarras.Width = Largura
            codigoBarras.Height = Altura
            codigoBarras.Alignment = BarcodeLib.AlignmentPositions.LEFT
            codigoBarras.RotateFlipType = RotateFlipType.RotateNoneFlipNone
            codigoBarras.IncludeLabel = IncluirRotulo
            codigoBarras.ImageFormat = System.Drawing.Imaging.ImageFormat.Jpeg
            ' Encode is given the type and content again, drawing black bars on white.
            Dim imagem = codigoBarras.Encode(Tipo, Conteudo, Color.Black, Color.White, Largura, Altura)
            ' These are written only after a successful Encode. On any failure the caller's values
            ' are left as they were.
            BarrasBin = codigoBarras.EncodedValue
            BarrasXML = codigoBarras.XML
            Return imagem
        Catch ex As Exception
            ' Failures are reported through Geral.ExibeErros and Nothing is returned, so every
            ' caller must check for Nothing before using the image.
            Geral.ExibeErros(ex, "Erro ao gerar código de barras")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Cria um código de barras do tipo 2 de 5 de formato JPEG em um arquivo temporário
    ''' </summary>
    Public Shared Function GerarCodigoBarras_2De5(ByVal CodigoBarras As String, _
                                                  ByVal Largura As Integer, _
                                                  ByVal Altura As Integer) As String
        Try
            Dim ArquivoImagem = Arquivos.RetornaNovoArquivoTemp("codigobarras", "Barcode2De5", False, String.Empty)


            Dim imgCodigoBarras = Barcode.INT2DE5(CodigoBarras, Largura, Altura)
            If imgCodigoBarras IsNot Nothing Then
                imgCodigoBarras.Save(ArquivoImagem, System.Drawing.Imaging.ImageFormat.Jpeg)
                ' The image is disposed once saved, since the file now holds the result.
                imgCodigoBarras.Dispose()
                imgCodigoBarras = Nothing
            End If

            ' Success is judged by the file existing at the temporary path. If the image could not
            ' be made, an empty string is returned instead of the path.
            If Arquivos.ArquivoExiste(ArquivoImagem, False) Then
                Return ArquivoImagem
            Else
                Return String.Empty
            End If
        Catch
            Return String.Empty
        End Try
    End Function

    Public Shared Function GerarCodigoBarras_2De5_Base64(ByVal CodigoBarras As String, _
                                                         ByVal Largura As Integer, _
                                                         ByVal Altura As Integer) As String
        Try
            Dim resultado As String = String.Empty
            Dim imgCodigoBarras = Barcode.INT2DE5(CodigoBarras, Largura, Altura)
            If imgCodigoBarras IsNot Nothing Then
                Dim s As New IO.MemoryStream
                imgCodigoBarras.Save(s, System.Drawing.Imaging.ImageFormat.Jpeg)
                ' No line breaks are inserted, so the result is one continuous Base64 string.
                resultado = Convert.ToBase64String(s.ToArray(), Base64FormattingOptions.None)
                imgCodigoBarras.Dispose()
                imgCodigoBarras = Nothing
            End If
            Return resultado
        Catch
            ' Any exception returns an empty string. An image that could not be made (Nothing)
            ' also leaves the result empty.
            Return String.Empty
        End Try
    End Function

    Public Shared Function GerarQrCode(ByVal CodigoQrCode As String, _
                                       ByVal ArquivoImagem As String, _
                                       Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            ' The old file is deleted first, so the existence check at the end reflects only this
            ' call's output.
            Arquivos.ApagarArquivo(ArquivoImagem, False, False, "")
            Dim codigoQr As New Syncfusion.Windows.Forms.Barcode.QRBarcode
            codigoQr.XDimension = 4
            codigoQr.QRVersion = Syncfusion.Windows.Forms.Barcode.QRBarcodeVersion.Auto
            ' Byte mode accepts any text, not only the numeric or alphanumeric QR character sets.
            codigoQr.InputMode = Syncfusion.Windows.Forms.Barcode.QRInputMode.BinaryMode
            codigoQr.Text = CodigoQrCode
            Visual.Forms.DoEvents()
            Dim imagemQr As Bitmap = Nothing
            ' Makes up to four attempts to draw; exceptions from Draw are swallowed and the loop
            ' stops at the first image. If all attempts fail, nothing is saved, the result is
            ' False and ErrosRetorno holds the message of the last draw error.
            For i As Integer = 0 To 3
                If imagemQr Is Nothing Then
                    Try
                        imagemQr = codigoQr.Draw(0)
                    Catch exDesenho As Exception
                        ErrosRetorno = exDesenho.Message
                    End Try
                Else
                    Exit For
                End If
            Next
            If imagemQr IsNot Nothing Then
                imagemQr.Save(ArquivoImagem, System.Drawing.Imaging.ImageFormat.Png)
                imagemQr.Dispose()
                imagemQr = Nothing
                codigoQr = Nothing
            End If
            Return Arquivos.ArquivoExiste(ArquivoImagem, False)
        Catch ex As Exception
            ' Exceptions raised outside the draw attempts also reach ErrosRetorno.
            ErrosRetorno = ex.Message
            Return False
        End Try
    End Function

End Class
