#Region " Imports "

Imports System
Imports System.IO
Imports System.Text
Imports System.Collections.Generic
Imports System.Xml

#End Region

Namespace Visual.WebForms

    ''' <remarks>
    ''' Objeto para gerar arquivos de mapeamento do site 
    ''' com links internos para os motores de buscas.
    ''' </remarks>
    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class GeraSitemap

#Region " Properties Públicas "

        ''' <summary>Lista com os nomes de pastas a ignorar ao gerar os sitemaps</summary>
        Public Property ListaPastasIgnorar() As String()

        ''' <summary>Informa se o arquivo de sitemap foi gerado com sucesso</summary>
        Public ReadOnly Property GeradoOk() As Boolean
            Get
                ' Stays False until the constructor has written all three files.
                Return Me.mGeradoOk
            End Get
        End Property

        ''' <summary>Erros ocorridos durante a geração</summary>
        Public ReadOnly Property ErrosRetorno() As String
            Get
                Return Me.mErrosRetorno
            End Get
        End Property

        ''' <summary>Pasta da aplicação onde serão gerados os arquivos</summary>
        Public ReadOnly Property PastaGerarArquivos() As String
            Get
                ' Output folder for sitemap.txt, index_sitemap.txt and sitemap.xml.
                Return NORRARA.Visual.WebForms.ServidorWeb.PastaLocal(False)
            End Get
        End Property

