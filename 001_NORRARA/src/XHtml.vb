Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>Leitura e gravação de marcas (tags) em textos XML/HTML e montagem de páginas HTML.</summary>
''' <remarks>As marcas são gravadas e lidas como texto puro (sem escape), para poderem ser aninhadas.</remarks>
Public NotInheritable Class XHtml

    Private Sub New()
    End Sub

    Private Shared Function NomeTag(Tag As String) As String
        If Tag Is Nothing Then Return String.Empty
        ' Os chamadores dão a marca também na forma XPath "//marca" (ou "//marca[.]", o mesmo nó): vale o nome.
        Return Regex.Replace(Tag.Trim.TrimStart("<"c).TrimEnd(">"c).Trim, "^//|\[\.\]$", String.Empty)
    End Function

#Region "Tags"
    ''' <summary>Monta "&lt;Tag&gt;Valor&lt;/Tag&gt;" (com os atributos dados na abertura).</summary>
    Public Shared Function GravarTag(Tag As String, Valor As String, Optional CodificarValor As Boolean = False, Optional Atributos As String = "") As String
        Dim Nome As String = NomeTag(Tag)
        If Valor Is Nothing Then Valor = String.Empty
        If CodificarValor Then Valor = System.Security.SecurityElement.Escape(Valor)
        Return "<" & Nome & If(String.IsNullOrEmpty(Atributos), String.Empty, " " & Atributos.Trim) & ">" & Valor & "</" & Nome & ">"
    End Function

    ''' <summary>Conteúdo da primeira marca Tag do texto; ValorPadrao quando não há. Com ManterTags devolve também as marcas.</summary>
    Public Shared Function LerTag(Tag As String, Texto As String, Optional IgnorarMaiusculas As Boolean = False, Optional ValorPadrao As String = "", Optional ManterTags As Boolean = False) As String
        Dim Ret As String = LerTagInterno(Tag, Texto, If(IgnorarMaiusculas, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal), ManterTags)
        Return If(Ret Is Nothing, ValorPadrao, Ret)
    End Function

    Public Shared Function GravarTagXml(Tag As String, Valor As String, Optional QuebraLinha As Boolean = False) As String
        Return GravarTag(Tag, Valor) & If(QuebraLinha, vbCrLf, String.Empty)
    End Function

    ''' <summary>Conteúdo da primeira marca Tag do texto; "" quando não há.</summary>
    Public Shared Function LerTagXml(Tag As String, Texto As String, Optional Comparacao As StringComparison = StringComparison.CurrentCultureIgnoreCase) As String
        Return If(LerTagInterno(Tag, Texto, Comparacao, False), String.Empty)
    End Function

    ''' <summary>Conteúdo (ou a marca inteira, com ManterTags) da primeira marca Tag; Nothing quando não há.</summary>
    Private Shared Function LerTagInterno(Tag As String, Texto As String, Comparacao As StringComparison, ManterTags As Boolean) As String
        If String.IsNullOrEmpty(Texto) Then Return Nothing
        Dim Nome As String = NomeTag(Tag)
        If Nome.Length = 0 Then Return Nothing
        Dim Pos As Integer = 0
        Do
            Dim Ini As Integer = Texto.IndexOf("<" & Nome, Pos, Comparacao)
            If Ini < 0 Then Return Nothing
            Dim Depois As Integer = Ini + Nome.Length + 1
            If Depois < Texto.Length AndAlso (Texto(Depois) = ">"c OrElse Texto(Depois) = "/"c OrElse Char.IsWhiteSpace(Texto(Depois))) Then
                Dim FimAbre As Integer = Texto.IndexOf(">"c, Depois)
                If FimAbre < 0 Then Return Nothing
                If Texto(FimAbre - 1) = "/"c Then Return If(ManterTags, Texto.Substring(Ini, FimAbre - Ini + 1), String.Empty)
                Dim Fecha As Integer = Texto.IndexOf("</" & Nome & ">", FimAbre + 1, Comparacao)
                If Fecha < 0 Then Return Nothing
                If ManterTags Then Return Texto.Substring(Ini, Fecha + Nome.Length + 3 - Ini)
                Return Texto.Substring(FimAbre + 1, Fecha - FimAbre - 1)
            End If
            Pos = Depois
        Loop
    End Function

    ''' <summary>Texto do primeiro filho (ou descendente, com Descendentes) do nó chamado Tag; "" quando não há.</summary>
    Public Shared Function LerTagXml(Tag As String, No As System.Xml.XmlNode, Optional Descendentes As Boolean = False, Optional ManterTags As Boolean = False) As String
        If No Is Nothing Then Return String.Empty
        Dim Nome As String = NomeTag(Tag)
        For Each Filho As System.Xml.XmlNode In If(Descendentes, No.SelectNodes(".//*"), No.ChildNodes)
            If String.Equals(Filho.Name, Nome, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(Filho.LocalName, Nome, StringComparison.OrdinalIgnoreCase) Then
                Return If(ManterTags, Filho.OuterXml, Filho.InnerText)
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>Troca o conteúdo da marca Tag do texto por NovoValor; sem a marca, acrescenta-a ao fim quando Incluir.</summary>
    Public Shared Function AlterarTag(Tag As String, Texto As String, NovoValor As String, Optional Incluir As Boolean = True, Optional ByRef ErrosRetorno As String = "") As String
        If Texto Is Nothing Then Texto = String.Empty
        Dim Nome As String = NomeTag(Tag)
        Dim Atual As String = LerTagInterno(Nome, Texto, StringComparison.OrdinalIgnoreCase, True)
        If Atual Is Nothing Then
            Return If(Incluir, Texto & GravarTag(Nome, NovoValor), Texto)
        End If
        Dim Ini As Integer = Texto.IndexOf(Atual, StringComparison.Ordinal)
        Dim Abre As String = Atual.Substring(0, Atual.IndexOf(">"c) + 1)
        If Abre.EndsWith("/>") Then Abre = Abre.Substring(0, Abre.Length - 2).TrimEnd & ">"
        Return Texto.Substring(0, Ini) & Abre & NovoValor & "</" & Nome & ">" & Texto.Substring(Ini + Atual.Length)
    End Function

    ''' <summary>Monta &lt;Raiz&gt; com uma marca por campo (Campos(i) = Valores(i)).</summary>
    Public Shared Function ArrayParaXml(Raiz As String, Campos As IList, Valores As IList) As String
        Dim sb As New StringBuilder
        For i As Integer = 0 To Campos.Count - 1
            sb.Append(GravarTag(CStr(Campos(i)), If(Valores IsNot Nothing AndAlso i < Valores.Count, CStr(Valores(i)), String.Empty)))
        Next
        Return GravarTag(Raiz, sb.ToString)
    End Function
#End Region

#Region "Html e texto"
    Public Shared Function TemHtmlOuXml(Texto As String) As Boolean
        Return Not String.IsNullOrEmpty(Texto) AndAlso Regex.IsMatch(Texto, "<\s*/?\s*[A-Za-z][^>]*>")
    End Function

    ''' <summary>Tira as marcas e decodifica as entidades; com QuebrasLinha, &lt;br&gt; e fins de parágrafo viram quebras de linha.</summary>
    Public Shared Function HtmlParaTexto(Html As String, Optional QuebrasLinha As Boolean = False) As String
        If String.IsNullOrEmpty(Html) Then Return String.Empty
        Dim s As String = Html
        If QuebrasLinha Then s = Regex.Replace(s, "<\s*(br|/p|/div|/tr|/li|/h[1-6])\s*/?\s*>", vbCrLf, RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "<(script|style)[^>]*>.*?</\1\s*>", String.Empty, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        s = Regex.Replace(s, "<[^>]*>", String.Empty)
        Return System.Net.WebUtility.HtmlDecode(s)
    End Function

    Public Shared Function HtmlComoTexto(Html As String) As String
        Return HtmlParaTexto(Html, True)
    End Function
#End Region

#Region "Páginas"
    ''' <summary>Cabeçalho HTML (&lt;head&gt;) com título, fonte em pontos e os estilos dados.</summary>
    Public Shared Function GeraHtmlHead(Titulo As String, Estilo As String, Optional TamanhoFontePt As Integer = 8, Optional MargemMm As Integer = 0, Optional Script As String = "", Optional Estilo1 As String = "", Optional Estilo2 As String = "") As String
        Dim sb As New StringBuilder
        sb.AppendLine("<head>")
        sb.AppendLine("<meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8"" />")
        sb.AppendLine("<title>" & System.Net.WebUtility.HtmlEncode(If(Titulo, String.Empty)) & "</title>")
        sb.AppendLine("<style type=""text/css"">")
        sb.AppendLine("body, table, td, th { font-family: Arial, Helvetica, sans-serif; font-size: " & TamanhoFontePt & "pt; }")
        If MargemMm > 0 Then sb.AppendLine("@page { margin: " & MargemMm & "mm; }")
        sb.AppendLine("table { border-collapse: collapse; } .quebra { page-break-after: always; }")
        For Each e In {Estilo, Estilo1, Estilo2}
            If Not String.IsNullOrEmpty(e) Then sb.AppendLine(e)
        Next
        sb.AppendLine("</style>")
        If Not String.IsNullOrEmpty(Script) Then sb.AppendLine(Script)
        sb.AppendLine("</head>")
        Return sb.ToString
    End Function

    ''' <summary>Página HTML com o conteúdo dado.</summary>
    Public Shared Function GeraHtmlPaginadoDoc(Titulo As String, Conteudo As String, Optional TamanhoFontePt As Integer = 8, Optional MargemMm As Integer = 0,
                                              Optional Estilo As String = "", Optional Cabecalho As String = "", Optional Rodape As String = "",
                                              Optional Estilo1 As String = "", Optional Estilo2 As String = "",
                                              Optional Paisagem As Boolean = False, Optional QuebraPaginaFim As Boolean = False, Optional SemMargens As Boolean = False,
                                              Optional Imprimir As Boolean = False, Optional Script As String = "") As String
        Dim sb As New StringBuilder
        sb.AppendLine("<!DOCTYPE html>")
        sb.AppendLine("<html>")
        sb.Append(GeraHtmlHead(Titulo, Estilo & If(Paisagem, " @page { size: landscape; }", String.Empty), TamanhoFontePt, If(SemMargens, 0, MargemMm), Script, Estilo1, Estilo2))
        sb.AppendLine(If(Imprimir, "<body onload=""window.print()"">", "<body>"))
        If Not String.IsNullOrEmpty(Cabecalho) Then sb.AppendLine(Cabecalho)
        sb.AppendLine(Conteudo)
        If Not String.IsNullOrEmpty(Rodape) Then sb.AppendLine(Rodape)
        If QuebraPaginaFim Then sb.AppendLine("<div class=""quebra""></div>")
        sb.AppendLine("</body>")
        sb.AppendLine("</html>")
        Return sb.ToString
    End Function

    ''' <summary>Página HTML com uma tabela: título, observação, cabeçalho de página, linha de títulos das colunas, linhas e rodapé.</summary>
    ''' <param name="CabecalhoColunas">Células (th/td) da linha de títulos das colunas.</param>
    ''' <param name="Linhas">Linhas (tr) da tabela.</param>
    ''' <param name="NumColunas">Número de colunas (para as células que ocupam a linha toda).</param>
    Public Shared Function GeraHtmlPaginadoTabela(Titulo As String, Observacao As String, CabecalhoColunas As String, Linhas As String,
                                                 Optional CabecalhoPagina As String = "", Optional NumColunas As Integer = 1, Optional Bordas As Boolean = True,
                                                 Optional TemRodape As Boolean = False, Optional EstiloTabela As String = "", Optional TamanhoFontePt As Integer = 8,
                                                 Optional Rodape As String = "", Optional TextoFinal As String = "",
                                                 Optional Estilo1 As String = "", Optional Estilo2 As String = "", Optional Script As String = "") As String
        Dim sb As New StringBuilder
        If Not String.IsNullOrEmpty(CabecalhoPagina) Then sb.AppendLine(CabecalhoPagina)
        If Not String.IsNullOrEmpty(Observacao) Then sb.AppendLine("<p>" & Observacao & "</p>")
        sb.Append("<table")
        If Bordas Then sb.Append(" border=""1"" cellspacing=""0"" cellpadding=""2""")
        If Not String.IsNullOrEmpty(EstiloTabela) Then sb.Append(If(EstiloTabela.Contains(":"), " style=""", " class=""") & EstiloTabela & """")
        sb.AppendLine(" width=""100%"">")
        If Not String.IsNullOrEmpty(CabecalhoColunas) Then
            sb.AppendLine("<thead>")
            sb.AppendLine(If(CabecalhoColunas.TrimStart.StartsWith("<tr", StringComparison.OrdinalIgnoreCase), CabecalhoColunas, "<tr>" & CabecalhoColunas & "</tr>"))
            sb.AppendLine("</thead>")
        End If
        sb.AppendLine("<tbody>")
        sb.AppendLine(Linhas)
        sb.AppendLine("</tbody>")
        If TemRodape AndAlso Not String.IsNullOrEmpty(Rodape) Then
            sb.AppendLine("<tfoot>")
            sb.AppendLine(If(Rodape.TrimStart.StartsWith("<tr", StringComparison.OrdinalIgnoreCase), Rodape, "<tr><td colspan=""" & Math.Max(NumColunas, 1) & """>" & Rodape & "</td></tr>"))
            sb.AppendLine("</tfoot>")
        End If
        sb.AppendLine("</table>")
        If Not TemRodape AndAlso Not String.IsNullOrEmpty(Rodape) Then sb.AppendLine(Rodape)
        If Not String.IsNullOrEmpty(TextoFinal) Then sb.AppendLine(TextoFinal)
        Return GeraHtmlPaginadoDoc(Titulo, sb.ToString, TamanhoFontePt, 0, String.Empty, String.Empty, String.Empty, Estilo1, Estilo2, False, False, False, False, Script)
    End Function
#End Region

End Class
