Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.Pdf.Interactive
Imports System.IO

Namespace PDF
Public Class PDFEditor
    Private m_doc As Syncfusion.Pdf.Parsing.PdfLoadedDocument = Nothing
    Private m_Layer As Syncfusion.Pdf.PdfPageLayer = Nothing
    Private m_Font As Syncfusion.Pdf.Graphics.PdfStandardFont = Nothing
    Private m_Color As Syncfusion.Pdf.Graphics.PdfSolidBrush = Nothing

    ''' <summary>
    ''' Criar uma instância do objeto. Nesta leitura ele já carrega o documento especificado
    ''' </summary>
    ''' <param name="FilePdf">Arquivo a ser carregado</param>
    Public Sub New(ByVal FilePdf As String)
        ' Loads the file at once, so a missing or unreadable file throws here.
        m_doc = New Syncfusion.Pdf.Parsing.PdfLoadedDocument(FilePdf)
    End Sub

    ''' <summary>
    ''' Fechar edição e gravar alterações
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SaveAndClose()
        ' Save without a path writes back to the file that was loaded. After this every member
        ' fails, since m_doc is Nothing.
        m_doc.Save()
        m_doc.Close()
        m_doc = Nothing
    End Sub

    ''' <summary>
    ''' Obter o numero de paginas 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Pages() As Integer
        Get
            Return m_doc.Pages.Count
        End Get
    End Property

    ''' <summary>
    ''' Obter o tamanho atual da pagina a partir da camada atual
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PageSize() As System.Drawing.SizeF
        Get
            ' Needs AddLayer first.
            Return m_Layer.Page.Size
        End Get
    End Property

    ''' <summary>
    ''' Medir a largura em pontos de uma string
    ''' </summary>
    ''' <param name="Text"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MeasureString(ByVal Text As String) As System.Drawing.SizeF
        ' Needs SetFont first. The size is in points for the current font.
        Return m_Font.MeasureString(Text)
    End Function

    ''' <summary>
    ''' Obter a altura em pontos da font especificada
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FontHeight() As Single
        Return m_Font.Height
    End Function

    ''' <summary>
    ''' Adiciona uma camada de edição para uma pagina especificada. Ao final do teste 
    ''' a camada será salva
    ''' </summary>
    ''' <param name="PageNumber">Numero da pagina desejada</param>
    ''' <param name="LayerName">Nome da camada, se for nada, o numero será gerado</param>
    ''' <remarks></remarks>
    Public Sub AddLayer(ByVal PageNumber As Integer, Optional ByVal LayerName As String = "")
        ' Blank names get a random string, so each layer still has a name.
        If String.IsNullOrWhiteSpace(LayerName) Then
            LayerName = Path.GetRandomFileName()
        End If
        ' PageNumber is a zero-based index. Each call replaces the current layer, so later drawing
        ' goes to the newest one.
        m_Layer = m_doc.Pages(PageNumber).Layers.Add(LayerName)
    End Sub

    ''' <summary>
    ''' Definir a Família, tamanho e estilo da font. A informação será 
    ''' persistida atá que o documento seja fechado.
    ''' </summary>
    ''' <param name="Name">Nome da família de font</param>
    ''' <param name="Size">Tamanho da font</param>
    ''' <param name="Style">Estilo</param>
    ''' <remarks></remarks>
    Public Sub SetFont(ByVal Name As FontName, ByVal Size As Integer, Optional ByVal Style As FontStyle = FontStyle.Normal)
        ' Times and any name not listed use TimesRoman, while PDFCreatorSync falls back to
        ' Helvetica.
        Dim Fam As Syncfusion.Pdf.Graphics.PdfFontFamily = PdfFontFamily.TimesRoman
        Dim Estilo As Syncfusion.Pdf.Graphics.PdfFontStyle

        Select Case Name
            Case FontName.Courier
                Fam = PdfFontFamily.Courier
            Case FontName.Helvetica
                Fam = PdfFontFamily.Helvetica
            Case FontName.Symbol
                Fam = PdfFontFamily.Symbol
            Case FontName.Zapfdingbats
                Fam = PdfFontFamily.ZapfDingbats
        End Select

        Estilo = PdfFontStyle.Regular
        Select Case Style
            Case FontStyle.Underline
                Estilo = PdfFontStyle.Underline
            Case FontStyle.Italic
                Estilo = PdfFontStyle.Italic
            Case FontStyle.Bold
                Estilo = PdfFontStyle.Bold
            Case FontStyle.BoldItalic
                Estilo = PdfFontStyle.Bold Or PdfFontStyle.Italic
        End Select

        m_Font = New Syncfusion.Pdf.Graphics.PdfStandardFont(Fam, Size, Estilo)
    End Sub

    ''' <summary>
    ''' Mudar cor da font do texto, válido até fechar camada
    ''' </summary>
    ''' <param name="Color">Nova cor para o texto</param>
    ''' <remarks></remarks>
    Public Sub SetColor(ByVal Color As System.Drawing.Color)
        m_Color = New Syncfusion.Pdf.Graphics.PdfSolidBrush(CType(Color, PdfColor))
    End Sub

    ''' <summary>
    ''' Efeitos sobre o texto
    ''' </summary>
    ''' <param name="OffSetX">Deslocamento em pontos no eixo X</param>
    ''' <param name="OffSetY">Deslocamento em pontos no eixo Y</param>
    ''' <param name="RotateDegree">Rotação criada sobre o ponto de DrawString</param>
    ''' <remarks></remarks>
    Public Sub SetEffects(Optional ByVal OffSetX As Integer = 0, Optional ByVal OffSetY As Integer = 0, Optional ByVal RotateDegree As Integer = 0)
        ' These transforms add to those already applied on this layer's graphics and affect only
        ' text drawn afterwards. The rotation turns around the origin left by the translation.
        m_Layer.Graphics.TranslateTransform(OffSetX, OffSetY)
        m_Layer.Graphics.RotateTransform(RotateDegree)
    End Sub

    ''' <summary>
    ''' Desenha um texto no ponto especificado
    ''' </summary>
    ''' <param name="Text">Texto a ser escrito</param>
    ''' <param name="X">Pontos a partir do inicio X da página</param>
    ''' <param name="Y">Pontos a partir do Y da pagina</param>
    ''' <remarks></remarks>
    Public Sub DrawString(ByVal Text As String, ByVal X As Single, ByVal Y As Single)
        ' Needs AddLayer, SetFont and SetColor before the first call.
        m_Layer.Graphics.DrawString(Text, m_Font, m_Color, X, Y)
    End Sub

End Class

End Namespace