#End Region

        ''' <summary>Construtor público</summary>
        Public Sub New()

            ' altere a lista abaixo para incluir outras pastas a não considerar na geração dos SiteMaps
            ' (as pastas de cadastro de paginas do cliente são consideradas do sistema)
            Me.ListaPastasIgnorar = New String() {"/img/", _
                                                  "/imagens/", _
                                                  "/images/", _
                                                  "/js/", _
                                                  "/css/", _
                                                  "/arquivos/", _
                                                  "/wysiwyg/"}

            ' apaga todos os arquivos de sitemap (pode fazer o processamento sem apagar caso você defina outra regra)
            Arquivos.ApagarArquivo(Me.PastaGerarArquivos & "/sitemap.txt", False, True, String.Empty)
            ' The old outputs are removed first, so a failed run leaves none of the previous files
            ' behind.
            Arquivos.ApagarArquivo(Me.PastaGerarArquivos & "/index_sitemap.txt", False, True, String.Empty)
            Arquivos.ApagarArquivo(Me.PastaGerarArquivos & "/sitemap.xml", False, True, String.Empty)

            ' gera a lista com todas as páginas .ASPX, .HTML, .HTM, etc, do projeto
            Dim lLista As String() = Arquivos.ListarArquivos(NORRARA.Visual.WebForms.ServidorWeb.PastaLocal(False), "*.*", True, False, String.Empty)

            ' If no files are listed, nothing is generated, GeradoOk stays False and the deleted
            ' files are not recreated.
            If Not lLista Is Nothing AndAlso lLista.Count > 0 Then
                ' filtra para só os arquivos com as extensões consideradas

                Dim sExtensoes As String() = New String() {".aspx", ".htm", ".html", ".gif", ".pdf", ".xml", ".png", ".php"}

                ' The extension is lowercased before the lookup, so ".ASPX" and ".aspx" both pass.
                ' The list entries carry the leading dot.
                Dim lListaFiltrada As IEnumerable(Of String) = From b As String In lLista _
                                       Where sExtensoes.Contains(Arquivos.RetornaExtensaoArquivo(b, String.Empty).ToLower)

                ' ordena conforme a lista de arquivos em ordem alfabética
                lListaFiltrada = (From b As String In lListaFiltrada _
                                    Order By b Ascending).ToList

                ' gera o link interno a ser apresentado aos leitores robots
                ' devem ser apresentados no formato: /xyz/paginaconteudointerno.html /?var=Teste
                Dim sURL As String = NORRARA.Visual.WebForms.ServidorWeb.DominioURL(True)
                ' Physical root that is stripped from each file path to get its site-relative
                ' part.
                Dim sPastaAplicacao = NORRARA.Visual.WebForms.ServidorWeb.PastaLocal(False)

                Me.mListaArq = New List(Of InfoArquivo)
                For Each sArquivo As String In lListaFiltrada
                    ' verifica se é pasta válida a ser considerada
                    Dim bValida As Boolean = True
                    For Each sIgnorar In Me.ListaPastasIgnorar
                        ' Each ignored folder is made absolute and matched case-insensitively as a
                        ' path prefix. A folder with the same name deeper in the tree does not
                        ' match.
                        If sArquivo.StartsWith(NORRARA.Visual.WebForms.ServidorWeb.ConverteCaminhoRelativoParaAbsoulto(sIgnorar), StringComparison.InvariantCultureIgnoreCase) Then
                            bValida = False
                            Exit For
                        End If
                    Next
                    ' caso tenha que ser indexado, adiciona à lista
                    If bValida Then
                        Dim oAux As New InfoArquivo
                        ' CompareMethod.Text removes the application root regardless of letter
                        ' case. Replace removes every occurrence, not only the leading one.
                        oAux.ArquivoLocal = Replace(sArquivo, sPastaAplicacao, String.Empty, , , Microsoft.VisualBasic.CompareMethod.Text)
                        ' Needs a current HTTP request, because HttpContext.Current is used here.
                        ' UrlPathEncode escapes characters such as spaces in the path (a space
                        ' becomes %20).
                        oAux.URLArquivo = System.Web.HttpContext.Current.Server.UrlPathEncode(Replace(sURL & oAux.ArquivoLocal, "\", "/"))
                        Me.mListaArq.Add(oAux)
                    End If
                Next

                ' AndAlso stops at the first failure: if the text file fails, the index and the
                ' XML are not written. mErrosRetorno keeps the error of the step that failed.
                Me.mGeradoOk = (Me.GerarTextoSiteMap AndAlso Me.GerarIndexSitemap AndAlso Me.GerarXMLSiteMap)

            End If

        End Sub

#Region " Métodos Privados "

        ''' <summary>Grava um arquivo texto simplificado com a lista de endereços</summary>
        Private Function GerarTextoSiteMap() As Boolean
            Try
                ' grava o arquivo simples com informação de textos
                Dim sTXT As New System.Text.StringBuilder
                For Each oX In Me.mListaArq
                    If Trim(oX.URLArquivo) <> String.Empty Then
                        sTXT.AppendLine(oX.URLArquivo)
                    End If
                Next
                Return Arquivos.GravarArquivoTexto(Me.PastaGerarArquivos & "/sitemap.txt", sTXT.ToString, True, True, Nothing, String.Empty)
            Catch ex As Exception
                Me.mErrosRetorno = ex.ToString
                Return False
            End Try
        End Function

        ''' <summary>Grava o índice de SiteMaps</summary>
        Private Function GerarIndexSitemap() As Boolean
            ' grava o arquivo de index
            Try
                Dim sUrlBase As String = NORRARA.Visual.WebForms.ServidorWeb.DominioURL(True)
                Dim sTXT As New StringBuilder

                sTXT.AppendLine("URL BASE: " & sUrlBase)
                sTXT.AppendLine("Gerado em " & Now.ToString)
                sTXT.AppendLine("")
                sTXT.AppendLine("Pastas ignoradas: ")

                For I = 0 To Me.ListaPastasIgnorar.Length - 1
                    If Trim(Me.ListaPastasIgnorar(I)) <> String.Empty Then
                        sTXT.AppendLine("..." & Me.ListaPastasIgnorar(I))
                    End If
                Next
                sTXT.AppendLine("")
                sTXT.AppendLine("Os arquivos são listados em formato texto e também XML")
                sTXT.AppendLine("")

                Return Arquivos.GravarArquivoTexto(Me.PastaGerarArquivos & "/index_sitemap.txt", sTXT.ToString, True, True, Nothing, String.Empty)
            Catch ex As Exception
                Me.mErrosRetorno = ex.ToString
                Return False
            End Try

        End Function

        ''' <summary>Grava o arquivo XML com informações de SiteMap</summary>
        Private Function GerarXMLSiteMap() As Boolean
            ' grava o arquivo estruturado XML
            Try
                Dim sPastaRaizAplicacao As String = Me.PastaGerarArquivos
                Dim sURL As String = NORRARA.Visual.WebForms.ServidorWeb.DominioURL(True)

                Dim xSiteMap As XmlTextWriter
                ' The writer opens the target file directly instead of building the document in
                ' memory.
                xSiteMap = New XmlTextWriter(sPastaRaizAplicacao & "/sitemap.xml", New System.Text.UTF8Encoding(False))
                xSiteMap.Formatting = Formatting.Indented
                xSiteMap.Namespaces = True

                xSiteMap.WriteStartDocument()
                ' The stylesheet is referenced by a relative name, so sitemap.xsl is looked up
                ' next to sitemap.xml.
                xSiteMap.WriteProcessingInstruction("xml-stylesheet", "type='text/xsl' href='sitemap.xsl'")

                xSiteMap.WriteStartElement("urlset")
                xSiteMap.WriteAttributeString("xmlns", "http://www.sitemaps.org/schemas/sitemap/0.9")
                xSiteMap.WriteAttributeString("xmlns:image", "http://www.google.com/schemas/sitemap/0.9")
                xSiteMap.WriteAttributeString("xmlns:video", "http://www.google.com/schemas/sitemap/0.9")

                For I = 0 To Me.mListaArq.Count - 1

                    If Trim(Me.mListaArq(I).URLArquivo) <> String.Empty Then
                        xSiteMap.WriteStartElement("url")
                        xSiteMap.WriteElementString("loc", Me.mListaArq(I).URLArquivo)

                        Dim sArqGravacao As String = Me.mListaArq(I).ArquivoLocal
                        Dim sCaminhoArquivo As String = sPastaRaizAplicacao & sArqGravacao
                        ' lastmod is the file's last write time in UTC, in W3C datetime format.
                        Dim sDataGravacao As String = System.IO.File.GetLastWriteTimeUtc(sCaminhoArquivo).ToString("yyyy-MM-dd'T'HH:mm'Z'", System.Globalization.CultureInfo.InvariantCulture)
                        xSiteMap.WriteElementString("lastmod", sDataGravacao)
                        ' últimas alterações
                        Dim sPriority As String = "weekly"
                        ' Case-insensitive substring test on the whole URL, so a match anywhere in
                        ' it marks the page as daily. The variable holds changefreq, not priority.
                        If InStr(1, Me.mListaArq(I).URLArquivo, "noticia", CompareMethod.Text) > 0 OrElse _
                           InStr(1, Me.mListaArq(I).URLArquivo, "cliente", CompareMethod.Text) > 0 Then
                            ' páginas com notícias e interno do cliente
                            sPriority = "daily"
                        Else

                            ' The extension is taken from the URL. Only .aspx and .php count as
                            ' dynamic pages.
                            Select Case Arquivos.RetornaExtensaoArquivo(Me.mListaArq(I).URLArquivo, String.Empty).Trim.ToLower
                                Case ".aspx", ".php"    ' página dinâmica
                                    sPriority = "daily"
                                Case Else
                                    ' arquivos estáticos
                                    sPriority = "weekly"
                            End Select

                        End If
                        xSiteMap.WriteElementString("changefreq", sPriority)
                        ' prioridade
                        Dim sCfq As String = "1"            ' 1 a 0
                        ' Files directly in the application root get priority 1, and every other
                        ' file gets 0.8. The test is an exact string comparison.
                        Dim sPastaArquivo As String = Arquivos.RetornaNomePasta(sCaminhoArquivo, True)
                        If sPastaArquivo = NORRARA.Visual.WebForms.ServidorWeb.PastaLocal(False) Then
                            ' é da raíz da aplicação, valor 100% no item
                            sCfq = "1"
                        Else
                            sCfq = "0.8"
                        End If
                        xSiteMap.WriteElementString("priority", sCfq)

                        xSiteMap.WriteEndElement()

                    End If

                Next

                xSiteMap.WriteEndElement()
                xSiteMap.Close()
                xSiteMap = Nothing

                ' Success is judged by the file existing after the writer is closed.
                Return Arquivos.ArquivoExiste(sPastaRaizAplicacao & "/sitemap.xml", False)

            Catch ex As Exception
                Me.mErrosRetorno = ex.ToString
                Return False
            End Try
        End Function

#End Region

#Region " Private "

        ''' <summary>Lista com as informações das páginas a compor o sitemap</summary>
        Private mListaArq As List(Of InfoArquivo) = Nothing

        ''' <summary>
        ''' Holds only the latest error, because each failing step overwrites it.
        ''' </summary>
        Private mErrosRetorno As String = String.Empty      ' armazena os erros e infos ao final
        Private mGeradoOk As Boolean = False

#End Region

        ''' <summary>Informações dos arquivos</summary>
        Private Structure InfoArquivo
            Public ArquivoLocal As String
            Public URLArquivo As String
        End Structure

    End Class

End Namespace
