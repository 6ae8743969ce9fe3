Imports Microsoft.VisualBasic
Imports System.Web.UI
Imports System.Web
Imports System.Web.UI.WebControls
Imports NORRARA.Arquivos
Imports NORRARA.Comum.Visual
Imports System.Web.HttpContext
Imports NORRARA.Visual.WebForms.ServidorWeb
Imports System.Web.Routing
Imports System.Web.Caching

Namespace Visual.WebForms
    ''' <summary>
    ''' Holds only Shared helpers for Web Forms pages. DoEvents does nothing and is there only so it
    ''' can be called.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public NotInheritable Class Base
        ''' <summary>
        ''' Processa os eventos do UIProcess
        ''' Substituto de Application.DoEvents
        ''' </summary>
        Public Shared Sub DoEvents()
        End Sub

        ''' <summary>
        ''' Localiza um item na lista comparando o texto de cada item com os dados informados,
        ''' a partir da posição indicada, até que o valor seja encontrado ou que não haja mais itens.
        ''' </summary>
        ''' <param name="ObjetoDropDownList">Objeto tipo DropDownList</param>
        ''' <param name="DadosLocalizar">Dados a Localizar</param>
        ''' <param name="SomenteOsDoisPrimeirosCaracteres">Se a comparação deve considerar somente os dois primeiros caracteres (ou o valor numérico, conforme BuscarComoNumeroInteiro)</param>
        ''' <param name="BuscarComoNumeroInteiro">Quando SomenteOsDoisPrimeirosCaracteres for verdadeiro, compara o valor numérico (Val) do texto do item com o dos dados a localizar</param>
        ''' <param name="ComecarNaPosicao">A pesquisa será iniciada a partir deste item.
        '''             -1 para pesquisa completa
        '''             qualquer número menor que zero ou maior que o último índice faz localizar a partir do início da lista
        ''' </param>
        ''' <returns>Índice do item que foi localizado, ou 0 caso não encontrado; e -1 se a lista estiver vazia</returns>
        ''' <remarks></remarks>
        Public Shared Function LocalizaItemCombo(ByVal ObjetoDropDownList As DropDownList,
                                                        ByVal DadosLocalizar As String,
                                                       Optional ByVal SomenteOsDoisPrimeirosCaracteres As Boolean = True,
                                                       Optional ByVal BuscarComoNumeroInteiro As Boolean = True,
                                                       Optional ByVal ComecarNaPosicao As Integer = -1) As Integer


            ' Empty list: Count - 1 is -1, so every start value is reset to 0. The loop then never
            ' runs and the function returns -1.
            Dim Encontrou As Boolean = False
            ' The start is clamped, not rejected. For example, 7 on a 5-item list searches from
            ' item 0.
            If (ComecarNaPosicao < 0) Or (ComecarNaPosicao > (ObjetoDropDownList.Items.Count - 1)) Then
                ComecarNaPosicao = 0
            End If
            Dim iInicio As Integer = ComecarNaPosicao
            Dim i As Integer
            ' The search does not wrap around, so items before iInicio are never compared.
            For i = iInicio To ObjetoDropDownList.Items.Count - 1
                If (SomenteOsDoisPrimeirosCaracteres) Then
                    If (BuscarComoNumeroInteiro) Then
                        ' Val reads only the leading number, so "12 - Norte" matches "12" but "123
                        ' X" does not. Texts with no leading digits give 0 and so match each
                        ' other.
                        Encontrou = (Val(ObjetoDropDownList.Items(i).Text) = Val(DadosLocalizar))
                    Else
                        ' Compares the first two characters, lower-cased and trimmed after
                        ' cutting. For example, "SP - Capital" matches "sp".
                        Encontrou = ((Trim(LCase(Mid$(ObjetoDropDownList.Items(i).Text, 1, 2)))) = (Trim(LCase(Mid$(DadosLocalizar, 1, 2)))))
                    End If
                Else
                    ' Compares the whole text, ignoring case and leading or trailing spaces.
                    Encontrou = ((Trim(LCase(ObjetoDropDownList.Items(i).Text))) = (Trim(LCase(DadosLocalizar))))
                End If
                If Encontrou Then
                    Return i
                End If
            Next

            ' When nothing matches, the result is also 0. A return of 0 alone therefore doesn't
            ' show that item 0 matched.
            If (ObjetoDropDownList.Items.Count > 0) Then
                Return 0
            Else
                Return -1
            End If
        End Function

        ''' <summary>
        ''' Localiza um item na lista comparando o texto de cada item com os dados informados,
        ''' a partir da posição indicada, até que o valor seja encontrado ou que não haja mais itens.
        ''' </summary>
        ''' <param name="ObjetoDropDownList">Objeto tipo ListBox</param>
        ''' <param name="DadosLocalizar">Dados a Localizar</param>
        ''' <param name="SomenteOsDoisPrimeirosCaracteres">Se a comparação deve considerar somente os dois primeiros caracteres (ou o valor numérico, conforme BuscarComoNumeroInteiro)</param>
        ''' <param name="BuscarComoNumeroInteiro">Quando SomenteOsDoisPrimeirosCaracteres for verdadeiro, compara o valor numérico (Val) do texto do item com o dos dados a localizar</param>
        ''' <param name="ComecarNaPosicao">A pesquisa será iniciada a partir deste item.
        '''             -1 para pesquisa completa
        '''             qualquer número menor que zero ou maior que o último índice faz localizar a partir do início da lista
        ''' </param>
        ''' <returns>Índice do item que foi localizado, ou 0 caso não encontrado; e -1 se a lista estiver vazia</returns>
        ''' <remarks></remarks>
        Public Shared Function LocalizaItemCombo(ByVal ObjetoDropDownList As ListBox,
                                                        ByVal DadosLocalizar As String,
                                                       Optional ByVal SomenteOsDoisPrimeirosCaracteres As Boolean = True,
                                                       Optional ByVal BuscarComoNumeroInteiro As Boolean = True,
                                                       Optional ByVal ComecarNaPosicao As Integer = -1) As Integer


            ' Same rules as the DropDownList overload, applied to a ListBox.
            Dim Encontrou As Boolean = False
            If (ComecarNaPosicao < 0) Or (ComecarNaPosicao > (ObjetoDropDownList.Items.Count - 1)) Then
                ComecarNaPosicao = 0
            End If
            Dim iInicio As Integer = ComecarNaPosicao
            Dim i As Integer
            For i = iInicio To ObjetoDropDownList.Items.Count - 1
                If (SomenteOsDoisPrimeirosCaracteres) Then
                    If (BuscarComoNumeroInteiro) Then
                        Encontrou = (Val(ObjetoDropDownList.Items(i).Text) = Val(DadosLocalizar))
                    Else
                        Encontrou = ((Trim(LCase(Mid$(ObjetoDropDownList.Items(i).Text, 1, 2)))) = (Trim(LCase(Mid$(DadosLocalizar, 1, 2)))))
                    End If
                Else
                    Encontrou = ((Trim(LCase(ObjetoDropDownList.Items(i).Text))) = (Trim(LCase(DadosLocalizar))))
                End If
                If Encontrou Then
                    Return i
                End If
            Next

            If (ObjetoDropDownList.Items.Count > 0) Then
                Return 0
            Else
                Return -1
            End If
        End Function

#Region "ListBox/Combobox - Populações"

        ''' <summary>
        ''' Preenche o conteúdo de um objeto do tipo Dropdownlist com o conteúdo de uma colecao.
        ''' 
        ''' Assumir que a colecao ja tem os dados que vao no combo.
        ''' </summary>
        ''' <param name="objLista">Objeto DropDownList a ser preenchido</param>
        Public Shared Sub MontaListaColecao(ByRef objLista As DropDownList,
                                           ByVal Colecao As IEnumerable,
                                           Optional ByVal AdicionarOpcaoTodos As Boolean = False,
                                           Optional ByVal RotuloTodos As String = "<Todos>")

            ' The list ends up enabled whatever its state was before the call.
            With objLista
                .Enabled = False
                .Items.Clear()
                ' The "all" label goes in first, so it takes index 0 and becomes the selected
                ' item.
                If (AdicionarOpcaoTodos) Then
                    .Items.Add(RotuloTodos)
                End If
                Dim Dado As String
                ' Each element is converted to String as it is added to the list.
                For Each Dado In Colecao
                    .Items.Add(Dado)
                Next
                .Enabled = True
                ' An empty collection with no "all" label leaves SelectedIndex unchanged.
                If (.Items.Count > 0) Then
                    .SelectedIndex = 0
                End If
            End With
        End Sub

        ''' <summary>
        ''' Preenche o conteúdo de um objeto do tipo ListBox com o conteúdo de uma colecao.
        ''' 
        ''' Assumir que a colecao ja tem os dados que vao na lista.
        ''' </summary>
        ''' <param name="objLista">Objeto ListBox a ser preenchido</param>
        Public Shared Sub MontaListaColecao(ByRef objLista As ListBox,
                                           ByVal Colecao As IEnumerable,
                                           Optional ByVal AdicionarOpcaoTodos As Boolean = False,
                                           Optional ByVal RotuloTodos As String = "<Todos>")

            ' Same behaviour as the DropDownList overload, applied to a ListBox.
            With objLista
                .Enabled = False
                .Items.Clear()
                If (AdicionarOpcaoTodos) Then
                    .Items.Add(RotuloTodos)
                End If
                Dim Dado As String
                For Each Dado In Colecao
                    .Items.Add(Dado)
                Next
                .Enabled = True
                If (.Items.Count > 0) Then
                    .SelectedIndex = 0
                End If
            End With
        End Sub

#End Region

#Region "Scripts e CSS"


        ''' <summary>
        ''' Registra um determinado script embutido no assembly atual na página, caso ainda nao esteja presente
        ''' </summary>
        ''' <param name="Page">Página sobre a qual será registrado o script</param>
        ''' <param name="NomeScript">Nome do Script que se deseja atribuir ao script</param>
        ''' <param name="NomeRecursoEmbutidoScript">Nome do recurso embutido neste assembly que se deseja registrar</param>
        ''' <param name="IncluirTagScript">Se deve incluir as tags &lt;script&gt; &lt;/script&gt;</param>
        Public Shared Sub RegistraScript(ByRef SelfObject As Control,
                                         ByRef Page As Page,
                                         ByVal NomeScript As String,
                                         ByVal NomeRecursoEmbutidoScript As String,
                                         Optional IncluirTagScript As Boolean = True)
            Dim CodigoScript As String
            ' The embedded resource is read only when no block with this key is found.
            If (Not Page.ClientScript.IsClientScriptBlockRegistered(NomeScript)) Then
                CodigoScript = Recursos.RecArquivoTexto(NomeRecursoEmbutidoScript, Nothing, True, Nothing)
                Page.ClientScript.RegisterClientScriptBlock(SelfObject.GetType(), NomeScript, CodigoScript, IncluirTagScript)
            End If
        End Sub

        ''' <summary>
        ''' Retorna o codigo em CSS de um bloco para utilização dinâmica, referenciando um recurso embutido
        ''' 
        ''' </summary>
        ''' <param name="NomeRecursoEmbutidoCSS">Nome do recurso embutido contendo o CSS, sem iniciar com NORRARA, NORRARA.Visual.js, colocarsomente a partir da pasta que deve constar no caminho</param>
        ''' <param name="NomeBlocoCSS">Nome do bloco CSS, se nao for fornecido não será considerado o nome do bloco</param>
        ''' <param name="ScopedParaIncluirNoBody">CSS deve ser incluso no corpo e nao na tag Header? Será considerado somente o escopo scoped a partir apenas do InternetExplorer 10</param>
        ''' <returns>Codigo Cs gerado</returns>
        ''' <remarks></remarks>
        Public Shared Function RegistraBlocoCSS(ByVal NomeRecursoEmbutidoCSS As String,
                                       Optional ByVal NomeBlocoCSS As String = "",
                                       Optional ByVal ScopedParaIncluirNoBody As Boolean = False) As String
            ' Only builds the markup and registers nothing. For example, ("x.css", "tema", True)
            ' gives <style id="tema" type="text/css" scoped>…</style>. An empty name leaves out
            ' the id attribute.
            Return "<style" & If(NomeBlocoCSS = String.Empty, String.Empty, " id=""" & NomeBlocoCSS & """") & " type=""text/css""" & If(ScopedParaIncluirNoBody, " scoped", String.Empty) & ">" & Recursos.RecArquivoTexto(NomeRecursoEmbutidoCSS, Nothing, True, Nothing) & "</style>"
        End Function

        ''' <summary>
        ''' Registra um determinado arquivo de estilos em cascata localizado como recurso embutido no assembly de VisualWebForMS, como um bloco de CSS na página, caso ainda nao esteja presente
        ''' Permite adicionar o código dinamicamente.
        ''' 
        ''' </summary>
        ''' <param name="SelfObject">Objeto a partir de que deve-se considerar para inclusao do script, tipicamente properties/me.Control do objeto que foi acionado na página para aplicar a regra (Evento)</param>
        ''' <param name="Page">Página sobre a qual será registrado o CSS</param>
        ''' <param name="NomeBlocoCSS">Nome que se deseja atribuir ao bloco CSS</param>
        ''' <param name="NomeRecursoEmbutidoCSS">Nome do recurso embutido neste assembly que se deseja registrar, sem iniciar com NORRARA, NORRARA.Visual.js, colocarsomente a partir da pasta que deve constar no caminho</param>
        ''' <param name="ModificarHtmlDireto">Modificar o código do cabeçalho da página diretamente em vez de adicionar um controle-filho</param>
        ''' <param name="IncluirNoBody">Indica se deve ser inserido no corpo com uma tag style apropriada ou no cabeçalho. Antes da versão 10.0 o IE não suportava tag style no HEAD, havendo a necessidade de indicar um bloco CSS diretamente nos elementos do script ou no body</param>
        Public Shared Sub RegistraCSS(ByRef SelfObject As Control,
                                            ByRef Page As Page,
                                            ByVal NomeBlocoCSS As String,
                                            ByVal NomeRecursoEmbutidoCSS As String,
                                            Optional ModificarHtmlDireto As Boolean = False, Optional IncluirNoBody As Boolean = False)
            Dim lt As System.Web.UI.WebControls.Literal
            ' IncluirNoBody takes priority, and ModificarHtmlDireto is ignored when it is set.
            If (IncluirNoBody) Then
                'Adiciona o bloco CSS como controle da página (corpo).
                If (Page.FindControl(NomeBlocoCSS) Is Nothing) Then
                    ' The duplicate check uses the control ID, so the same NomeBlocoCSS is added
                    ' only once per page.
                    lt = New Literal()
                    lt.ID = NomeBlocoCSS
                    lt.Text = "<STYLE type=""text/css"" id=""" & NomeBlocoCSS & """>" & Recursos.RecArquivoTexto(NomeRecursoEmbutidoCSS, Nothing, True, Nothing) & "</STYLE>"

                    Page.Controls.Add(lt)
                End If
            Else
                If (ModificarHtmlDireto AndAlso ((Not Page.Header.HasControls()) OrElse (Page.Header.Controls.Count = 1 AndAlso TypeOf Page.Header.Controls(0) Is LiteralControl))) Then
                    ' Any occurrence of the name anywhere in the header text, ignoring case,
                    ' counts as already present.
                    If InStr(1, Page.Header.InnerHtml, NomeBlocoCSS, CompareMethod.Text) <= 0 Then
                        ' Appends to the header's HTML text instead of adding a child control.
                        Page.Header.InnerHtml = Page.Header.InnerHtml & "<STYLE type=""text/css"" id=""" & NomeBlocoCSS & """>" & Recursos.RecArquivoTexto(NomeRecursoEmbutidoCSS, Nothing, True, Nothing) & "</STYLE>"
                    End If
                Else
                    ' Checks only for a control with this ID inside the header.
                    If (Page.Header.FindControl(NomeBlocoCSS) Is Nothing) Then
                        lt = New Literal()
                        lt.ID = NomeBlocoCSS
                        lt.Text = "<STYLE type=""text/css"" id=""" & NomeBlocoCSS & """>" & Recursos.RecArquivoTexto(NomeRecursoEmbutidoCSS, Nothing, True, Nothing) & "</STYLE>"
                        Page.Header.Controls.Add(lt)
                    End If
                End If
            End If
        End Sub

#End Region


        ''' <summary>
        ''' Retorna um Descritivo de Arquivo com base em um arquivo nome.Descritivo.Txt ou nome.txt que deve estar no mesmo diretorio, ou o nome do arquivo caso nao exista
        ''' </summary>
        ''' <param name="Arquivo">Arquivo com o caminho completo</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function RetornaDescritivoArquivo(Arquivo As String) As String
            Dim DsArquivo As String = String.Empty
            ' The ".Descritivo.Txt" file wins over ".txt". For "manual.pdf", the code tries
            ' "manual.pdf.Descritivo.Txt" first and then "manual.pdf.txt".
            If (ArquivoExiste(Arquivo & ".Descritivo.Txt", False)) Then
                DsArquivo = Trim(LerArquivoTexto(Arquivo & ".Descritivo.Txt", True, Nothing, String.Empty, False))
            ElseIf (ArquivoExiste(Arquivo & ".txt", False)) Then
                DsArquivo = Trim(LerArquivoTexto(Arquivo & ".txt", True, Nothing, String.Empty, False))
            End If
            ' A missing description file, or one that is blank after trimming, falls back to the
            ' name from RetornaNomeArquivo.
            If (DsArquivo = String.Empty) Then
                DsArquivo = RetornaNomeArquivo(Arquivo, True)
            End If
            Return DsArquivo
        End Function

        ''' <summary>
        ''' Retorna uma coleção de arquivos formatada para montar tabelas de download
        ''' permite que seja exibida uma lista de arquivos de uma pasta específica do Website/SiteRoot para efeitos de
        ''' montar tabelas de download
        ''' </summary>
        ''' <param name="PastaLocal">ex: /Downloads/Programas </param>
        ''' <param name="ErrosRetorno"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function RetornaListaArquivosDownloadDescritivo(PastaLocal As String, Optional ByRef ErrosRetorno As String = "") As List(Of InfoDownload)
            Dim infName As InfoDownload
            Try
                Dim lista As New List(Of InfoDownload)()
                Dim ext As String
                ' ListarArquivos may write into ErrosRetorno even when no exception is thrown.
                Dim arqs As IEnumerable = ListarArquivos(PastaLocal, "*.*", True, False, ErrosRetorno)
                ' If ListarArquivos returns Nothing, the result is an empty list.
                If (arqs IsNot Nothing) Then
                    For Each i As String In arqs
                        ext = LCase(RetornaExtensaoArquivo(i, String.Empty))
                        ' ".url" and ".uo" files are never listed.
                        If ((Not ext.Equals(".url", StringComparison.InvariantCultureIgnoreCase)) AndAlso (Not ext.Equals(".uo", StringComparison.InvariantCultureIgnoreCase))) Then
                            Dim Dcr As String = RetornaDescritivoArquivo(i)
                            ' A new instance for each file, so list entries never share the same
                            ' object.
                            infName = New InfoDownload()
                            infName.Arquivo = ConverteCaminhoAbsoultoParaRelativo(i)
                            infName.Descricao = Dcr
                            ' Tipo holds the upper-cased form of the extension exactly as
                            ' RetornaExtensaoArquivo returns it.
                            infName.Tipo = UCase(ext)
                            infName.Obs = String.Empty

                            lista.Add(infName)
                        End If
                    Next
                End If
                ' Sorted by description with the default string comparer. Entries with equal
                ' descriptions are all kept.
                Return lista.OrderBy(Function(b) b.Descricao).ToList()
            Catch ex As Exception
                ' Any failure returns an empty list, never Nothing, and puts the message in
                ' ErrosRetorno.
                ErrosRetorno = ex.Message
                Return New List(Of InfoDownload)()
            End Try
        End Function

        ''' <summary>
        ''' Retorna o caminho da página atual, sem conter QueryString, tratando-se de url amigaveis, etc.
        ''' </summary>
        ''' <param name="PaginaRequest">Pagina Request (Page.Request)</param>
        ''' <param name="ComDominio">(Default=False) Caso seja verdadeiro é construída a url completa, tipicamente http://NomeDominio/caminho; caso contrário fica apenas o caminho relativo à aplicação (sem dominio)</param>
        ''' <param name="ComRota">(Default=False) Caso seja verdadeiro os parâmetros de Com Dominio sao desprezados e a aplicação se baseia em rotas do projeto</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function RetornaCaminhoSemQuery(ByRef PaginaRequest As System.Web.HttpRequest, Optional ComDominio As Boolean = False, Optional ComRota As Boolean = False) As String
            ' ComRota takes priority over ComDominio.
            If (ComRota) Then
                ' FilePath has no query string. For example, it becomes "~/pasta/pagina.aspx".
                Dim path As String = VirtualPathUtility.ToAppRelative(PaginaRequest.FilePath)

                For Each rota As Route In RouteTable.Routes
                    ' Only routes whose handler is HttpHandlerRoute are compared. The first whose
                    ' virtual path matches, ignoring case, wins.
                    If rota.RouteHandler IsNot Nothing AndAlso TypeOf rota.RouteHandler Is HttpHandlerRoute _
            AndAlso (DirectCast(rota.RouteHandler, HttpHandlerRoute)).GetVirtualPath().Equals(path, StringComparison.InvariantCultureIgnoreCase) Then
                        ' The route pattern is returned as written, including any {placeholders}.
                        ' For example, "produtos/{id}" gives "~/produtos/{id}".
                        If (rota.Url.StartsWith("~")) Then
                            Return rota.Url
                        Else
                            Return "~/" & rota.Url
                        End If
                    End If
                Next

                ' When no route matches, the result falls back to Request.RawUrl without its query string.
                Return PaginaRequest.RawUrl.Split("?"c)(0)
            ElseIf (ComDominio) Then
                Return PaginaRequest.Url.Scheme & Uri.SchemeDelimiter & PaginaRequest.Url.Authority & PaginaRequest.Url.LocalPath
            Else
                ' Cuts ApplicationPath off by length only. With "/app/pasta/p.aspx" and "/app",
                ' the text becomes "~//pasta/p.aspx", then "~/pasta/p.aspx" after replacing "//".
                ' At the root ("/"), it becomes "~/pasta/p.aspx" directly.
                Return Replace(Replace("~/" & Right(PaginaRequest.Url.AbsolutePath, Len(PaginaRequest.Url.AbsolutePath) - Len(PaginaRequest.ApplicationPath)), "\", "/"), "//", "/")
            End If

        End Function

        ''' <summary>
        ''' Permite implementar com facilidade um cookie na pagina de acordo com uma variavel atribuida, podendo ler/modificar os valores
        ''' em Page.Request.Cookies
        ''' 
        ''' Permite manter um valor de sessão que é válido a partir do momento que o cliente fecha o browser
        ''' </summary>
        ''' <param name="Nome"></param>
        ''' <param name="Valor"></param>
        ''' <remarks></remarks>
        Public Shared Sub CriarCookie(Nome As String, Valor As String, Optional ValidadeEmMinutos As Integer = -1)
            Dim c As New HttpCookie(Nome, Valor)
            ' -1 (the default) or any negative value sets no Expires, so the browser drops the
            ' cookie when it closes. 0 sets expiry to the current time. Positive values add that
            ' many minutes to the local time.
            If (ValidadeEmMinutos > -1) Then
                c.Expires = DateTime.Now.AddMinutes(ValidadeEmMinutos)
            ElseIf (ValidadeEmMinutos = 0) Then
                c.Expires = DateTime.Now.AddDays(-1)
            End If
            ' Needs HttpContext.Current, so it works only while a request is being handled.
            Current.Response.SetCookie(c)
        End Sub

        ''' <summary>
        ''' Ler um cookie nao convertido em sessao com base no Nome indicado neste site
        ''' </summary>
        ''' <param name="Nome"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function LerCookie(Nome As String) As String
            ' Reads the cookies the browser sent with the current request.
            Dim c As HttpCookie = Current.Request.Cookies.Get(Nome)
            ' A missing cookie and a cookie with no value both give an empty string.
            If ((c IsNot Nothing) AndAlso (c.Value IsNot Nothing)) Then
                Return c.Value
            Else
                c = Nothing
                Return String.Empty
            End If
        End Function

        ''' <summary>
        ''' Adiciona folha de estilo para barras de carregamento
        ''' </summary>
        ''' <param name="Page"></param>
        ''' <remarks></remarks>
        Public Shared Sub AdicionarEstiloBarraCadastros(ByRef Page As Page)
            Dim c As Control
            ' Does nothing unless the header already holds a control with this ID that is an
            ' HtmlGenericControl.
            c = Page.Header.FindControl("csNorraraBarCadastros")
            If ((c IsNot Nothing) AndAlso (TypeOf c Is Web.UI.HtmlControls.HtmlGenericControl)) Then
                With DirectCast(c, Web.UI.HtmlControls.HtmlGenericControl)
                    ' Repeat calls are skipped only if the appended resource text contains this
                    ' marker comment.
                    If (Not .InnerHtml.Contains("/* NORRARA_Estilo_BarraCarregamento */")) Then
                        .InnerHtml &= Recursos.RecArquivoTexto("CSS.EstiloBarraCadastros.css", Nothing, True, Nothing)
                    End If
                End With
            End If
        End Sub

        ''' <summary>
        ''' RetornaListaArquivosDownloadDescritivo fills Arquivo, Descricao, Tipo and Obs (empty),
        ''' and leaves Pasta as Nothing.
        ''' </summary>
        <System.Security.SecuritySafeCritical()> _
        Public NotInheritable Class InfoDownload
            Public Property Pasta As String
            Public Property Arquivo As String
            Public Property Tipo As String
            Public Property Descricao As String
            Public Property Obs As String
        End Class

    End Class

End Namespace
