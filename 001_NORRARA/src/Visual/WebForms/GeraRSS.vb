#Region " Imports "

Imports System
Imports System.IO
Imports System.Text
Imports System.Collections.Generic
Imports System.Xml

#End Region

Namespace Visual.WebForms

    ''' <remarks>
    ''' Objeto para gerar arquivos XML do padrão RSS, compatível com os principais
    ''' leitores de feeds informativos.
    ''' </remarks>
    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class GeraRSS

#Region " Structures "

        ''' <summary>Informações das notícias / artigos a compor o RSS</summary>
        Public Structure ItemRSS

            ' informações básicas que compõem o feed RSS

            ''' <summary>Título do artigo</summary>
            Public Titulo As String
            ''' <summary>Nome da pessoa autora / principal editor</summary>
            Public Autor As String
            ''' <summary>Endereço completo da página com o artigo</summary>
            Public URLLinkPermanente As String
            ''' <summary>Resumo do conteúdo do artigo</summary>
            Public DescricaoResumida As String
            ''' <summary>Data de publicação do artigo</summary>
            Public DataPublicacao As String
            ''' <summary>Lista de tags / palavras-chave do conteúdo, separados por vírgula</summary>
            Public Tags As String

            ''' <summary>Endereço de feed de comentários do artigo</summary>
            Public FeedRssComentarios As String

            ''' <summary>Cria um novo item para o feed de RSS</summary>
            ''' <param name="sTitulo">Título do artigo / notícia</param>
            ''' <param name="sAutor">Nome da pessoa autora / principal editor</param>
            ''' <param name="sURL">Endereço completo da notícia na internet</param>
            ''' <param name="sResumo">Breve descrição / resumo do conteúdo</param>
            ''' <param name="vDataPub">Data de publicação do artigo</param>
            ''' <param name="sTags">Tags / palavras-chave do texto, separados por vírgula</param>
            ''' <returns>Item montado para ser adicionado à lista de postagens</returns>
            Public Shared Function CriaItemRSS(ByVal sTitulo As String, _
                                               ByVal sAutor As String, _
                                               ByVal sURL As String, _
                                               ByVal sResumo As String, _
                                               ByVal vDataPub As Date, _
                                               ByVal sTags As String, _
                                               Optional ByVal sFeedRssComentarios As String = "") _
                                               As ItemRSS
                ' Formats the date as "yyyy-MM-dd HH:mm" and hands it to the string overload, so
                ' both overloads store the same text format.
                Return ItemRSS.CriaItemRSS(sTitulo, sAutor, sURL, sResumo, vDataPub.ToString("yyyy-MM-dd HH:mm"), sTags, sFeedRssComentarios)
            End Function

            ''' <summary>Cria um novo item para o feed de RSS</summary>
            ''' <param name="sTitulo">Título do artigo / notícia</param>
            ''' <param name="sAutor">Nome da pessoa autora / principal editor</param>
            ''' <param name="sURL">Endereço completo da notícia na internet</param>
            ''' <param name="sResumo">Breve descrição / resumo do conteúdo</param>
            ''' <param name="sDataPub">Data de publicação do artigo</param>
            ''' <param name="sTags">Tags / palavras-chave do texto, separados por vírgula</param>
            ''' <returns>Item montado para ser adicionado à lista de postagens</returns>
            Public Shared Function CriaItemRSS(ByVal sTitulo As String, _
                                               ByVal sAutor As String, _
                                               ByVal sURL As String, _
                                               ByVal sResumo As String, _
                                               ByVal sDataPub As String, _
                                               ByVal sTags As String, _
                                               Optional ByVal sFeedRssComentarios As String = "") _
                                               As ItemRSS

                ' ItemRSS is a structure, so the item is returned by value and later changes to
                ' the caller's copy do not reach the list.
                Dim oItem As New ItemRSS

                oItem.Titulo = sTitulo
                oItem.Autor = sAutor
                ' Turns any backslash into a forward slash so a path written with physical
                ' separators still reads as a URL.
                oItem.URLLinkPermanente = Replace(sURL, "\", "/")
                oItem.DescricaoResumida = sResumo
                ' IsDate parses with the current culture. A recognised date is rewritten in the
                ' RFC 822 form (UTC, "R" pattern); any other text is stored exactly as given.
                If IsDate(sDataPub) Then
                    sDataPub = CDate(sDataPub).ToUniversalTime().ToString("R")
                End If
                oItem.DataPublicacao = sDataPub
                oItem.Tags = sTags
                ' The optional argument defaults to "", and GerarRSS writes no Comments element
                ' for a blank value.
                oItem.FeedRssComentarios = Replace(sFeedRssComentarios, "\", "/")

                Return oItem
            End Function

        End Structure

#End Region

        ''' <summary>Texto que identifica o gerador do feed</summary>
        Public ReadOnly Property [Generator]() As String
            Get
                ' Fixed text written into the channel's generator element.
                Return "NORRARA"    ' incluir o nome do programador e programa (não obrigatório)
            End Get
        End Property

        ''' <summary>Informação do nome do site / título do artigo</summary>
        ''' <remarks>Título que é apresentado no topo da página em uma lista de resultados</remarks>
        Public Property RssTitulo() As String = String.Empty
        ''' <summary>Link referente ao produtor do conteúdo do RSS</summary>
        ''' <remarks>Editor do conteúdo do RSS não deve ser o screen-scrapper, no caso de sistema</remarks>
        Public ReadOnly Property [EditorURL]() As String
            Get
                ' Written as the channel link.
                Return NORRARA.Visual.WebForms.ServidorWeb.DominioURL(True)
            End Get
        End Property

        ''' <summary>Descrição do conteúdo</summary>
        Public Property Descricao() As String = String.Empty

        Public ReadOnly Property Copyright() As String
            Get
                Return NORRARA.Visual.WebForms.ServidorWeb.DominioURL(False)
            End Get
        End Property

        ''' <summary>lista com os itens para gerar o feed RSS</summary>
        Private mListaRSS As New List(Of ItemRSS)
        ''' <summary>lista com os itens para gerar o feed RSS</summary>
        ''' <remarks>
        ''' Para adicionar os itens, utilize a estrutura 'CriaItemRSS' para ajudar a definir 
        ''' os campos que formaram cada item.<br></br>
        ''' Lembre-se de definir as URLs com o separador "/" e não o "\" normal de caminhos físicos.
        ''' </remarks>
        Public ReadOnly Property ListaRSS() As List(Of ItemRSS)
            Get
                ' Returns the same list instance, so callers add items straight into it; items are
                ' written to the feed in list order.
                Return Me.mListaRSS
            End Get
        End Property

        ''' <summary>
        ''' Grava o RSS em arquivo XML definido pela 
        ''' variável de string informada.
        ''' </summary>
        Public Function GerarRSSArquivo(ByVal sArquivoXml As String, _
                                        Optional ByRef sErrosRetorno As String = "") _
                                        As Boolean

            Dim sRssXML As String
            ' Any existing file is deleted before generation, so if generation fails no file is
            ' left at that path and the function returns False.
            If Arquivos.ArquivoExiste(sArquivoXml, False) Then
                Arquivos.ApagarArquivo(sArquivoXml, False, True, String.Empty)
            End If

            sRssXML = Me.GerarRSS(sErrosRetorno)
            ' GerarRSS returns an empty string on any exception, and the details are placed in
            ' sErrosRetorno.
            If Trim(sRssXML) = String.Empty Then
                Return False
            End If

            Arquivos.GravarArquivoTexto(sArquivoXml, sRssXML, True, True, Nothing, String.Empty)

            ' Success is judged only by the file existing after the write.
            Return Arquivos.ArquivoExiste(sArquivoXml, False)
        End Function

        ''' <summary>
        ''' Gera o arquivo XML com o conteúdo RSS 
        ''' a partir das definições fornecidas
        ''' </summary>
        Public Function GerarRSS(Optional ByRef sErrosRetorno As String = "") As String

            Dim xRss As XmlTextWriter
            Dim oStrRss As MemoryStream
            Try
                oStrRss = New MemoryStream
                ' The document is encoded as ISO-8859-1. The reader further down must use the same
                ' encoding to turn the bytes back into text.
                xRss = New XmlTextWriter(oStrRss, System.Text.Encoding.GetEncoding("ISO-8859-1"))
                xRss.Formatting = Formatting.Indented
                xRss.Namespaces = True

                xRss.WriteStartDocument()
                xRss.WriteStartElement("rss")
                xRss.WriteAttributeString("version", "2.0")
                xRss.WriteAttributeString("xml:lang", "pt-br")
                xRss.WriteAttributeString("lang", "pt-br")
                ' These declarations are written as plain attributes on the root. They declare the
                ' dc and sy prefixes used by the channel and item elements below.
                xRss.WriteAttributeString("xmlns:rdf", "http://www.w3.org/1999/02/22-rdf-syntax-ns#")
                xRss.WriteAttributeString("xmlns:dc", "http://purl.org/dc/elements/1.1/")
                xRss.WriteAttributeString("xmlns:admin", "http://webns.net/mvcb/")
                xRss.WriteAttributeString("xmlns:content", "http://purl.org/rss/1.0/modules/content/")
                xRss.WriteAttributeString("xmlns:base", "http://base.google.com/ns/1.0")
                xRss.WriteAttributeString("xmlns:sy", "http://purl.org/rss/1.0/modules/syndication/")

                xRss.WriteStartElement("channel")
                xRss.WriteElementString("title", Me.RssTitulo)
                xRss.WriteElementString("link", Me.EditorURL)
                xRss.WriteElementString("description", Me.Descricao)
                xRss.WriteElementString("copyright", Me.Copyright)
                xRss.WriteElementString("generator", Me.Generator)
                xRss.WriteElementString("language", "pt-br")
                ' Stamped with the server's current local time each time the feed is generated.
                xRss.WriteElementString("dc:date", Now.ToString("yyyy-MM-dd HH:mm"))
                xRss.WriteElementString("dc:language", "pt-br")

                xRss.WriteElementString("sy:updatePeriod", "hourly")    ' permite definir com "monthly", "hourly", "daily", "weekly" ou "yearly" - cuidado ao escolher, o leitor RSS irá fazer requisições neste período configurado

                For Each XItem As ItemRSS In Me.ListaRSS

                    xRss.WriteStartElement("item")
                    xRss.WriteElementString("title", XItem.Titulo)
                    xRss.WriteElementString("link", XItem.URLLinkPermanente)
                    xRss.WriteElementString("description", XItem.DescricaoResumida)
                    xRss.WriteElementString("pubDate", XItem.DataPublicacao)
                    xRss.WriteElementString("dc:creator", XItem.Autor)
                    ' In VB a Nothing string compares equal to "", so items with no tags skip this
                    ' block.
                    If XItem.Tags <> String.Empty Then
                        ' Semicolons count as separators too. Each entry is trimmed and blank
                        ' entries are dropped, so "a; b,,c" gives the categories "a", "b" and "c".
                        Dim sTagsLst As String() = XItem.Tags.Replace(";"c, ","c).Split(","c)
                        For P = 0 To sTagsLst.Length - 1
                            If sTagsLst(P).Trim.Length > 0 Then
                                xRss.WriteElementString("category", sTagsLst(P).Trim)
                            End If
                        Next
                    End If
                    ' The guid repeats the item link with isPermaLink set to false.
                    xRss.WriteStartElement("guid")
                    xRss.WriteAttributeString("isPermaLink", "false")
                    xRss.WriteString(XItem.URLLinkPermanente)
                    xRss.WriteEndElement()
                    ' Trim turns Nothing into "", so a missing comments feed and a blank one both
                    ' omit the element.
                    If Trim(XItem.FeedRssComentarios) <> String.Empty Then
                        xRss.WriteElementString("comments", XItem.FeedRssComentarios)
                    End If

                    xRss.WriteEndElement() ' / item

                Next

                xRss.WriteEndElement()  ' / channel
                xRss.WriteEndElement()  ' / rss

                xRss.WriteEndDocument()
                ' Flush pushes the writer's buffered output into the memory stream before it is
                ' read.
                xRss.Flush()

                Dim oSR As New StreamReader(oStrRss, System.Text.Encoding.GetEncoding("ISO-8859-1"))
                ' The writer leaves the stream positioned at its end. Without rewinding, ReadToEnd
                ' would return an empty string.
                oStrRss.Position = 0
                Dim sRss As String = oSR.ReadToEnd
                xRss.Close()
                xRss = Nothing
                oStrRss.Close()
                oStrRss = Nothing

                Return sRss

            Catch ex As Exception
                ' The caller receives the full exception text together with an empty result, which
                ' GerarRSSArquivo treats as failure.
                sErrosRetorno = ex.ToString
                Return String.Empty
            End Try

        End Function

    End Class

End Namespace
