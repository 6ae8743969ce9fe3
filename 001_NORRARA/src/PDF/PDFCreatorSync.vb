Imports Syncfusion.Pdf.Barcode
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.Pdf.Interactive
Imports System.Runtime.InteropServices

Namespace PDF
''' <summary>
''' Cria documentos PDF 
''' </summary>
''' <remarks></remarks>
Public Class PDFCreatorSync
    Private m_Doc As Syncfusion.Pdf.PdfDocument = Nothing
    Private m_unit As Syncfusion.Pdf.Graphics.PdfUnitConvertor = Nothing
    Private m_page As Syncfusion.Pdf.PdfPage = Nothing
    Private m_Graphic As Syncfusion.Pdf.Graphics.PdfGraphics = Nothing 'Figura da pagina
    Private m_QRCode As FontMetrics = Nothing

    ''' <summary>
    ''' Inicializar classe de criação de documentos PDF
    ''' </summary>
    ''' <param name="PageSizeMM">Pagina no formato A4</param>
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal PageSizeMM As System.Drawing.SizeF = Nothing)
        ' A width or height that is unset or zero falls back to A4, each one on its own. Example:
        ' 210 x 0 mm gives about 595.3 pt wide and the A4 height.
        m_Doc = New Syncfusion.Pdf.PdfDocument
        m_unit = New Syncfusion.Pdf.Graphics.PdfUnitConvertor
        Dim w, H As Single

        If PageSizeMM.Width > 0 Then
            w = m_unit.ConvertUnits(PageSizeMM.Width, Syncfusion.Pdf.Graphics.PdfGraphicsUnit.Millimeter, Syncfusion.Pdf.Graphics.PdfGraphicsUnit.Point)
        Else
            w = Syncfusion.Pdf.PdfPageSize.A4.Width
        End If

        If PageSizeMM.Height > 0 Then
            H = m_unit.ConvertUnits(PageSizeMM.Height, Syncfusion.Pdf.Graphics.PdfGraphicsUnit.Millimeter, Syncfusion.Pdf.Graphics.PdfGraphicsUnit.Point)
        Else
            H = Syncfusion.Pdf.PdfPageSize.A4.Height
        End If

        ' Size and margins are set before any page exists, and pages added later take these
        ' settings. With zero margins, drawing coordinates start at the page edge.
        m_Doc.PageSettings.Size = New System.Drawing.SizeF(w, H)
        m_Doc.PageSettings.SetMargins(0)
        m_QRCode = New FontMetrics()

    End Sub

    ''' <summary>
    ''' Conjunto de fonts a ser usado no documento, em todas paginas
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Font() As FontVariant = New FontVariant With {.Name = FontName.Helvetica, .Size = 10, .Style = FontStyle.Normal}


    ''' <summary>
    ''' Cor ser usadas nas linhas desenhadas
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ForeColor() As Color = Color.Black

    ''' <summary>
    ''' Convertendo a resolução da tela em dpi para pontos (pixels de contexto)
    ''' Resolução 1 pol = 2.54 cm
    ''' </summary>
    ''' <param name="ValueMM"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ToScale(ByVal ValueMM As Single) As Single
        ' 25.4 mm is 72 pt, so 10 mm gives about 28.35 pt.
        Return m_unit.ConvertUnits(ValueMM, PdfGraphicsUnit.Millimeter, PdfGraphicsUnit.Point)
    End Function


    ''' <summary>
    ''' Retorna o tamanho da pagina
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Page() As System.Drawing.SizeF
        Get
            Return m_Doc.PageSettings.Size
        End Get
    End Property


    ''' <summary>
    ''' Adiciona mais uma pagina ao final
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AddPage()
        ' Every drawing method works on the last page added here. Calling one before AddPage
        ' fails, because the page and graphics are still Nothing.
        m_page = m_Doc.Pages.Add
        m_Graphic = m_page.Graphics
    End Sub



    ''' <summary>
    ''' Retornar a Altura da font baseado nos valores contidos na pagina
    ''' </summary>
    ''' <param name="StdFont"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FontHeight(ByVal StdFont As FontVariant) As Single
        Dim fs As Syncfusion.Pdf.Graphics.PdfFont

        ' A new font object is built on every call.
        fs = __ConvertFont(StdFont)
        Return fs.Height
    End Function


    ''' <summary>
    ''' Converter um FontVariant para o PDF
    ''' </summary>
    ''' <param name="StdFont"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function __ConvertFont(ByVal StdFont As FontVariant) As Syncfusion.Pdf.Graphics.PdfStandardFont
        Dim Fam As Syncfusion.Pdf.Graphics.PdfFontFamily
        Dim Style As Syncfusion.Pdf.Graphics.PdfFontStyle

        ' Helvetica is used for Helvetica itself and for any name not listed.
        Fam = PdfFontFamily.Helvetica
        Select Case StdFont.Name
            Case FontName.Courier
                Fam = PdfFontFamily.Courier
            Case FontName.Zapfdingbats
                Fam = PdfFontFamily.ZapfDingbats
            Case FontName.Symbol
                Fam = PdfFontFamily.Symbol
            Case FontName.Times
                Fam = PdfFontFamily.TimesRoman
        End Select

        ' Styles not listed draw as Regular.
        Style = PdfFontStyle.Regular
        Select Case StdFont.Style
            Case FontStyle.Bold
                Style = PdfFontStyle.Bold
            Case FontStyle.Italic
                Style = PdfFontStyle.Italic
            Case FontStyle.Underline
                Style = PdfFontStyle.Underline
            Case FontStyle.BoldItalic
                Style = PdfFontStyle.Bold Or PdfFontStyle.Italic
        End Select

        Return New Syncfusion.Pdf.Graphics.PdfStandardFont(Fam, StdFont.Size, Style)
    End Function


    ''' <summary>
    ''' Converte uma cor RGB para a cor esperada pelo documento
    ''' </summary>
    ''' <param name="StdColor"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function __ConvertColor(ByVal StdColor As System.Drawing.Color) As Syncfusion.Pdf.Graphics.PdfSolidBrush
        Return New Syncfusion.Pdf.Graphics.PdfSolidBrush(New Syncfusion.Pdf.Graphics.PdfColor(StdColor))
    End Function

    ''' <summary>
    ''' Imprimir um texto alinhado 
    ''' </summary>
    ''' <param name="Str">Texto</param>
    ''' <param name="Rect">Retangulo ocupado pelo texto</param>
    ''' <remarks></remarks>
    Public Sub DrawString(ByVal Str As String, ByVal Rect As System.Drawing.RectangleF)
        m_Graphic.DrawString(Str, __ConvertFont(Font), __ConvertColor(Me.ForeColor), Rect)
    End Sub

    ''' <summary>
    ''' Imprimir um texto a partir de uma posição absoluta
    ''' </summary>
    ''' <param name="Str">Texto</param>
    ''' <param name="Point">Posição</param>
    ''' <remarks></remarks>
    Public Sub DrawString(ByVal Str As String, ByVal Point As System.Drawing.PointF)
        m_Graphic.DrawString(Str, __ConvertFont(Font), __ConvertColor(Me.ForeColor), Point)
    End Sub

    ''' <summary>
    ''' Imprimir um texto alinhado e modificar a fonte e cor
    ''' </summary>
    ''' <param name="Str">Texto</param>
    ''' <param name="StdFont">Fonte</param>
    ''' <param name="ForeColor">Cor</param>
    ''' <param name="Rect">Retangulo</param>
    ''' <remarks></remarks>
    Public Sub DrawString(ByVal Str As String, ByVal StdFont As FontVariant, ByVal ForeColor As System.Drawing.Color, ByVal Rect As System.Drawing.RectangleF)
        ' Unlike the overloads without font and color, this one keeps them, so later calls use
        ' this font and color too.
        Font = StdFont
        Me.ForeColor = ForeColor
        m_Graphic.DrawString(Str, __ConvertFont(Font), __ConvertColor(Me.ForeColor), Rect)
    End Sub

    ''' <summary>
    ''' Imprimir um texto a partir de uma posição absoluta e modificar a fonte e cor
    ''' </summary>
    ''' <param name="Str">Texto</param>
    ''' <param name="StdFont">Fonte</param>
    ''' <param name="ForeColor">Cor</param>
    ''' <param name="Point">Ponto a partir do qual o texto será impresso</param>
    ''' <remarks></remarks>
    Public Sub DrawString(ByVal Str As String, ByVal StdFont As FontVariant, ByVal ForeColor As System.Drawing.Color, ByVal Point As System.Drawing.PointF)
        ' The font and color also stay set after this call.
        Font = StdFont
        Me.ForeColor = ForeColor
        m_Graphic.DrawString(Str, __ConvertFont(Font), __ConvertColor(Me.ForeColor), Point)
    End Sub


    ''' <summary>
    ''' Desenhar uma linha 
    ''' </summary>
    ''' <param name="LineSize">Largura linha</param>
    ''' <param name="X">Inicio 1 em X</param>
    ''' <param name="Y">Inicio 1 em Y</param>
    ''' <param name="X1">Final em X</param>
    ''' <param name="Y1">Final Em Y</param>
    ''' <param name="Dot">Se linha é desenhada como pontilhada</param>
    ''' <remarks></remarks>
    Public Sub DrawLine(ByVal LineSize As Single, ByVal X As Single, ByVal Y As Single, ByVal X1 As Single, Optional ByVal Y1 As Single = -1, Optional ByVal Dot As Boolean = False)
        Dim Pen As Syncfusion.Pdf.Graphics.PdfPen

        ' LineSize is the pen width in points.
        Pen = New Syncfusion.Pdf.Graphics.PdfPen(__ConvertColor(Me.ForeColor), LineSize)
        Pen.DashStyle = If(Dot, PdfDashStyle.Dot, PdfDashStyle.Solid)

        ' Any negative end Y, including the default -1, is replaced by Y, which gives a horizontal
        ' line.
        If Y1 < 0 Then Y1 = Y

        m_Graphic.DrawLine(Pen, New PointF(X, Y), New PointF(X1, Y1))
    End Sub

    ''' <summary>
    '''  Desenhar um retangulo 
    ''' </summary>
    ''' <param name="LineSize"></param>
    ''' <param name="X"></param>
    ''' <param name="Y"></param>
    ''' <param name="Width"></param>
    ''' <param name="Height"></param>
    ''' <param name="Dot"></param>
    ''' <remarks></remarks>
    Public Sub DrawRectangle(ByVal LineSize As Single, ByVal X As Single, ByVal Y As Single, ByVal Width As Single, Optional ByVal Height As Single = 0, Optional ByVal Dot As Boolean = False)

        ' desenha um retangulo com linhas
        'esquerda para direita
        DrawLine(LineSize, X, Y, X + Width, Y, Dot)
        ' superior para inferior
        DrawLine(LineSize, X, Y, X, Y + Height, Dot)
        ' superior direita
        DrawLine(LineSize, X + Width, Y, X + Width, Y + Height, Dot)
        ' esquerda inferior
        DrawLine(LineSize, X, Y + Height, X + Width, Y + Height, Dot)

    End Sub

    ''' <summary>
    ''' Criar um qrcode lendo a entrada e gerando-agerando um objteo bitmap que é 
    ''' automaticamente adicionado ao PDF.
    ''' </summary>
    ''' <param name="StrValue"></param>
    ''' <param name="X"></param>
    ''' <param name="Y"></param>
    ''' <param name="Width"></param>
    ''' <param name="Height"></param>
    ''' <remarks></remarks>
    Public Sub DrawQrCode(ByVal StrValue As String, ByVal X As Single, ByVal Y As Single, ByVal Width As Single, ByVal Height As Single)
        ' Drawn straight onto m_page at X and Y with the given size, not through m_Graphic.
        Dim QRBarCodeCtrl As New PdfQRBarcode
        'Set the Height and Width the barcode
        QRBarCodeCtrl.Size = New System.Drawing.SizeF(Width, Height)
        QRBarCodeCtrl.ErrorCorrectionLevel = PdfErrorCorrectionLevel.High
        QRBarCodeCtrl.XDimension = 3
        QRBarCodeCtrl.Text = StrValue 'Content to be encoded 

        QRBarCodeCtrl.Draw(m_page, New PointF(X, Y))
    End Sub


    ''' <summary>
    ''' Criar um BarCode lendo a entrada e gerando a image que será armazendo
    ''' automaticamente no PDF
    ''' </summary>
    ''' <param name="StrValue">Texto</param>
    ''' <param name="X">Inicio em x</param>
    ''' <param name="Y"></param>
    ''' <param name="Width"></param>
    ''' <param name="Height"></param>
    ''' <param name="ShowText"></param>
    ''' <remarks></remarks>
    Public Sub DrawBarCode(ByVal StrValue As String, ByVal X As Single, ByVal Y As Single, ByVal Width As Single, ByVal Height As Single, Optional ByVal ShowText As Boolean = True)
        Dim Img As System.Drawing.Image

        ' Width and Height are rounded to whole numbers by CInt, which rounds halves to even.
        Img = Barcode.INT2DE5(StrValue, CInt(Width), CInt(Height), ShowText, String.Empty, String.Empty)

        Dim bit As Syncfusion.Pdf.Graphics.PdfBitmap
        bit = New Syncfusion.Pdf.Graphics.PdfBitmap(Img)
        ' The image goes onto the current page, so AddPage must have been called first.
        bit.Draw(m_page, New PointF(X, Y))
    End Sub

    ''' <summary>
    ''' Salvar documento em disco
    ''' </summary>
    ''' <param name="FileName"></param>
    ''' <param name="ErrorMessage">Retorno de error, caso não consiga salvar</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Save(ByVal FileName As String, Optional ByRef ErrorMessage As String = "") As Boolean
        ' Failures come back through ErrorMessage and the return value instead of an exception.
        ' ErrorMessage is left unchanged on success.
        Try
            m_Doc.Save(FileName)
            Return True
        Catch ex As Exception
            ErrorMessage = ex.Message
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Fechar modo de edição de pdf
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Close()
        ' The instance cannot be used after this, as m_Doc becomes Nothing.
        m_Doc.Close(True)
        m_Doc = Nothing
    End Sub
End Class
End Namespace
