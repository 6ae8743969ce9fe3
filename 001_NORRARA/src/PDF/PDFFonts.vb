Namespace PDF
''' <summary>
''' Fontes padrão do PDF usadas por PDFCreator2: guarda as faces registradas (na ordem em que o documento
''' as escreve, contando de 1), e mede linhas e textos para um tamanho de fonte.
''' </summary>
Public NotInheritable Class PDFFonts

    ''' <summary>
    ''' Fonte atual: nome, tamanho e estilo.
    ''' </summary>
    Public NotInheritable Class FontItem
        Private _fontname As FontName = FontName.Helvetica
        Private _fontsize As Short = 10
        Private _fontstyle As FontStyle = FontStyle.Normal

        Public Function getfontname() As FontName
            Return _fontname
        End Function
        Public Sub setfontname(ByVal Name As FontName)
            _fontname = Name
        End Sub
        Public Function getfontsize() As Short
            Return _fontsize
        End Function
        Public Sub setfontsize(ByVal Size As Short)
            _fontsize = Size
        End Sub
        Public Function getfontstyle() As FontStyle
            Return _fontstyle
        End Function
        Public Sub setfontstyle(ByVal Style As FontStyle)
            _fontstyle = Style
        End Sub
    End Class

    Private ReadOnly _nomes As New List(Of String)
    Private _ultima As String = NomeBase(FontName.Helvetica, FontStyle.Normal)

    ''' <summary>
    ''' Nome da fonte padrão do PDF para a família e o estilo. Sublinhado usa a face normal (o traço é
    ''' desenhado à parte); Symbol e ZapfDingbats não têm estilos.
    ''' </summary>
    Private Shared Function NomeBase(ByVal Name As FontName, ByVal Style As FontStyle) As String
        Dim negrito = (Style = FontStyle.Bold OrElse Style = FontStyle.BoldItalic)
        Dim italico = (Style = FontStyle.Italic OrElse Style = FontStyle.BoldItalic)
        Select Case Name
            Case FontName.Symbol : Return "Symbol"
            Case FontName.Zapfdingbats : Return "ZapfDingbats"
            Case FontName.Times
                If negrito AndAlso italico Then Return "Times-BoldItalic"
                If negrito Then Return "Times-Bold"
                If italico Then Return "Times-Italic"
                Return "Times-Roman"
            Case FontName.Courier
                If negrito AndAlso italico Then Return "Courier-BoldOblique"
                If negrito Then Return "Courier-Bold"
                If italico Then Return "Courier-Oblique"
                Return "Courier"
            Case Else
                If negrito AndAlso italico Then Return "Helvetica-BoldOblique"
                If negrito Then Return "Helvetica-Bold"
                If italico Then Return "Helvetica-Oblique"
                Return "Helvetica"
        End Select
    End Function

    ''' <summary>
    ''' Registra a face (uma vez só) e a torna a fonte das medidas.
    ''' </summary>
    Public Sub AddFont(ByVal Name As FontName, ByVal Style As FontStyle)
        Dim n = NomeBase(Name, Style)
        If Not _nomes.Contains(n) Then _nomes.Add(n)
        _ultima = n
    End Sub

    ''' <summary>
    ''' Número (a partir de 1) da face da fonte na ordem de GetFontNames; registra a face se ainda não estiver.
    ''' </summary>
    Public Function GetFontIndex(ByVal Font As FontItem) As Integer
        Dim n = NomeBase(Font.getfontname(), Font.getfontstyle())
        If Not _nomes.Contains(n) Then _nomes.Add(n)
        Return _nomes.IndexOf(n) + 1
    End Function

    Public Function GetFontNames() As String()
        Return _nomes.ToArray()
    End Function

    ''' <summary>
    ''' Altura da linha em pontos para o tamanho dado, pela fonte do sistema equivalente à última registrada.
    ''' </summary>
    Public Function GetLineHeight(ByVal Size As Double) As Double
        Try
            Using f = FonteSistema(_ultima, Size)
                Return Math.Round(Size * f.FontFamily.GetLineSpacing(f.Style) / f.FontFamily.GetEmHeight(f.Style), 4)
            End Using
        Catch
            Return Math.Round(Size * 1.15, 4)
        End Try
    End Function

    ''' <summary>
    ''' Largura do texto em pontos para o tamanho dado, pela fonte do sistema equivalente à última registrada.
    ''' </summary>
    Public Function GetStringWidth(ByVal Text As String, ByVal Size As Double) As Double
        If String.IsNullOrEmpty(Text) Then Return 0
        Try
            Using bmp As New Bitmap(1, 1), g = Graphics.FromImage(bmp), f = FonteSistema(_ultima, Size)
                g.PageUnit = GraphicsUnit.Point
                Return Math.Round(g.MeasureString(Text, f, Integer.MaxValue, StringFormat.GenericTypographic).Width, 4)
            End Using
        Catch
            Return Math.Round(Text.Length * Size * 0.5, 4)
        End Try
    End Function

    Private Shared Function FonteSistema(ByVal Nome As String, ByVal Size As Double) As Font
        Dim familia As String = "Arial"
        If Nome.StartsWith("Times") Then familia = "Times New Roman"
        If Nome.StartsWith("Courier") Then familia = "Courier New"
        If Nome = "Symbol" Then familia = "Symbol"
        Dim estilo As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
        If Nome.Contains("Bold") Then estilo = estilo Or System.Drawing.FontStyle.Bold
        If Nome.Contains("Italic") OrElse Nome.Contains("Oblique") Then estilo = estilo Or System.Drawing.FontStyle.Italic
        Return New Font(familia, CSng(If(Size > 0, Size, 1)), estilo, GraphicsUnit.Point)
    End Function

End Class
End Namespace
