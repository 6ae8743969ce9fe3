' Turns one or more fiscal-note XMLs into a printable document: a PDF DANFE for regular notes, a
' PDF for service notes (NFSe) built from embedded images or attached PDFs, or an HTML receipt for
' NFCe. GerarDANFE_XML loads every XML into lstNotas, then dispatches on the type of the first
' note to GerarDANFENormal, GerarDANFSe or GerarDANFCe. The PDF paths run twice: a counting pass
' with bContarPaginas set, in which the page handlers only tally pages per note, then a real pass
' that reuses those totals to print "page n/total". Page frames come from PaginaDANFE or
' PaginaNFSe, which InicializaPDF wires to the creator's StartNewPage event, and iNotaAtual
' selects the note every helper reads through NotaAtual and ItemAtual. Output path, product-area
' bounds and the merge list all live in fields, so calls on one instance must not overlap.
Option Explicit On

Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.EstruturaNFe

Namespace Quadatro.Recursos.Faturamento.NFE.Util

    ''' <summary>
    ''' Gera o DANFE (PDF ou HTML) a partir do XML da nota fiscal.
    ''' </summary>
    <System.Security.SecuritySafeCritical>
    Partial Public NotInheritable Class GeraDANFE

        ''' <summary>
        ''' Name fragments swapped inside the output path when the first note is an NFCe: every
        ''' occurrence of the base name is replaced, ignoring case, by the NFCe name, both in the
        ''' internal path and in the file name handed back to the caller.
        ''' </summary>
        Public Const Arquivo_ModeloNFCeBase As String = "nfce-base.htm"
        ''' <summary>
        ''' Paired with the base name above; only the NFCe branch of GerarDANFE_XML uses the pair.
        ''' </summary>
        Public Const Arquivo_ModeloNFCe As String = "nfce.htm"

        'Configurações do Emissor
        Private mVersaoAplicativo As String
        ''' <summary>
        ''' Backing field for PermiteIncluirEAN. When True and a note has a product with EAN, the
        ''' PDF grid gains a 20 mm EAN column cut from the description, and the NFCe receipt prints
        ''' an "EAN:" line under each description that has one.
        ''' </summary>
        Private mPermiteIncluirEAN As Boolean
        'Objeto para geração do DANFE em PDF
        Private WithEvents oPDF As NORRARA.PDF.PDFCreator
        'Arquivos PDF de NFSe a serem unidos ao PDF final
        Private lstArquivosPdf As List(Of NORRARA.PDF.PDFSplit.PdfBookmarkInfo)
        'Controle do array de XMLs(Lote de Nota Fiscal)
        Private lstNotas As List(Of NotaDANFE)
        'Número da Nota no Array de Notas
        'Obs.: Se a nota completa a ser impressa for a terceira
        'do array, o conteúdo será notas(2). (pois a contagem se
        'inicia em zero)
        Private iNotaAtual As Integer
        ''' <summary>
        ''' Holds the viewer choice only while oPDF is Nothing; once a creator exists,
        ''' AbrirPDFViewer reads and writes the creator's PDFView flag instead, and InicializaPDF
        ''' copies that flag into each replacement creator.
        ''' </summary>
        Private bAbrirPDFViewer As Boolean
        'Posição e altura da área de produtos
        Private dTopoProdutos, dAlturaProdutos As Double
        'Contador de páginas
        Private iTotalPaginas As Integer
        'Indica a passagem de contagem de páginas
        Private bContarPaginas As Boolean
        'Arquivo de saída
        Private sArquivoPDF As String
        ''' <summary>
        ''' Emitter configuration given to the constructor. Its document number, compared
        ''' digits-only with each note's emitter, decides whether the logo is printed and which
        ''' watermark appears; it also supplies decimal places for quantity and unit price, the logo
        ''' path, and the NFCe token and CSC for the QR code. GerarDANFE_XML reads it at once, so it
        ''' must not be Nothing.
        ''' </summary>
        Private oEmissor As NFeUtil.ConfigEmissorNFe

#Region " Página Inicial "

        ''' <summary>
        ''' Construtor base da classe
        ''' </summary>
        Public Sub New(ByRef DadosEmissor As NFeUtil.ConfigEmissorNFe)
            ' Defaults: version "1.0" printed under the additional-data box, EAN column off,
            ' viewer off. A general creator wired to PaginaDANFE is created right away, so the
            ' viewer flag and the first DANFE run have a creator to work on.
            VersaoAplicativo = "1.0"
            PermiteIncluirEAN = False
            lstArquivosPdf = New List(Of NORRARA.PDF.PDFSplit.PdfBookmarkInfo)
            bAbrirPDFViewer = False
            oEmissor = Nothing
            oEmissor = DadosEmissor
            InicializaPDF(TiposNFe.Outros)
        End Sub

        ''' <summary>
        ''' Retorna ou configura exibição do PDF ao final da geração
        ''' </summary>
        Public Property AbrirPDFViewer() As Boolean
            Get
                ' Delegates to the live creator when there is one, so the value reported is the
                ' one the creator holds, not the possibly stale field.
                If oPDF Is Nothing Then Return bAbrirPDFViewer
                Return oPDF.PDFView
            End Get
            Set(ByVal value As Boolean)
                ' Same split as the getter: before a creator exists the choice is parked in the
                ' field.
                If oPDF Is Nothing Then
                    bAbrirPDFViewer = value
                Else
                    oPDF.PDFView = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Retorna ou configura a versão do aplicativo de emissão
        ''' </summary>
        Public Property VersaoAplicativo() As String
            Get
                Return mVersaoAplicativo
            End Get
            Set(ByVal value As String)
                mVersaoAplicativo = value
            End Set
        End Property

        ''' <summary>
        ''' Retorna ou configura a exibição de EAN
        ''' </summary>
        Public Property PermiteIncluirEAN() As Boolean
            Get
                Return mPermiteIncluirEAN
            End Get
            Set(ByVal value As Boolean)
                mPermiteIncluirEAN = value
            End Set
        End Property

#End Region

#Region " Geração de DANFE "

        ''' <summary>
        ''' Gera o DANFE de um XML
        ''' </summary>
        Public Function GerarDANFE_XML(ByVal sConteudoXML_NFe As String, _
                                       Optional ByRef sNomeArquivoPDF As String = "", _
                                       Optional ByVal bVisualizarPDF As Boolean = True, _
                                       Optional ByVal sXmlCancelamento As String = "", _
                                       Optional ByVal sXmlDPEC As String = "", _
                                       Optional ByRef sErrosRetorno As String = "") As Boolean

            ' Wraps the single XML and its event XMLs in one-element arrays. An empty cancellation
            ' or DPEC string therefore arrives as an array holding "", which the batch overload
            ' hands to the loader as "no event".
            Dim sXmls_NFe As String() = {sConteudoXML_NFe}
            Dim sXmls_Cancelamento As String() = {sXmlCancelamento}
            Dim sXmls_DPEC As String() = {sXmlDPEC}

            ' sNomeArquivoPDF is passed ByRef through both levels, so it comes back holding the
            ' generated temp path when the caller left it empty.
            Return GerarDANFE_XML(sXmls_NFe, sNomeArquivoPDF, bVisualizarPDF, sXmls_Cancelamento, sXmls_DPEC, sErrosRetorno)

        End Function

        ''' <summary>
        ''' Gera o DANFE para um array de Xmls
        ''' </summary>
        Public Function GerarDANFE_XML(ByVal sConteudoXML_NFe As String(), _
                                       Optional ByRef sNomeArquivoPDF As String = "", _
                                       Optional ByVal bVisualizarPDF As Boolean = True, _
                                       Optional ByVal sConteudoXML_NFe_Cancelamento As String() = Nothing, _
                                       Optional ByVal sConteudoXML_NFe_DPEC As String() = Nothing, _
                                       Optional ByRef sErrosRetorno As String = "") As Boolean

            ' Batch entry point. Every XML must load; the first that fails empties the list,
            ' nothing is produced and the loader's message is left in sErrosRetorno. When given,
            ' the cancellation and DPEC arrays are read at the same index as the note array, so
            ' element i belongs to note i and each array must be at least as long. Returns True
            ' only when the chosen generator finishes its real pass.
            Dim oItem As NotaDANFE
            Dim i As Integer
            Dim bRetorno As Boolean
            Dim sArquivoTemp As String

            'Filtra XMLs validos para carregar
            Dim oCarrega As New CarregaXmlNFe(oEmissor.EmitenteDoc1)

            'Informações gerais do PDF gerado
            If oPDF Is Nothing Then InicializaPDF(TiposNFe.Outros)
            ' The caller's viewer choice is stored on the creator before any rebuild;
            ' InicializaPDF copies PDFView forward, so the NFSe and DANFE paths keep it after
            ' recreating the creator.
            oPDF.PDFView = bVisualizarPDF

            'Arquivo aonde será gerado o PDF
            If Trim(sNomeArquivoPDF) = String.Empty Then
                ' With no name given, temp names with the "xDANFE" prefix are requested until one
                ' does not already exist on disk.
                sArquivoTemp = NORRARA.Arquivos.RetornaNovoArquivoTemp("xDANFE", ".pdf")
                ' Repeats until the name is free, so an existing file is never overwritten by an
                ' automatic name.
                While NORRARA.Arquivos.ArquivoExiste(sArquivoTemp, False)
                    sArquivoTemp = NORRARA.Arquivos.RetornaNovoArquivoTemp("xDANFE", ".pdf")
                End While
                ' The chosen name is both the internal target and the value returned to the caller
                ' through the ByRef parameter.
                sArquivoPDF = sArquivoTemp
                sNomeArquivoPDF = sArquivoPDF
            Else
                ' A caller-supplied path is used as given; an existing file there is written over
                ' by the creator or by the HTML writer.
                sArquivoPDF = sNomeArquivoPDF
            End If

            'Variaveis de controle de método
            bRetorno = False

            'Cria / Recria array de xmls de Nota Fiscal
            lstNotas = New List(Of NotaDANFE)
            ' Entries from an earlier call are discarded so NFSe PDFs of a previous batch are not
            ' merged into this one.
            lstArquivosPdf.Clear()

            'XMLs de Eventos
            Dim sXmlCancelamento, sXmlDPEC As String

            'Filtra por uma nota fiscal valida para geração de DANFE
            For i = 0 To sConteudoXML_NFe.Count - 1
                'Objeto de XML de Nota Fiscal
                Dim oNota As NFeNotaFiscal = Nothing
                ' Reset per note so a note without a matching event XML is not loaded with the
                ' previous note's cancellation or DPEC text.
                sXmlCancelamento = String.Empty
                sXmlDPEC = String.Empty
                If (sConteudoXML_NFe_Cancelamento IsNot Nothing) AndAlso (sConteudoXML_NFe_Cancelamento.Count > 0) Then
                    ' An empty array or Nothing means no events for any note; otherwise element i
                    ' is taken for note i.
                    sXmlCancelamento = sConteudoXML_NFe_Cancelamento(i)
                End If
                If (sConteudoXML_NFe_DPEC IsNot Nothing) AndAlso (sConteudoXML_NFe_DPEC.Count > 0) Then
                    ' Same positional rule as the cancellation array.
                    sXmlDPEC = sConteudoXML_NFe_DPEC(i)
                End If
                'Carrega XML de Nota Fiscal
                If oCarrega.CarregaXml(sConteudoXML_NFe(i), oNota, sErrosRetorno, False, sXmlCancelamento, sXmlDPEC) Then
                    ' Each loaded note is wrapped with its raw XML, kept because the NFSe path
                    ' reads the embedded image and PDF tags straight from the text rather than
                    ' from the parsed object.
                    oItem = New NotaDANFE
                    oItem.NotaFiscal = oNota
                    oItem.XmlOriginal = sConteudoXML_NFe(i)
                    ' Document type comes from the loaded header. Only the first note's type is
                    ' checked later, so a mixed batch is rendered entirely by the generator of its
                    ' first note.
                    oItem.TipoDocumento = oItem.NotaFiscal.Cabecalho.TipoXmlNFe
                    'Verifica se nota possui QrCode
                    Dim sQrCode1, sQrCode2 As String
                    sQrCode1 = String.Empty
                    sQrCode2 = String.Empty
                    Dim sXml As String = sConteudoXML_NFe(i)
                    Dim sQrCodeErro As String = String.Empty
                    ' QR-code parameters are derived from the raw XML once, here, and stored on
                    ' the item; GerarDANFCe passes them to the QR image builder. Errors from this
                    ' step go to a local string that is not reported.
                    FuncoesNFe.QrCodeGeraChavesXml(sXml, sQrCode1, sQrCode2, sQrCodeErro)
                    oItem.QrCodeParam1 = sQrCode1
                    oItem.QrCodeParam2 = sQrCode2
                    'Indexa para impressão de DANFSE(Paisagem) e DANFE(Retrato)
                    If oItem.TipoDocumento = TiposNFe.NFSe Then
                        If InStr(1, oItem.XmlOriginal, "true", CompareMethod.Text) > 0 Then
                            oItem.Layout = OrientacaoPagina.Paisagem
                        Else
                            oItem.Layout = OrientacaoPagina.Retrato
                        End If
                    End If
                    'Adiciona XML de Nota Fiscal
                    lstNotas.Add(oItem)
                Else
                    ' All-or-nothing: one bad XML aborts the batch; the emptied list makes the
                    ' Count check below skip generation, so the method returns False.
                    lstNotas.Clear()
                    Exit For
                End If
            Next

            'Procede geração de PDF
            If lstNotas.Count > 0 Then

                ' Two-pass generation. The first call runs with bContarPaginas True, so the page
                ' handlers only count pages per note into TotalPaginas and the creator is rebuilt
                ' at the end, discarding that draft. The second call, with the flag False, draws
                ' again using those totals and writes the file.
                bContarPaginas = True
                If lstNotas(0).TipoDocumento = TiposNFe.NFSe Then
                    ' The counting pass has no path that returns False, so the real pass runs
                    ' whenever counting finishes; exceptions thrown from PaginaNFSe propagate to
                    ' the caller instead of becoming a False result.
                    If GerarDANFSe() Then
                        bContarPaginas = False
                        bRetorno = GerarDANFSe()
                    Else
                        bContarPaginas = False
                        bRetorno = False
                    End If
                ElseIf lstNotas(0).TipoDocumento = TiposNFe.NFCe Then
                    ' NFCe is rendered once to HTML with no counting pass; the flag is cleared
                    ' first because GerarDANFCe writes its file only when bContarPaginas is False.
                    sArquivoPDF = Replace(sArquivoPDF, Arquivo_ModeloNFCeBase, Arquivo_ModeloNFCe, 1, -1, CompareMethod.Text)
                    sNomeArquivoPDF = Replace(sNomeArquivoPDF, Arquivo_ModeloNFCeBase, Arquivo_ModeloNFCe, 1, -1, CompareMethod.Text)
                    bContarPaginas = False
                    bRetorno = GerarDANFCe()
                ElseIf GerarDANFENormal() Then
                    bContarPaginas = False
                    bRetorno = GerarDANFENormal()
                Else
                    bContarPaginas = False
                    bRetorno = False
                End If

            End If

            ' Returns False without generating when the batch is empty or any XML failed to load.
            oCarrega = Nothing
            Return bRetorno

        End Function

        ''' <summary>
        ''' Gera o DANFE a partir de um arquivo XML
        ''' </summary>
        Public Function GerarDANFE_ArquivoXML(ByVal sArquivoXML_NFe As String, _
                                              Optional ByRef sNomeArquivoPDF As String = "", _
                                              Optional ByVal bVisualizarPDF As Boolean = True, _
                                              Optional ByVal XmlCancelamento As String = "", _
                                              Optional ByVal XmlDPEC As String = "", _
                                              Optional ByRef ErrosRetorno As String = "") As Boolean

            Dim bRetorno As Boolean = False
            Dim sConteudoXml As String

            ' Reads the note file into text. The cancellation argument is also treated as a file
            ' path and replaced by that file's contents, while the DPEC argument is passed on
            ' unchanged as XML text.
            sConteudoXml = NORRARA.Arquivos.LerArquivoTexto(sArquivoXML_NFe, True, Nothing, String.Empty, False)
            XmlCancelamento = NORRARA.Arquivos.LerArquivoTexto(XmlCancelamento, True, Nothing, String.Empty, False)

            ' An empty or whitespace-only file skips generation entirely and the method returns
            ' False without touching the output path or the creator.
            If Trim(sConteudoXml) <> String.Empty Then
                Dim sXmls_NFe As String() = {sConteudoXml}
                Dim sXmls_Cancelamento As String() = {XmlCancelamento}
                Dim sXmls_DPEC As String() = {XmlDPEC}
                ' From here the flow is the batch overload with a one-element batch.
                bRetorno = GerarDANFE_XML(sXmls_NFe, sNomeArquivoPDF, bVisualizarPDF, sXmls_Cancelamento, sXmls_DPEC, ErrosRetorno)
            End If

            Return bRetorno

        End Function

        ''' <summary>
        ''' Gera o PDF das notas fiscais de serviço
        ''' </summary>
        Private Function GerarDANFSe() As Boolean

            ' Rebuilds the creator with PaginaNFSe as the StartNewPage handler, replacing the
            ' PaginaDANFE wiring made earlier, and restarts from the first note.
            InicializaPDF(TiposNFe.NFSe)
            ' iNotaAtual must be 0 before the title and first page, since NotaAtual and ItemAtual
            ' read through it.
            iNotaAtual = 0
            ConfiguraPDF()
            oPDF.SetOrientation(NORRARA.PDF.PDFCreator.PDFOrientation.Portrait)
            If lstNotas.Count <= 1 Then
                ' A single note is titled "number/series"; a batch uses the first note's series
                ' with the first and last numbers in list order.
                oPDF.PDFTitle = "NFSe Número " & CStr(NotaAtual().Cabecalho.NumeroNF) & "/" & NotaAtual().Cabecalho.SerieNF
            Else
                oPDF.PDFTitle = "NFSe Série '" & NotaAtual().Cabecalho.SerieNF & "', Número Inicial " & CStr(lstNotas(0).NotaFiscal.Cabecalho.NumeroNF) & ", Número Final " & CStr(lstNotas(lstNotas.Count - 1).NotaFiscal.Cabecalho.NumeroNF)
            End If
            ' The first note's first page is drawn explicitly after BeginDoc; later notes are
            ' handled in the loop below.
            oPDF.PDFBeginDoc()
            oPDF.SetBookmark("NFSe", 0)
            PaginaNFSe()

            Dim aArquivos As NORRARA.PDF.PDFSplit.PdfBookmarkInfo()
            Dim i, j As Integer
            Dim iPaginasGeradas As Integer
            Dim bTemArquivos, bVisualizar As Boolean
            Dim sArquivoJuncao As String

            ' Index 0 was drawn before the loop, so only later notes act. A portrait predecessor's
            ' page is closed first; a landscape note then draws itself directly with PaginaNFSe,
            ' while a portrait note opens a page through PDFNewPage and the StartNewPage handler.
            For i = 0 To lstNotas.Count - 1
                If i > 0 Then
                    If lstNotas(i - 1).Layout = OrientacaoPagina.Retrato Then
                        oPDF.PDFEndPage()
                    End If
                    iNotaAtual = i
                    ' Records the page number reached so far; PaginaNFSe subtracts it to get this
                    ' note's page count and its page index for bookmarks.
                    ItemAtual().PaginaInicial = oPDF.PDFPageNumber
                    If lstNotas(i).Layout = OrientacaoPagina.Paisagem Then
                        PaginaNFSe()
                    Else
                        oPDF.PDFNewPage()
                    End If
                End If
            Next

            ' Counting pass: PaginaNFSe has stored the totals, so the draft creator is thrown away
            ' and a fresh one is built for the real pass.
            If bContarPaginas Then
                InicializaPDF(TiposNFe.NFSe)
            Else
                ' Pages drawn into the creator are the notes that came as images; each note with
                ' an attached PDF was saved to its own file instead. Example: 3 notes, 2 with
                ' attached PDFs, leaves 1 drawn page.
                iPaginasGeradas = lstNotas.Count - lstArquivosPdf.Count
                bTemArquivos = lstArquivosPdf.Count > 0
                bVisualizar = oPDF.PDFView
                If iPaginasGeradas > 0 Then
                    ' When attached PDFs will be merged, the viewer is kept off at EndDoc and the
                    ' merged file is opened afterwards, so only the final document is shown.
                    oPDF.PDFView = bVisualizar AndAlso Not bTemArquivos
                    oPDF.PDFEndPage()
                    oPDF.PDFEndDoc()
                Else
                    ' Every note came as an attached PDF, so no own document is written; the
                    ' creator is dropped and the next GerarDANFE_XML call rebuilds it because oPDF
                    ' is Nothing.
                    oPDF = Nothing
                End If
                If bTemArquivos Then
                    aArquivos = lstArquivosPdf.ToArray()
                    If iPaginasGeradas > 0 Then
                        ' Grows the array by one and shifts every entry right so the generated
                        ' file becomes the first document of the merge. Example: [a, b] becomes
                        ' [gen, a, b].
                        ReDim Preserve aArquivos(aArquivos.Count)
                        For j = aArquivos.Count - 1 To 1 Step -1
                            aArquivos(j) = aArquivos(j - 1)
                        Next
                        ' The generated file gets an empty Id, while each attached PDF carries its
                        ' note number as Id.
                        aArquivos(0) = New NORRARA.PDF.PDFSplit.PdfBookmarkInfo With {.File = sArquivoPDF, .Id = String.Empty}
                    End If
                    ' The join writes to a sibling ".tmp" file, then the original is deleted and
                    ' the merged file renamed over it; a failed rename returns False, leaving the
                    ' merged content only in the ".tmp" file.
                    sArquivoJuncao = sArquivoPDF & ".tmp"
                    NORRARA.PDF.PDFSplit.Join(aArquivos, sArquivoJuncao, "NFSe")
                    NORRARA.Arquivos.ApagarArquivo(sArquivoPDF, False, True)
                    If Not NORRARA.Arquivos.RenomearArquivo(sArquivoJuncao, sArquivoPDF) Then
                        Return False
                    End If
                End If
                ' Opens the merged file through the shell, since the creator's own viewing was
                ' switched off above.
                If bVisualizar AndAlso bTemArquivos Then
                    NORRARA.Geral.ExecutarCMD(sArquivoPDF)
                End If
            End If

            Return True

        End Function

        ''' <summary>
        ''' Gera o PDF das notas fiscais eletrônicas
        ''' </summary>
        Private Function GerarDANFENormal() As Boolean

            ' Lays out the DANFE pages. The explicit PaginaDANFE call draws the first note's
            ' frame, and each PDFNewPage raises StartNewPage so the handler draws later frames;
            ' this method fills product rows into the area PaginaDANFE leaves in dTopoProdutos and
            ' dAlturaProdutos. It runs on whatever creator is current and ends either by
            ' rebuilding it (counting pass) or by writing the file.
            iNotaAtual = 0
            ConfiguraPDF()
            oPDF.SetOrientation(NORRARA.PDF.PDFCreator.PDFOrientation.Portrait)
            If lstNotas.Count <= 1 Then
                oPDF.PDFTitle = "NFe Número " & CStr(NotaAtual().Cabecalho.NumeroNF) & "/" & NotaAtual().Cabecalho.SerieNF
            Else
                oPDF.PDFTitle = "NFe Série '" & NotaAtual().Cabecalho.SerieNF & "', Número Inicial " & CStr(lstNotas(0).NotaFiscal.Cabecalho.NumeroNF) & ", Número Final " & CStr(lstNotas(lstNotas.Count - 1).NotaFiscal.Cabecalho.NumeroNF)
            End If
            oPDF.PDFBeginDoc()
            oPDF.SetBookmark("DANFE", 0)
            ' The first page must be drawn before any row, because rows read dTopoProdutos and
            ' dAlturaProdutos that this call sets.
            PaginaDANFE()

            Dim iProduto As Integer
            Dim dAlturaLinha, dPosY, dMargemX As Double
            Dim sValor As String
            Dim dAlturaTexto As Double
            Dim iNota, iLarguraDescricao As Integer
            Dim dPosFinal As Double
            Dim iLarguraEAN As Integer

            For iNota = 0 To lstNotas.Count - 1
                ' Each later note closes the previous page, records the page reached as its start,
                ' and opens a new page; the handler then sees a page offset of 1 and draws the
                ' full first-page layout for this note.
                If iNota > 0 Then
                    oPDF.PDFEndPage()
                    iNotaAtual = iNota
                    ItemAtual().PaginaInicial = oPDF.PDFPageNumber
                    oPDF.PDFNewPage()
                End If
                ' Rows start below the grid headings: the grid top plus one text height plus 3 mm,
                ' using dTopoProdutos as the handler left it for the current page.
                dPosY = dTopoProdutos + oPDF.PDFTextHeight + 3
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 7)
                ' The EAN column is 20 mm when enabled and any product of this note has an EAN; it
                ' is taken from the 54 mm description column, so descriptions then wrap at 34 mm
                ' and the EAN cell starts 34 mm to the right of the description cell.
                iLarguraEAN = If(PermiteIncluirEAN AndAlso NotaAtual().AlgunProdutoTemEAN(), 20, 0)
                iLarguraDescricao = 54 - iLarguraEAN
                For iProduto = 0 To NotaAtual().TotalProdutos - 1
                    ' Normalises the complement so it prints under the description: pipes become
                    ' line breaks and a leading break is added. These edits write into the shared
                    ' note object, and both passes see the same object, so the leading-break test
                    ' and the "FCI:"/"ANP:" presence tests keep the second pass from adding the
                    ' text twice.
                    NotaAtual().ListaProdutos(iProduto).Produto.Complemento = Replace(NotaAtual().ListaProdutos(iProduto).Produto.Complemento, "|", vbCrLf)
                    If Trim(NotaAtual().ListaProdutos(iProduto).Produto.Complemento) <> String.Empty AndAlso Left(NotaAtual().ListaProdutos(iProduto).Produto.Complemento, 2) <> vbCrLf Then
                        NotaAtual().ListaProdutos(iProduto).Produto.Complemento = vbCrLf & NotaAtual().ListaProdutos(iProduto).Produto.Complemento
                    End If
                    ' Appends "FCI: " plus the number on its own line unless that exact text is
                    ' already present; a break is inserted only when the complement does not
                    ' already end with one. Example: complement CRLF+"Lote 5" with FCI "ABC"
                    ' becomes CRLF+"Lote 5"+CRLF+"FCI: ABC".
                    If Trim(NotaAtual().ListaProdutos(iProduto).Produto.NumeroFCI) <> String.Empty AndAlso InStr(NotaAtual().ListaProdutos(iProduto).Produto.Complemento, "FCI: " & NotaAtual().ListaProdutos(iProduto).Produto.NumeroFCI) = 0 Then
                        NotaAtual().ListaProdutos(iProduto).Produto.Complemento = NotaAtual().ListaProdutos(iProduto).Produto.Complemento & If(Right(NotaAtual().ListaProdutos(iProduto).Produto.Complemento, 2) <> vbCrLf, vbCrLf, String.Empty) & "FCI: " & NotaAtual().ListaProdutos(iProduto).Produto.NumeroFCI
                    End If
                    ' ANP code is appended by the same rule, after the FCI line when both exist.
                    If Trim(NotaAtual().ListaProdutos(iProduto).Produto.CodigoANP) <> String.Empty AndAlso InStr(NotaAtual().ListaProdutos(iProduto).Produto.Complemento, "ANP: " & NotaAtual().ListaProdutos(iProduto).Produto.CodigoANP) = 0 Then
                        NotaAtual().ListaProdutos(iProduto).Produto.Complemento = NotaAtual().ListaProdutos(iProduto).Produto.Complemento & If(Right(NotaAtual().ListaProdutos(iProduto).Produto.Complemento, 2) <> vbCrLf, vbCrLf, String.Empty) & "ANP: " & NotaAtual().ListaProdutos(iProduto).Produto.CodigoANP
                    End If
                    ' Single-row height is the current text height minus 4 mm; a row grows to the
                    ' wrapped text height when that is taller.
                    dAlturaLinha = oPDF.PDFTextHeight - 4
                    ' Height of description plus complement when wrapped at the description width,
                    ' converted to the creator's scale, at font size 7; long texts push the next
                    ' row down by this amount.
                    dAlturaTexto = oPDF.CalculaAlturaTextoPDF(NotaAtual().ListaProdutos(iProduto).Produto.Descricao & NotaAtual().ListaProdutos(iProduto).Produto.Complemento, Math.Round(oPDF.CalcOnScaleMM(iLarguraDescricao), 4), 7, True, 3)
                    ' A taxable unit that differs from the commercial unit adds a second line with
                    ' taxable unit, quantity and unit price, so the row must be at least two line
                    ' heights tall.
                    Dim bUnidadeTrib As Boolean = Not String.IsNullOrWhiteSpace(NotaAtual().ListaProdutos(iProduto).Produto.UnidadeTrib) AndAlso NotaAtual().ListaProdutos(iProduto).Produto.UnidadeTrib <> NotaAtual().ListaProdutos(iProduto).Produto.Unidade
                    If bUnidadeTrib Then
                        dAlturaTexto = Math.Max(dAlturaTexto, dAlturaLinha * 2)
                    End If
                    ' dPosFinal is the bottom of this row; testing it before drawing lets a row
                    ' that would cross the grid's end move whole to a new page.
                    If dAlturaTexto > dAlturaLinha Then
                        dPosFinal = dPosY + dAlturaTexto
                    Else
                        dPosFinal = dPosY + dAlturaLinha
                    End If
                    'Quebra de página
                    If dPosFinal >= dTopoProdutos + dAlturaProdutos - 2 Then
                        ' Breaks when the row bottom reaches within 2 mm of the grid bottom. The
                        ' new page's handler recomputes dTopoProdutos and dAlturaProdutos for a
                        ' continuation page, so dPosY restarts from that new top, and the font is
                        ' set again because the handler leaves 8 points.
                        oPDF.PDFEndPage()
                        oPDF.PDFNewPage()
                        dPosY = dTopoProdutos + oPDF.PDFTextHeight + 3
                        oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 7)
                    End If
                    ' Cell positions are fixed millimetre offsets laid against the column lines
                    ' PaginaDANFE draws; moving a column means changing both places.
                    oPDF.PDFCell(NotaAtual().ListaProdutos(iProduto).Produto.Codigo, dMargemX + 1 + 1.5, dPosY, 30, dAlturaLinha, String.Empty, 3)
                    oPDF.PDFCell(NotaAtual().ListaProdutos(iProduto).Produto.Descricao & NotaAtual().ListaProdutos(iProduto).Produto.Complemento, dMargemX + 1 + 21.5, dPosY, iLarguraDescricao, dAlturaLinha, String.Empty, 3)
                    If PermiteIncluirEAN AndAlso Not String.IsNullOrWhiteSpace(NotaAtual().ListaProdutos(iProduto).Produto.EAN) Then
                        ' Printed only when the column is enabled and this product has an EAN;
                        ' products without one leave the cell empty.
                        oPDF.PDFCell(NotaAtual().ListaProdutos(iProduto).Produto.EAN, dMargemX + 1 + 21.5 + iLarguraDescricao, dPosY, iLarguraEAN, dAlturaLinha, String.Empty, 3)
                    End If
                    ' Fixed columns after the description start at offsets independent of the EAN
                    ' setting, since the EAN only narrows the description.
                    oPDF.PDFCell(NotaAtual().ListaProdutos(iProduto).Produto.CF, dMargemX + 1 + 75, dPosY, 18, dAlturaLinha, String.Empty, 3)
                    oPDF.PDFCell(CStr(NotaAtual().ListaProdutos(iProduto).Imposto.ORIGEM_ICMS) & NotaAtual().ListaProdutos(iProduto).Imposto.CST_ICMS, dMargemX + 1 + 87.5, dPosY, 9, dAlturaLinha, String.Empty, 3)
                    oPDF.PDFCell(NotaAtual().ListaProdutos(iProduto).Produto.CFOP, dMargemX + 1 + 94, dPosY, 10, dAlturaLinha, String.Empty, 3)
                    oPDF.PDFCell(NotaAtual().ListaProdutos(iProduto).Produto.Unidade, dMargemX + 1 + 100.5, dPosY, 10, dAlturaLinha, String.Empty, 3)
                    ' Second-line values for the taxable unit sit one row height lower, in the
                    ' same columns as the commercial values.
                    If bUnidadeTrib Then
                        oPDF.PDFCell(NotaAtual().ListaProdutos(iProduto).Produto.UnidadeTrib, dMargemX + 1 + 100.5, dPosY + dAlturaLinha, 10, dAlturaLinha, String.Empty, 3)
                    End If
                    'Quantidade
                    sValor = NORRARA.Formatacao.Formata_Numeros(NotaAtual().ListaProdutos(iProduto).Produto.Quantidade, CShort(oEmissor.DecimaisQuantidade))
                    ' Numeric cells switch to right alignment and back to left after each value,
                    ' because alignment is creator state that the next text cell would otherwise
                    ' inherit.
                    oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalRight)
                    oPDF.PDFCell(sValor, dMargemX - 1 + 106.5, dPosY, 18, dAlturaLinha, String.Empty, 3)
                    If bUnidadeTrib Then
                        oPDF.PDFCell(NORRARA.Formatacao.Formata_Numeros(NotaAtual().ListaProdutos(iProduto).Produto.QuantidadeTrib, CShort(oEmissor.DecimaisQuantidade)), dMargemX - 1 + 106.5, dPosY + dAlturaLinha, 18, dAlturaLinha, String.Empty, 3)
                    End If
                    oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalLeft)
                    'Valor Unitário
                    sValor = NORRARA.Formatacao.Formata_Numeros(NotaAtual().ListaProdutos(iProduto).Produto.ValorUnitario, CShort(oEmissor.DecimaisPreco))
                    oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalRight)
                    oPDF.PDFCell(sValor, dMargemX - 1 + 120.5, dPosY, 18, dAlturaLinha, String.Empty, 3)
                    If bUnidadeTrib Then
                        oPDF.PDFCell(NORRARA.Formatacao.Formata_Numeros(NotaAtual().ListaProdutos(iProduto).Produto.ValorUnitarioTrib, CShort(oEmissor.DecimaisPreco)), dMargemX - 1 + 120.5, dPosY + dAlturaLinha, 18, dAlturaLinha, String.Empty, 3)
                    End If
                    oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalLeft)
                    'Valor Total
                    sValor = NORRARA.Formatacao.Formata_Numeros(NotaAtual().ListaProdutos(iProduto).Produto.ValorTotal, 2)
                    oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalRight)
                    ' Totals and tax values always use two decimals, while quantity and unit price
                    ' follow the emitter's configured decimal places.
                    oPDF.PDFCell(sValor, dMargemX - 1 + 134.5, dPosY, 18, dAlturaLinha, String.Empty, 3)
                    oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalLeft)
                    'Base do ICMS
                    sValor = NORRARA.Formatacao.Formata_Numeros(NotaAtual().ListaProdutos(iProduto).Imposto.BaseICMS, 2)
                    oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalRight)
                    oPDF.PDFCell(sValor, dMargemX - 1 + 148.5, dPosY, 18, dAlturaLinha, String.Empty, 3)
                    oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalLeft)
                    'Valor do ICMS
                    sValor = NORRARA.Formatacao.Formata_Numeros(NotaAtual().ListaProdutos(iProduto).Imposto.ValorICMS, 2)
                    oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalRight)
                    oPDF.PDFCell(sValor, dMargemX - 1 + 162.5, dPosY, 17, dAlturaLinha, String.Empty, 3)
                    oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalLeft)
                    'Valor do IPI
                    sValor = Trim(NORRARA.Formatacao.Formata_Numeros(NotaAtual().ListaProdutos(iProduto).Imposto.ValorIPI, 2))
                    oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalRight)
                    ' The IPI value is trimmed before printing, unlike the neighbouring columns.
                    oPDF.PDFCell(sValor, dMargemX - 1 + 175.5, dPosY, 17, dAlturaLinha, String.Empty, 3)
                    oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalLeft)
                    'Alíquota do ICMS
                    sValor = NORRARA.Formatacao.Formata_Numeros(NotaAtual().ListaProdutos(iProduto).Imposto.PICMS, 2)
                    oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalRight)
                    oPDF.PDFCell(sValor, dMargemX - 1 + 189.5, dPosY, 11, dAlturaLinha, String.Empty, 3)
                    oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalLeft)
                    'Alíquota do IPI
                    sValor = NORRARA.Formatacao.Formata_Numeros(NotaAtual().ListaProdutos(iProduto).Imposto.PIPI, 2)
                    oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalRight)
                    oPDF.PDFCell(sValor, dMargemX - 1 + 197.5, dPosY, 11, dAlturaLinha, String.Empty, 3)
                    oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalLeft)
                    ' Advances by the row's actual height, the same value used for the page-break
                    ' test, so rows never overlap.
                    If dAlturaTexto > dAlturaLinha Then
                        dPosY += dAlturaTexto
                    Else
                        dPosY += dAlturaLinha
                    End If
                Next
            Next

            ' End of counting pass: the creator holding the draft is replaced by a fresh one wired
            ' to PaginaDANFE, while iTotalPaginas and each note's TotalPaginas and PaginaInicial
            ' stay for the real pass.
            If bContarPaginas Then
                InicializaPDF(TiposNFe.NFe)
            Else
                oPDF.PDFEndPage()
                ' The real pass closes the last page and writes the file to the path set by
                ' ConfiguraPDF.
                oPDF.PDFEndDoc()
            End If

            Return True

        End Function

        Private Sub ConfiguraPDF()
            ' Resets the creator to A4 portrait in millimetres with zero margins, outline
            ' bookmarks on, thumbnails off and an 8-point narrow font; every offset in the drawing
            ' methods assumes these units and margins.
            oPDF.FileName = sArquivoPDF
            oPDF.SetFormatPage(NORRARA.PDF.PDFCreator.PDFFormatPage.A4)
            oPDF.SetOrientation(NORRARA.PDF.PDFCreator.PDFOrientation.Portrait)
            oPDF.SetUnit(NORRARA.PDF.PDFCreator.PDFUnitStr.MilimetrosMm)
            oPDF.ZoomMode = NORRARA.PDF.PDFCreator.PDFZoomMode.Inteiro
            oPDF.LayoutMode = NORRARA.PDF.PDFCreator.PDFLayoutMode.Continuo
            oPDF.PDFUseOutlines = True
            oPDF.PDFUseThumbs = False
            oPDF.SetTextColor(0)
            oPDF.SetDrawColor(&HFFFFFF)
            oPDF.SetLineColor(0)
            oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalLeft)
            oPDF.SetBorder(NORRARA.PDF.PDFCreator.PDFBorderValue.pdfbordBorda)
            oPDF.SetLineWidth(1.0)
            oPDF.FillBackground = False
            oPDF.SetLineStyle(NORRARA.PDF.PDFCreator.PDFStyleLgn.SolidoDrawMd)
            oPDF.SetLineWidth(1.0)
            oPDF.SetMargins(0, 0, 0, 0)
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)
            'Reinicia variável de controle de página
            If bContarPaginas Then
                ' The page counter restarts only in the counting pass; in the real pass the
                ' handlers no longer change it.
                iTotalPaginas = 0
            End If
        End Sub

#Region " NFSe "

        Private Sub PaginaNFSe()

            ' Draws one NFSe into the document or queues its attached PDF for merging. A base64
            ' PDF in the XML wins: in the real pass it is saved to a temp file, watermarked with
            ' the editor and added to lstArquivosPdf with the note number as Id, and nothing is
            ' drawn. Otherwise the base64 image is placed across the page. Throws when neither
            ' exists, or when only a PDF exists and decodes to nothing.
            Dim sPdfBase64, sImagemTemp, sImagemBase64, sPdf As String
            Dim sArquivoNFSe As String
            Dim oEditor As NORRARA.PDF.PDFEditor
            Dim oImagem As System.Drawing.Image
            Dim sArquivoJpeg As String

            'Adiciona Página
            If bContarPaginas Then
                ' Counting pass: TotalPaginas becomes the pages counted so far minus the page the
                ' note started after. Example: a note with PaginaInicial 2 reached on the third
                ' counted page gets 3 - 2 = 1.
                iTotalPaginas += 1
                ItemAtual().TotalPaginas = iTotalPaginas - ItemAtual().PaginaInicial
            End If

            'Tenta obter Imagem / PDF
            sImagemBase64 = Trim(NORRARA.XHtml.LerTag("<imgNFSe>", ItemAtual().XmlOriginal, , , False))
            ' Both tags are read from the raw XML kept on the item, not from the parsed note.
            sPdfBase64 = Trim(NORRARA.XHtml.LerTag("<fileCompPdfNFSe>", ItemAtual().XmlOriginal, , , False))
            ' Decoding happens before the checks so that an undecodable PDF can be told apart from
            ' a missing one.
            sPdf = NORRARA.Conversoes.ConverteDeBase64(sPdfBase64)

            ' No image and no PDF means the note cannot be shown; the exception aborts the whole
            ' batch.
            If sImagemBase64.Length <= 0 AndAlso sPdfBase64.Length <= 0 Then
                Throw New Exception("Não foi possível obter o PDF/Imagem da NFSe Nota Fiscal '" & CStr(ItemAtual().NotaFiscal.Cabecalho.NumeroNF) & "/" & ItemAtual().NotaFiscal.Cabecalho.SerieNF & "'.")
            End If
            ' A PDF tag that decodes empty is an error only when there is no image to fall back
            ' on.
            If sImagemBase64.Length <= 0 AndAlso sPdfBase64.Length > 0 AndAlso sPdf.Length <= 0 Then
                Throw New Exception("Não foi possível obter o PDF/Imagem da NFSe Nota Fiscal '" & CStr(ItemAtual().NotaFiscal.Cabecalho.NumeroNF) & "/" & ItemAtual().NotaFiscal.Cabecalho.SerieNF & "': O Conteúdo do PDF é inválido.")
            End If

            Dim aPdf, aImagem As Byte()
            Dim dLargura As Double

            'Verifica existencia de pdf anexado / Conteúdo do Pdf
            If sPdfBase64.Length > 0 AndAlso sPdf.Length > 0 Then
                ' In the counting pass an attached PDF adds nothing more and the method ends,
                ' since the page was already counted above.
                If Not bContarPaginas Then
                    'Grava o PDF da NFSe em arquivo temporário para ser unido ao final
                    sArquivoNFSe = NORRARA.Arquivos.RetornaNovoArquivoTemp("xPDFNFSe", ".pdf")
                    ' The decoded string is turned back into bytes for writing; a fresh temp name
                    ' per note keeps the files apart for the later join.
                    aPdf = NORRARA.Conversoes.ConverteStringParaBytes(sPdf)
                    NORRARA.Arquivos.GravarArquivoBinario(sArquivoNFSe, aPdf)
                    oEditor = New NORRARA.PDF.PDFEditor(sArquivoNFSe)
                    oEditor.AddLayer(0, "NFSe")
                    ImprimeMarcaDaguaEditor(oEditor)
                    ' The layer and watermark must be saved before the file goes on the merge
                    ' list, because the join reads it from disk.
                    oEditor.SaveAndClose()
                    oEditor = Nothing
                    ' Return skips the image branch and the bookmark; the note number travels as
                    ' the merge entry's Id instead.
                    lstArquivosPdf.Add(New NORRARA.PDF.PDFSplit.PdfBookmarkInfo With {.File = sArquivoNFSe, .Id = CStr(NotaAtual().Cabecalho.NumeroNF)})
                    Return
                End If
            Else
                'Grava imagem para dentro do pdf
                sImagemTemp = NORRARA.Conversoes.ConverteDeBase64(sImagemBase64)
                ' Decoded image bytes are written to a temp file so they can be loaded as a
                ' System.Drawing image and re-saved as JPEG before placing.
                aImagem = NORRARA.Conversoes.ConverteStringParaBytes(sImagemTemp)
                sImagemTemp = NORRARA.Arquivos.RetornaNovoArquivoTemp("xImgPDFNFSe", ".pdf")
                ' When the write fails nothing is drawn for this note, but the bookmark below is
                ' still set.
                If NORRARA.Arquivos.GravarArquivoBinario(sImagemTemp, aImagem) Then
                    oImagem = System.Drawing.Image.FromFile(sImagemTemp)
                    'Grava imagem comprimida para dentro do pdf
                    sArquivoJpeg = NORRARA.Arquivos.RetornaNovoArquivoTemp("img", ".pdf")
                    ' The image is placed 1 mm from the top-left and scaled to the page width
                    ' minus 2 mm; the cancellation watermark overprints it only for cancelled
                    ' notes.
                    If NORRARA.Imagens.GravarImagemJpeg(sArquivoJpeg, oImagem, 120) Then
                        dLargura = oPDF.PDFGetPageWidth_OnScale - 2
                        oPDF.PDFImage(sArquivoJpeg, 1, 1, dLargura)
                        If ItemAtual().NotaFiscal.Cabecalho.Info.SituacaoNF = NFeSituacaoNF.NFeSituacaoCancelada Then
                            ImprimeMarcaDagua()
                        End If
                    End If
                    ' Disposed whether or not the JPEG save succeeded, releasing the temp file
                    ' that Image.FromFile keeps open.
                    oImagem.Dispose()
                    oImagem = Nothing
                End If
                ' Single-note output bookmarks the page within the note; batches bookmark each
                ' note by its number.
                If lstNotas.Count <= 1 Then
                    oPDF.SetBookmark("Página " & CStr(oPDF.PDFPageNumber - ItemAtual().PaginaInicial), 1)
                    Return
                End If
                oPDF.SetBookmark(CStr(NotaAtual().Cabecalho.NumeroNF), 1)
            End If

        End Sub

#End Region

#Region " Modelo Normal "

        Private Sub PaginaDANFE()

            ' Draws the frame of one DANFE page for the current note; it is the StartNewPage
            ' handler and is also called directly for the first page. A note's first page gets the
            ' receipt stub, recipient, invoices, totals, carrier, volumes and additional-data box;
            ' later pages get only the header and a taller product grid. It sets dTopoProdutos and
            ' dAlturaProdutos for GerarDANFENormal and counts pages in the counting pass.
            Dim dY, dX As Double
            Dim sTexto As String
            Dim dAltura As Double
            Dim dLargura As Double
            Dim iDuplicata As Integer
            Dim dYBase As Double
            Dim sTipoContingencia As String
            Dim sObs As String
            Dim sCodigoBarras As String = String.Empty
            sObs = String.Empty
            Dim oImagem As System.Drawing.Image
            Dim sDataProtocolo As String()
            Dim sLogo As String
            Dim dAlturaObs As Double
            Dim oBarcode As New NORRARA.Barcode
            oImagem = Nothing

#Region " Cabeçalho "

            'Canhoto
            dY = 8

            'Adiciona Página
            If bContarPaginas Then
                ' Same page counting as PaginaNFSe: pages counted so far minus the page the note
                ' started after.
                iTotalPaginas += 1
                ItemAtual().TotalPaginas = iTotalPaginas - ItemAtual().PaginaInicial
            End If

            ' Watermarks are drawn first, so later text and boxes print over them.
            ImprimeMarcaDagua()

            ' An offset of at most 1 from PaginaInicial means this is the note's first page.
            If (oPDF.PDFPageNumber - ItemAtual().PaginaInicial) <= 1 Then

                ' Receipt stub: the text starts at 11 mm, and after the boxes and the dashed cut
                ' line dY ends at 27 mm, so a first page's header sits lower than a continuation
                ' page's, which starts at 8 mm.
                dY += 3 : dX = 3
                'Razao Social
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 5)
                oPDF.PDFTextOut("RECEBEMOS DE " & UCase(NotaAtual().Emitente.Nome) & " OS PRODUTOS/SERVIÇOS CONSTANTES DA NOTA FISCAL INDICADA AO LADO", dX + 1, dY)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)
                oPDF.PDFTextOut(NotaAtual().Terceiro.Nome, dX + 1, dY + 4)

                'Valor Total da Nota
                sTexto = "Total Faturado: R$ " & Trim(NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ValorTotalNF, 2))
                ' Right-aligned by hand: the text width at 8 points is subtracted from the stub's
                ' right edge.
                oPDF.PDFTextOut(sTexto, dX + 1 + 168 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY + 4)

                'Nota Fiscal
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 5)
                oPDF.PDFTextOut("NOTA FISCAL", dX + 182, dY + 1)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)
                oPDF.PDFTextOut("No " & Format(NotaAtual().Cabecalho.NumeroNF, "000.000.000"), dX + 170 + 1, dY + 5)

                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 5)
                dY += 7
                oPDF.PDFTextOut("FATURA", dX + 1, dY)
                oPDF.PDFTextOut("DUPLICATA", dX + 60 + 1, dY)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)
                oPDF.PDFTextOut("SERI: " & NotaAtual().Cabecalho.SerieNF, dX + 170 + 1, dY + 2)

                ' Steps back 9 mm so the rectangles enclose the text just written; the top stub
                ' boxes start at 9 mm.
                dY -= 9
                oPDF.SetLineWidth(0.1)
                oPDF.PDFDrawRectangle(dX, dY, 165, 7)
                oPDF.PDFDrawRectangle(dX + 165, dY, 39, 14)

                dY += 7
                oPDF.PDFDrawRectangle(dX, dY, 60, 7)
                oPDF.PDFDrawRectangle(dX, dY, 165, 7)

                'Linha de corte do canhoto
                dY += 9
                oPDF.SetLineStyle(NORRARA.PDF.PDFCreator.PDFStyleLgn.TracejadoDrawMd)
                ' Dashed line across 204 mm marks where the stub is cut off; the line style is set
                ' back to solid at once so later boxes are not dashed.
                oPDF.PDFDrawLineHor(dX, dY, 204)
                oPDF.SetLineStyle(NORRARA.PDF.PDFCreator.PDFStyleLgn.SolidoDrawMd)

                dY += 2
            End If

            'Logotipo do Emitente
            dX = 3

            ' The logo is printed only when the note's emitter document equals the configured
            ' emitter's, digits only, so another company's note never carries this logo; the file
            ' must also exist and have the extension "img".
            If NORRARA.Formatacao.So_Numeros(NotaAtual().Emitente.DOC1) = NORRARA.Formatacao.So_Numeros(oEmissor.EmitenteDoc1) Then
                sLogo = oEmissor.EmitenteLogo
                If Trim(sLogo) <> String.Empty Then
                    'IDLOGO = 25 mm
                    dLargura = 25
                    If LCase(Trim(NORRARA.Arquivos.RetornaExtensaoArquivo(sLogo))) = "img" AndAlso NORRARA.Arquivos.ArquivoExiste(sLogo, False) Then
                        oPDF.PDFImage(sLogo, dX + 1, dY + 1, dLargura)
                    End If
                End If
            End If

            ' dYBase anchors the header; the blocks below position themselves relative to it
            ' rather than to dY.
            dYBase = dY    'Guarda posição do quadro do cabeçalho
            dX = 26

            'Razão Social do Emitente
            dY = dY + oPDF.PDFTextHeight - 4
            dLargura = 64
            dAltura = 12
            ' Emitter name is upper-cased, bold 12 points and centred in a 64 × 12 mm cell that
            ' may wrap.
            sTexto = UCase(Trim(NotaAtual().Emitente.Nome))
            oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalCenter)
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 12, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
            oPDF.PDFCell(sTexto, dX, dY, dLargura, dAltura, String.Empty, 4)
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)
            oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalLeft)

            'Endereço do Emitente
            dX = 4
            dY += 16
            dLargura = 83
            dAltura = 12
            oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalCenter)
            ' One address line: street, number and complement, bairro only when not blank, city,
            ' UF and formatted CEP, then phone and lower-cased e-mail only when present; it wraps
            ' in an 83 × 12 mm centred cell.
            sTexto = Enderecos.MontaEndereco(NotaAtual().Emitente.Endereco.Rua, NotaAtual().Emitente.Endereco.Numero, NotaAtual().Emitente.Endereco.Complemento) & _
                   If(Trim(NotaAtual().Emitente.Endereco.Bairro) = String.Empty, String.Empty, ", " & NotaAtual().Emitente.Endereco.Bairro) & _
                   ", " & NotaAtual().Emitente.Endereco.Cidade & " - " & NotaAtual().Emitente.Endereco.UF & ", " & NORRARA.Formatacao.Formata_CEP(NotaAtual().Emitente.Endereco.CEP) & _
                   If(Trim(NotaAtual().Emitente.Endereco.Fone) = String.Empty, String.Empty, " Fone: " & NotaAtual().Emitente.Endereco.Fone) & _
                   If(Trim(NotaAtual().Emitente.Email) = String.Empty, String.Empty, " Email: " & LCase(Trim(NotaAtual().Emitente.Email)))
            oPDF.PDFCell(sTexto, dX, dY, dLargura, dAltura, String.Empty, 3)
            oPDF.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.pdfalLeft)

            ' Middle column with the DANFE title, entry/exit legend, number, series and page; each
            ' line steps by the text height minus a fixed 2 to 6 mm.
            dX = 90 : dY = dYBase + 3 + 1
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 12, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
            oPDF.PDFTextOut("DANFE", dX + 10, dY)
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)
            dY = dY + oPDF.PDFTextHeight - 4
            oPDF.PDFTextOut("Documento Auxiliar da", dX - 1, dY)
            dY = dY + oPDF.PDFTextHeight - 5
            oPDF.PDFTextOut("Nota Fiscal Eletrônica", dX - 1, dY)
            dY = dY + oPDF.PDFTextHeight - 4
            oPDF.PDFTextOut("0 - Entrada", dX + 4, dY)
            dY = dY + oPDF.PDFTextHeight - 5
            oPDF.PDFTextOut("1 - Saída", dX + 4, dY)
            dY = dY + oPDF.PDFTextHeight - 2
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 10, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
            oPDF.PDFTextOut("No " & Format(NotaAtual().Cabecalho.NumeroNF, "000.000.000"), dX + 5, dY)
            dY = dY + oPDF.PDFTextHeight - 6
            oPDF.PDFTextOut("SERI: " & NotaAtual().Cabecalho.SerieNF, dX + 8, dY)
            dY = dY + oPDF.PDFTextHeight - 6
            ' Page shown as "PAGE:01/03": current page minus the note's starting page, over
            ' TotalPaginas from the counting pass; both parts are zero-padded to two digits.
            oPDF.PDFTextOut("PAGE:" & NORRARA.Formatacao.ImpZeros(CStr(oPDF.PDFPageNumber - ItemAtual().PaginaInicial), 2) & "/" & NORRARA.Formatacao.ImpZeros(CStr(ItemAtual().TotalPaginas), 2), dX + 3, dY)

            'Controle do Fisco / Chave de Acesso
            dX = 128 : dY = dYBase + 3
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 6)
            oPDF.PDFTextOut("CONTROLE DO FISCO", dX, dY)
            dY += 15
            oPDF.PDFTextOut("CHAVE DE ACESSO", dX + 1, dY)
            dY = dY + oPDF.PDFTextHeight - 2
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 7, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
            ' Access key in dash-separated groups of four, from FormataChaveAcesso.
            oPDF.PDFTextOut(FormataChaveAcesso(), dX + 2, dY)
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)

            Dim sArquivoBarras, sArquivoChave As String

            ' The right header column depends on the emission type: DPEC and the default case
            ' print label lines, while FS and FS-DA build a second barcode from note fields.
            If NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoContingenciaDPEC Then
                dY = dY + oPDF.PDFTextHeight - 4
                oPDF.PDFTextOut("             N° de Registro DPEC", dX + 1, dY)
                dY = dY + oPDF.PDFTextHeight - 5
                oPDF.PDFTextOut("         CONSULTA DE AUTENTICIDADE NO SITE", dX + 1, dY)
                dY = dY + oPDF.PDFTextHeight - 5
            ElseIf NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoContingenciaFS Or _
            NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoContingenciaFSDA Then

                ' Seven fields in order: UF code padded to 2 digits, emission type padded to 2,
                ' emitter document digits padded to 14, the note total through the CNAB decimal
                ' formatter with 14 and 2, an ICMS flag and an ST flag (1 when the value is
                ' positive, 2 otherwise), and the day of emission padded to 2.
                Dim sCampos(6) As String
                'Código da UF
                sCampos(0) = NORRARA.Formatacao.ImpZeros(CStr(NotaAtual().Cabecalho.CodigoUF), 2)
                'Tipo de Emissão
                sCampos(1) = NORRARA.Formatacao.ImpZeros(CStr(NotaAtual().Cabecalho.TipoEmissao), 2)
                'CNPJ do Emitente
                sCampos(2) = NORRARA.Formatacao.ImpZeros(NORRARA.Formatacao.So_Numeros(NotaAtual().Emitente.DOC1), 14)
                'Total da NF
                sCampos(3) = Integracao.Bancos.CNAB.FormataDecimalArquivoCNAB(NotaAtual().Totais.ValorTotalNF, 14, 2)
                'Tem ICMS
                sCampos(4) = CStr(If(NotaAtual().Totais.ICMS.ValorICMS > 0, 1, 2))
                'Tem ICMS Retido por Substituição Tributária
                sCampos(5) = CStr(If(NotaAtual().Totais.ICMS.ValorICMSST > 0, 1, 2))
                'Dia da Emissão
                sCampos(6) = NORRARA.Formatacao.ImpZeros(CStr(NotaAtual().Cabecalho.DataEmissao.Day), 2)
                ' Fields are concatenated with no separator; the barcode image is generated from
                ' this string.
                sCodigoBarras = String.Concat(sCampos)
                'Gera imagem do código de barras 128 C
                oImagem = oBarcode.EAN128C(sCodigoBarras, 238, 9)
                ' When generation succeeds the image is saved as JPEG in the temp folder, named
                ' after the output file, and placed at 68 × 9 mm only if the save produced a file.
                If oImagem IsNot Nothing Then
                    sArquivoBarras = NORRARA.Arquivos.RetornaPastaTemp() & NORRARA.Arquivos.RetornaNomeArquivo(oPDF.FileName) & "_Barcode.img"
                    oImagem.Save(sArquivoBarras, System.Drawing.Imaging.ImageFormat.Jpeg)
                    oImagem.Dispose()
                    'Imprime código de barras
                    If NORRARA.Arquivos.ArquivoExiste(sArquivoBarras, False) Then
                        oPDF.PDFImage(sArquivoBarras, dX + 3.5, dY + 1 + 1, 68, 9)
                    End If
                End If
                'Dígito verificador do código de barras
                sCodigoBarras = sCodigoBarras & CStr(NORRARA.Digitos.CalculaDigitoBarras128(sCodigoBarras))
                ' The check digit appended above goes into the text printed in the protocol box;
                ' the three increments move dY by the same amount as the other branches.
                dY = dY + oPDF.PDFTextHeight - 4
                dY = dY + oPDF.PDFTextHeight - 5
                dY = dY + oPDF.PDFTextHeight - 5
            Else
                dY = dY + oPDF.PDFTextHeight - 4
                oPDF.PDFTextOut("             N° de Registro DPEC", dX + 1, dY)
                dY = dY + oPDF.PDFTextHeight - 5
                oPDF.PDFTextOut("         CONSULTA DE AUTENTICIDADE NO SITE", dX + 1, dY)
                dY = dY + oPDF.PDFTextHeight - 5
                oPDF.PDFTextOut("     www.sefaz.RO.gov.br/nfe", dX + 1, dY)
            End If

            ' The operation-nature row sits at dYBase + 37 mm; its right cell's label switches
            ' with the emission type the same way as the column above.
            dX = 3 : dY = dYBase + 37
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 6)
            oPDF.PDFTextOut("NATUREZA DA OPERAÇÃO", dX + 1, dY)
            If NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoContingenciaDPEC Then
                oPDF.PDFTextOut("PROTOCOLO DE AUTORIZAÇÃO DE USO", dX + 124 + 1, dY + 0.5)
            ElseIf NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoContingenciaFS Or _
            NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoContingenciaFSDA Then
                oPDF.PDFTextOut("CÓDIGO DE BARRAS", dX + 124 + 1, dY)
            Else
                oPDF.PDFTextOut("PROTOCOLO DE AUTORIZAÇÃO DE USO", dX + 124 + 1, dY)
            End If
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9)
            dY = dY + oPDF.PDFTextHeight - 5
            oPDF.PDFTextOut(NotaAtual().Cabecalho.DescricaoCFOP, dX + 1, dY - 0.2)
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
            If NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoContingenciaFS Or _
            NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoContingenciaFSDA Then
                oPDF.PDFTextOut(sCodigoBarras, dX + 138 + 1, dY - 0.2)
            ElseIf NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoContingenciaDPEC Then
                oPDF.PDFTextOut(NotaAtual().DPEC.Numero & " - " & NORRARA.Formatacao.Formata_Data(NotaAtual().DPEC.Data, NORRARA.Formatacao.FormatoDatas.Brasil) & " " & NORRARA.Formatacao.Formata_Hora(NotaAtual().DPEC.Hora), dX + 138 + 1, dY - 0.2)
            Else
                ' The protocol timestamp is split on spaces into date and time; ReDim Preserve to
                ' two elements guarantees index 1 exists, so a value without a space leaves the
                ' time as Nothing instead of failing on the index.
                sDataProtocolo = Split(NotaAtual().Cabecalho.Info.DataProtocolo, " ", -1, CompareMethod.Text)
                ReDim Preserve sDataProtocolo(1)
                oPDF.PDFTextOut(NotaAtual().Cabecalho.Info.Protocolo & " - " & NORRARA.Formatacao.Formata_Data(sDataProtocolo(0), 3, False) & " " & NORRARA.Formatacao.Formata_Hora(sDataProtocolo(1)), dX + 138 + 1, dY - 0.2)
            End If
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9)

            'Quadros
            dY = dY - 8 + 1
            oPDF.SetLineWidth(0.1)
            ' Boxes are drawn 7 mm above the value baseline so they enclose label and value of the
            ' row.
            oPDF.PDFDrawRectangle(dX, dY, 124, 8)
            oPDF.PDFDrawRectangle(dX + 124, dY, 80, 8)

            'Inscrições do Emitente
            dY = dY + oPDF.PDFTextHeight + 2
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 6)
            oPDF.PDFTextOut("INSCRIÇÃO ESTADUAL", dX + 1, dY)
            oPDF.PDFTextOut("INSCRIÇÃO E.S. DO SUBST. TRIBUTÁRIO", dX + 60 + 1, dY)
            If NotaAtual().Emitente.TipoPF Then
                oPDF.PDFTextOut("CPF", dX + 124 + 1, dY)
            Else
                oPDF.PDFTextOut("CNPJ", dX + 124 + 1, dY)
            End If
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9)
            dY = dY + oPDF.PDFTextHeight - 5
            oPDF.PDFTextOut(NotaAtual().Emitente.IE, dX + 1, dY - 0.2)
            oPDF.PDFTextOut(NotaAtual().Emitente.IE_ST, dX + 60 + 1, dY - 0.2)
            If NotaAtual().Emitente.TipoPF Then
                oPDF.PDFTextOut(NORRARA.Formatacao.Formata_CPF(NORRARA.Formatacao.So_Numeros(NotaAtual().Emitente.DOC1)), dX + 124 + 1, dY - 0.2)
            Else
                oPDF.PDFTextOut(NORRARA.Formatacao.Formata_CNPJ(NORRARA.Formatacao.So_Numeros(NotaAtual().Emitente.DOC1)), dX + 124 + 1, dY - 0.2)
            End If

            'Quadros
            dY = dY - 8 + 1
            oPDF.SetLineWidth(0.1)
            oPDF.PDFDrawRectangle(dX, dY, 60, 8)
            oPDF.PDFDrawRectangle(dX + 60, dY, 64, 8)
            oPDF.PDFDrawRectangle(dX + 124, dY, 80, 8)

            'Código de barras da chave de acesso
            oImagem = oBarcode.EAN128C(NotaAtual().Cabecalho.Info.ChaveNFe, 277, 10)

            ' Barcode of the full access key, placed at the top of the right header box; like the
            ' contingency barcode, it is printed only if its JPEG file was written.
            If oImagem IsNot Nothing Then
                'Forma Path para gravar Arquivo
                sArquivoChave = NORRARA.Arquivos.RetornaPastaTemp() & NORRARA.Arquivos.RetornaNomeArquivo(oPDF.FileName) & "_BarcodeChave.img"
                oImagem.Save(sArquivoChave, System.Drawing.Imaging.ImageFormat.Jpeg)
                oImagem.Dispose()
                'Imprime chave de acesso
                If NORRARA.Arquivos.ArquivoExiste(sArquivoChave, False) Then
                    oPDF.PDFImage(sArquivoChave, dX + 127, dYBase + 3 + 1, 74, 10)
                End If
            End If

            dX = 128 : dY = dYBase + 3 + 12
            oPDF.SetLineWidth(0.3)
            oPDF.PDFDrawRectangle(dX, dY, 78, 8)

            'Entrada / Saída
            dX = 115 : dY = dYBase + 17
            oPDF.SetLineWidth(0.1)
            oPDF.FillBackground = False
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 10, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
            ' TipoEntrada selects the word printed next to the small box beside the entry/exit
            ' legend.
            sTexto = If(NotaAtual().Cabecalho.TipoEntrada, "ENTRADA", "SAÍDA")
            oPDF.PDFTextOut(sTexto, dX, dY)
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)
            oPDF.PDFDrawRectangle(dX - 2, dY - 4, 6, 5.5)

#End Region

#Region " Dados NF "

            dX = 3 : dY = dYBase
            dLargura = 85 : dAltura = 34
            'Box
            oPDF.SetLineWidth(0.1)
            oPDF.FillBackground = False
            ' Two header boxes, 34 mm high, frame the emitter block on the left and the key block
            ' on the right.
            oPDF.PDFDrawRectangle(dX, dY, dLargura, dAltura)
            dX = 127 : dY = dYBase
            dLargura = 80 : dAltura = 34
            'Box
            oPDF.SetLineWidth(0.1)
            oPDF.FillBackground = False
            oPDF.PDFDrawRectangle(dX, dY, dLargura, dAltura)

            'Área de produtos nas demais páginas
            dTopoProdutos = dY + 43
            ' Values for continuation pages: the grid starts 43 mm below the header box and runs
            ' to 3 mm above the page bottom. A first page overwrites both further down.
            dAlturaProdutos = oPDF.PDFGetPageHeight_OnScale - 3 - dTopoProdutos

            ' Everything in this block is drawn only on a note's first page.
            If (oPDF.PDFPageNumber - ItemAtual().PaginaInicial) <= 1 Then

                dY = 79 : dX = 3
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 5, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
                oPDF.PDFTextOut(If(NotaAtual().Cabecalho.TipoEntrada, "BOLETO BANCARIO", "BOLETO BANCÁRIO"), dX + 1, dY + 0.5)

                'Destinatário
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)
                dY = dY + oPDF.PDFTextHeight - 4
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 6)
                oPDF.PDFTextOut("NOME / RAZAO SOCIAL", dX + 1, dY)
                oPDF.PDFTextOut("CPF-CNPJ", dX + 1 + 124, dY)
                oPDF.PDFTextOut("DATA DE EMISSAO", dX + 1 + 165, dY)
                'Dados
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9)
                dY = dY + oPDF.PDFTextHeight - 5
                ' The client code is appended only when positive.
                oPDF.PDFTextOut(NotaAtual().Terceiro.Nome & _
                If(NotaAtual().Terceiro.Codigo > 0, "   Cod.Cli: " & CStr(NotaAtual().Terceiro.Codigo), String.Empty), _
                dX + 1, dY - 0.2)
                If NotaAtual().Terceiro.TipoPF Then
                    ' CPF or CNPJ formatting follows the recipient's TipoPF flag.
                    oPDF.PDFTextOut(NORRARA.Formatacao.Formata_CPF(NotaAtual().Terceiro.DOC1), dX + 1 + 124, dY - 0.2)
                Else
                    oPDF.PDFTextOut(NORRARA.Formatacao.Formata_CNPJ(NotaAtual().Terceiro.DOC1), dX + 1 + 124, dY - 0.2)
                End If
                oPDF.PDFTextOut(NORRARA.Formatacao.Formata_Data(NotaAtual().Cabecalho.DataEmissao, NORRARA.Formatacao.FormatoDatas.Brasil), dX + 1 + 165, dY - 0.2)

                'Box
                dY = dY - 8 + 1
                oPDF.SetLineWidth(0.1)
                oPDF.PDFDrawRectangle(dX, dY, 124, 8)
                oPDF.PDFDrawRectangle(dX + 124, dY, 40, 8)
                oPDF.PDFDrawRectangle(dX + 165, dY, 39, 8)

                dY = dY + oPDF.PDFTextHeight + 2
                'Endereço, Bairro
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 6)
                oPDF.PDFTextOut("ENDEREÇO", dX + 1, dY)
                oPDF.PDFTextOut("BAIRRO / DISTRITO", dX + 1 + 90, dY)
                oPDF.PDFTextOut("CEP", dX + 1 + 144, dY)
                oPDF.PDFTextOut("DATA ENTRADA DA MERCADORIA", dX + 1 + 165, dY)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9)
                ' Dates at or before 1/1/1753 count as empty and are not printed; the exit time
                ' also needs such a date and a non-blank value, and is cut to 5 characters.
                If NotaAtual().Cabecalho.EmbarqueData > #1/1/1753# Then
                    oPDF.PDFTextOut(NORRARA.Formatacao.Formata_Data(NotaAtual().Cabecalho.EmbarqueData, NORRARA.Formatacao.FormatoDatas.Brasil), dX + 1 + 165, dY + oPDF.PDFTextHeight - 5 - 0.2)
                End If

                dY = dY + oPDF.PDFTextHeight - 5
                oPDF.PDFTextOut(Enderecos.MontaEndereco(NotaAtual().Terceiro.Endereco.Rua, NotaAtual().Terceiro.Endereco.Numero, NotaAtual().Terceiro.Endereco.Complemento), _
                dX + 1, dY - 0.2)
                oPDF.PDFTextOut(NotaAtual().Terceiro.Endereco.Bairro, dX + 1 + 90, dY)
                oPDF.PDFTextOut(NORRARA.Formatacao.Formata_CEP(NotaAtual().Terceiro.Endereco.CEP), dX + 1 + 144, dY - 0.2)

                'Box
                dY = dY - 8 + 1
                oPDF.SetLineWidth(0.1)
                oPDF.PDFDrawRectangle(dX, dY, 90, 8)
                oPDF.PDFDrawRectangle(dX + 90, dY, 54, 8)
                oPDF.PDFDrawRectangle(dX + 144, dY, 20, 8)
                oPDF.PDFDrawRectangle(dX + 165, dY, 39, 8)

                dY = dY + oPDF.PDFTextHeight + 2
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 6)
                oPDF.PDFTextOut("MUNICÍPIO", dX + 1, dY)
                oPDF.PDFTextOut("FONE / FAX", dX + 1 + 60, dY)
                oPDF.PDFTextOut("UF", dX + 1 + 90, dY)
                oPDF.PDFTextOut("INSCR. ESTADUAL", dX + 1 + 100, dY)
                oPDF.PDFTextOut("HORA SAÍDA DA MERCADORIA | OBRA", dX + 1 + 165, dY)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9)

                If NotaAtual().Cabecalho.EmbarqueData > #1/1/1753# AndAlso Trim(NotaAtual().Cabecalho.EmbarqueHora) <> String.Empty Then
                    oPDF.PDFTextOut(Left(Trim(NotaAtual().Cabecalho.EmbarqueHora), 5), dX + 1 + 165, dY + oPDF.PDFTextHeight - 5 - 0.2)
                End If

                dY = dY + oPDF.PDFTextHeight - 5
                oPDF.PDFTextOut(NotaAtual().Terceiro.Endereco.Cidade, dX + 1, dY - 0.2)
                oPDF.PDFTextOut(NotaAtual().Terceiro.Endereco.Fone, dX + 1 + 60, dY - 0.2)
                oPDF.PDFTextOut(UCase(NotaAtual().Terceiro.Endereco.UF), dX + 1 + 90, dY - 0.2)
                oPDF.PDFTextOut(NotaAtual().Terceiro.IE, dX + 1 + 100, dY - 0.2)

                'Box
                dY = dY - 8 + 1
                oPDF.SetLineWidth(0.1)
                oPDF.PDFDrawRectangle(dX, dY, 60, 8)
                oPDF.PDFDrawRectangle(dX + 60, dY, 30, 8)
                oPDF.PDFDrawRectangle(dX + 90, dY, 10, 8)
                oPDF.PDFDrawRectangle(dX + 100, dY, 64, 8)
                oPDF.PDFDrawRectangle(dX + 165, dY, 39, 8)

                'Duplicatas
                dY = dY + oPDF.PDFTextHeight + 1
                dX = 3
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 5, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
                oPDF.PDFTextOut("CÁLCULO DO IMPOSTO                                                      PARÂMETROS NFe", dX + 1, dY + 0.5)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9)
                ' dYBase is reused as the top of the invoice box, and dAltura now counts invoice
                ' rows for its height.
                dYBase = dY + 1
                dY = dY + oPDF.PDFTextHeight - 4
                dAltura = 0

                Dim sDuplicata As String

                ' A note without duplicates gets a single row with a fixed message.
                If NotaAtual().Cobranca.TotalDuplicatas <= 0 Then
                    oPDF.PDFTextOut("Compra Sem Duplicata", dX + 1, dY)
                    dAltura += 1
                Else
                    'Três duplicatas por linha
                    For iDuplicata = 0 To NotaAtual().Cobranca.TotalDuplicatas - 1
                        ' Three duplicates per row at offsets 1, 66 and 131 mm from dX; each
                        ' first-column index adds a row and, after the first, moves down one line.
                        ' Example: the 4th duplicate (index 3) opens row 2.
                        Select Case iDuplicata
                            Case 0, 3, 6, 9, 12, 15, 18, 21, 24, 27, 30, 33, 36, 39, 42, 45, 48    'Primeira coluna
                                dAltura += 1
                                dLargura = dX + 1
                                If iDuplicata > 0 Then dY = dY + oPDF.PDFTextHeight - 4
                            Case 1, 4, 7, 10, 13, 16, 19, 22, 25, 28, 31, 34, 37, 40, 43, 46, 49    'Segunda coluna
                                dLargura = dX + 1 + 65
                            Case Else          'Terceira coluna
                                dLargura = dX + 1 + 130
                        End Select
                        oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 6, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
                        oPDF.PDFTextOut(CStr(iDuplicata + 1) & "º:", dLargura, dY - 0.5)
                        oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9)

                        ' Due-date label: "À Vista" when flagged ContraApresentacao, "a/c" when
                        ' equal to the emission date, otherwise the formatted date; a value that
                        ' is not a date prints "Entrada".
                        If IsDate(NotaAtual().Cobranca.Duplicatas(iDuplicata).Vcto) Then
                            'Vencimento à Vista? / Contra Apresentação e Emissão
                            If NotaAtual().Cobranca.Duplicatas(iDuplicata).ContraApresentacao Then
                                sTexto = "À Vista"
                            ElseIf NotaAtual().Cobranca.Duplicatas(iDuplicata).Vcto = NotaAtual().Cabecalho.DataEmissao Then
                                sTexto = "a/c"
                            Else
                                sTexto = NORRARA.Formatacao.Formata_Data(NotaAtual().Cobranca.Duplicatas(iDuplicata).Vcto, NORRARA.Formatacao.FormatoDatas.Brasil)
                            End If
                        Else
                            sTexto = "Entrada"
                        End If
                        sDuplicata = String.Empty
                        ' Prefixes the invoice number unless the duplicate number already contains
                        ' it. Example: invoice "123" and duplicate "001" give "123-001"; duplicate
                        ' "123/001" is kept as is.
                        If Not String.IsNullOrWhiteSpace(NotaAtual().Cobranca.Fatura.Fatura) AndAlso Not String.IsNullOrWhiteSpace(NotaAtual().Cobranca.Duplicatas(iDuplicata).Duplicata) AndAlso Not NORRARA.Texto.ContainsTextStr(NotaAtual().Cobranca.Duplicatas(iDuplicata).Duplicata, NotaAtual().Cobranca.Fatura.Fatura, True) Then
                            sDuplicata = NotaAtual().Cobranca.Fatura.Fatura & "-" & NotaAtual().Cobranca.Duplicatas(iDuplicata).Duplicata
                        Else
                            sDuplicata = NotaAtual().Cobranca.Duplicatas(iDuplicata).Duplicata
                        End If
                        ' "/-" collapses to "-", so invoice "123/" with duplicate "1" prints
                        ' "123-1"; the line ends with the label and the value at two decimals.
                        oPDF.PDFTextOut(Replace(sDuplicata, "/-", "-") & " - " & sTexto & " - " & NORRARA.Formatacao.Formata_Numeros(NotaAtual().Cobranca.Duplicatas(iDuplicata).Valor, 2), dLargura + 3, dY)
                    Next
                End If

                dY = dYBase
                oPDF.SetLineWidth(0.1)
                ' Box height is one row height per invoice row plus 1 mm. Example: 5 duplicates
                ' make 2 rows.
                oPDF.PDFDrawRectangle(dX, dY, 204, ((oPDF.PDFTextHeight - 4) * dAltura) + 1)
                ' The next section starts right under the invoice box, so the rest of the first
                ' page moves with the number of duplicate rows.
                dY = dYBase + ((oPDF.PDFTextHeight - 4) * dAltura)
                dY = dY + oPDF.PDFTextHeight - 6

                'Totalizador do cálculo do imposto
                dX = 3
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 5, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
                oPDF.PDFTextOut("TOTAIS", dX + 1, dY + 0.5)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)
                dY = dY + oPDF.PDFTextHeight - 4
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 6)
                oPDF.PDFTextOut("BASE DE CÁLCULO DO ICMS", dX + 1, dY)
                oPDF.PDFTextOut("VALOR DO ICMS", dX + 1 + 40, dY)
                oPDF.PDFTextOut("BASE DE CÁLCULO DO ICMS SUBSTITUIÇÃO", dX + 1 + 80, dY)
                oPDF.PDFTextOut("VALOR DO ICMS SUBSTITUIÇÃO", dX + 1 + 120, dY)
                oPDF.PDFTextOut("VAL.TOT.DOS PRODUTOS", dX + 1 + 160, dY)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9)

                dY = dY + oPDF.PDFTextHeight - 5

                sTexto = Trim(NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ICMS.ValorBase, 2))
                ' Right-aligned by hand: x is the cell's right edge minus 1 mm minus the text
                ' width measured at 8 points, the pattern used for every value in these rows.
                oPDF.PDFTextOut(sTexto, dX - 1 + 40 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 0.2)
                sTexto = Trim(NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ICMS.ValorICMS, 2))
                oPDF.PDFTextOut(sTexto, dX - 1 + 80 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 0.2)
                sTexto = Trim(NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ICMS.ValorBaseST, 2))
                oPDF.PDFTextOut(sTexto, dX - 1 + 120 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 0.2)
                sTexto = Trim(NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ICMS.ValorICMSST, 2))
                oPDF.PDFTextOut(sTexto, dX - 1 + 160 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 0.2)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
                sTexto = Trim(NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ICMS.ValorProdutos, 2))
                oPDF.PDFTextOut(sTexto, dX - 1 + 204 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 0.2)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9)

                dY = dY - 8 + 1
                oPDF.SetLineWidth(0.1)
                oPDF.PDFDrawRectangle(dX, dY, 40, 8)
                oPDF.PDFDrawRectangle(dX + 40, dY, 40, 8)
                oPDF.PDFDrawRectangle(dX + 80, dY, 40, 8)
                oPDF.PDFDrawRectangle(dX + 120, dY, 40, 8)
                oPDF.PDFDrawRectangle(dX + 160, dY, 44, 8)

                dY = dY + oPDF.PDFTextHeight + 2

                'Frete, Seguro, Desconto, Outras Despesas, IPI, Total da Nota
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 6)
                oPDF.PDFTextOut("VALOR DO FRETE", dX + 1, dY)
                oPDF.PDFTextOut("VALOR DO SEGURO", dX + 1 + 27, dY)
                oPDF.PDFTextOut("DESCONTO", dX + 1 + 54, dY)
                oPDF.PDFTextOut("OUTRAS DESPESAS", dX + 1 + 80, dY)
                oPDF.PDFTextOut("VALOR TOTAL DO IPI", dX + 1 + 120, dY)
                oPDF.PDFTextOut("VALOR TOTAL DA NOTA", dX + 1 + 160, dY)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9)

                dY = dY + oPDF.PDFTextHeight - 5
                sTexto = Trim(NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.Frete, 2))
                oPDF.PDFTextOut(sTexto, dX - 1 + 27 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 0.2)
                sTexto = Trim(NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.Seguro, 2))
                oPDF.PDFTextOut(sTexto, dX - 1 + 54 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 0.2)
                sTexto = Trim(NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.Desconto, 2))
                oPDF.PDFTextOut(sTexto, dX - 1 + 80 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 0.2)
                sTexto = Trim(NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.OutrasDespesas, 2))
                oPDF.PDFTextOut(sTexto, dX - 1 + 120 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 0.2)
                sTexto = Trim(NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.IPI.ValorIPI, 2))
                oPDF.PDFTextOut(sTexto, dX - 1 + 160 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 0.2)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
                sTexto = Trim(NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ValorTotalNF, 2))
                oPDF.PDFTextOut(sTexto, dX - 1 + 204 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 0.2)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9)

                'Box
                dY = dY - 8 + 1
                oPDF.SetLineWidth(0.1)
                oPDF.PDFDrawRectangle(dX, dY, 27, 8)
                oPDF.PDFDrawRectangle(dX + 27, dY, 27, 8)
                oPDF.PDFDrawRectangle(dX + 54, dY, 26, 8)
                oPDF.PDFDrawRectangle(dX + 80, dY, 40, 8)
                oPDF.PDFDrawRectangle(dX + 120, dY, 40, 8)
                oPDF.PDFDrawRectangle(dX + 160, dY, 44, 8)

                'Transportador / Volumes Transportados
                dY = dY + oPDF.PDFTextHeight + 1
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 5, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
                oPDF.PDFTextOut("TRANSPORTADOR / VOLUMES TRANSPORTADOS", dX + 1, dY + 0.5)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)

                'Nome / Razão Social, Frete por Conta
                dY = dY + oPDF.PDFTextHeight - 4
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 6)
                oPDF.PDFTextOut("NOME / RAZÃO SOCIAL", dX + 1, dY)
                oPDF.PDFTextOut("FRETE POR CONTA", dX + 1 + 90, dY)
                'Código ANTT, Placa do Veículo, UF, CNPJ / CPF
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 4)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 6)
                oPDF.PDFTextOut("CÓD.ANTT", dX + 1 + 115, dY)
                oPDF.PDFTextOut("PLACA DO VEÍCULO", dX + 1 + 135, dY)
                oPDF.PDFTextOut("UF", dX + 1 + 157, dY)
                oPDF.PDFTextOut("CNPJ / CPF", dX + 1 + 165, dY)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9)

                dY = dY + oPDF.PDFTextHeight - 5
                oPDF.PDFTextOut(NotaAtual().Transp.Nome, dX + 1, dY - 0.2)
                If NotaAtual().Transp.TipoFrete = TiposFretes.Terceiro Then
                    sTexto = "Terceiro"
                ElseIf NotaAtual().Transp.TipoFrete = TiposFretes.Outros Then
                    sTexto = "Outros"
                ElseIf NotaAtual().Transp.TipoFrete = TiposFretes.ProprioEmitente Then
                    sTexto = "Próprio (Emitente)"
                ElseIf NotaAtual().Transp.TipoFrete = TiposFretes.ProprioTerceiro Then
                    sTexto = "Própr (Terceiro)"
                ElseIf NotaAtual().Transp.TipoFrete = TiposFretes.SemFrete Then
                    sTexto = "Sem Frete"
                Else
                    ' Any other freight type prints a combined legend.
                    sTexto = "1 Emit/0 Terceiro"
                End If
                oPDF.PDFTextOut(sTexto, dX + 1 + 91, dY - 0.2)
                oPDF.PDFTextOut(NotaAtual().Transp.CodigoANTT, dX + 1 + 115, dY - 0.2)
                oPDF.PDFTextOut(NotaAtual().Transp.Placa, dX + 1 + 135, dY)
                oPDF.PDFTextOut(UCase(NotaAtual().Transp.PlacaUF), dX + 1 + 157, dY - 0.2)
                If NotaAtual().Transp.TipoPF Then
                    oPDF.PDFTextOut(NORRARA.Formatacao.Formata_CPF(NotaAtual().Transp.DOC1), dX + 1 + 165, dY - 0.2)
                Else
                    oPDF.PDFTextOut(NORRARA.Formatacao.Formata_CNPJ(NotaAtual().Transp.DOC1), dX + 1 + 165, dY - 0.2)
                End If

                'Box
                dY = dY - 8 + 1
                oPDF.SetLineWidth(0.1)
                oPDF.PDFDrawRectangle(dX, dY, 90, 8)
                oPDF.PDFDrawRectangle(dX + 90, dY, 25, 8)
                oPDF.PDFDrawRectangle(dX + 115, dY, 20, 8)
                oPDF.PDFDrawRectangle(dX + 135, dY, 22, 8)
                oPDF.PDFDrawRectangle(dX + 157, dY, 8, 8)
                oPDF.PDFDrawRectangle(dX + 165, dY, 39, 8)

                'Endereço, Município, UF, Inscrição Estadual
                dY = dY + oPDF.PDFTextHeight + 2
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 6)
                oPDF.PDFTextOut("ENDEREÇO", dX + 1, dY)
                oPDF.PDFTextOut("MUNICÍPIO", dX + 1 + 90, dY)
                oPDF.PDFTextOut("UF", dX + 1 + 157, dY)
                oPDF.PDFTextOut("INSCRIÇÃO ESTADUAL", dX + 1 + 165, dY)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9)

                dY = dY + oPDF.PDFTextHeight - 5
                oPDF.PDFTextOut(NotaAtual().Transp.Endereco, dX + 1, dY - 0.2)
                oPDF.PDFTextOut(NotaAtual().Transp.Cidade, dX + 1 + 90, dY - 0.2)
                oPDF.PDFTextOut(NotaAtual().Transp.UF, dX + 1 + 157, dY - 0.2)
                oPDF.PDFTextOut(NotaAtual().Transp.IE, dX + 1 + 165, dY - 0.2)

                'Box
                dY = dY - 8 + 1
                oPDF.SetLineWidth(0.1)
                oPDF.PDFDrawRectangle(dX, dY, 90, 8)
                oPDF.PDFDrawRectangle(dX + 90, dY, 67, 8)
                oPDF.PDFDrawRectangle(dX + 157, dY, 8, 8)
                oPDF.PDFDrawRectangle(dX + 165, dY, 39, 8)

                'Volumes
                dY = dY + oPDF.PDFTextHeight + 2
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 6)
                oPDF.PDFTextOut("QUANTIDADE", dX + 1, dY)
                oPDF.PDFTextOut("ESPÉCIE", dX + 1 + 30, dY)
                oPDF.PDFTextOut("MARCA", dX + 1 + 60, dY)
                oPDF.PDFTextOut("NUMERAÇÃO", dX + 1 + 90, dY)
                oPDF.PDFTextOut("PESO BRUTO", dX + 1 + 126, dY)
                oPDF.PDFTextOut("PESO LÍQUIDO", dX + 1 + 165, dY)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 9)

                dY = dY + oPDF.PDFTextHeight - 5
                ' A zero volume quantity prints blank rather than 0; both weights always show
                ' three decimals.
                sTexto = If(NotaAtual().Transp.VolQuantidade = 0, String.Empty, CStr(NotaAtual().Transp.VolQuantidade))
                oPDF.PDFTextOut(sTexto, dX - 1 + 30 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 0.2)
                oPDF.PDFTextOut(NotaAtual().Transp.VolEspecie, dX + 1 + 30, dY - 0.2)
                oPDF.PDFTextOut(NotaAtual().Transp.VolMarca, dX + 1 + 60, dY - 0.2)
                oPDF.PDFTextOut(NotaAtual().Transp.VolSerie, dX + 1 + 90, dY - 0.2)
                sTexto = NORRARA.Formatacao.Formata_Numeros(NotaAtual().Transp.VolPesoBruto, 3)
                oPDF.PDFTextOut(sTexto, dX - 1 + 165 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 0.2)
                sTexto = NORRARA.Formatacao.Formata_Numeros(NotaAtual().Transp.VolPesoLiquido, 3)
                oPDF.PDFTextOut(sTexto, dX - 1 + 204 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 0.2)

                'Box
                dY = dY - 8 + 1
                oPDF.SetLineWidth(0.1)
                oPDF.PDFDrawRectangle(dX, dY, 30, 8)
                oPDF.PDFDrawRectangle(dX + 30, dY, 30, 8)
                oPDF.PDFDrawRectangle(dX + 60, dY, 30, 8)
                oPDF.PDFDrawRectangle(dX + 90, dY, 36, 8)
                oPDF.PDFDrawRectangle(dX + 126, dY, 39, 8)
                oPDF.PDFDrawRectangle(dX + 165, dY, 39, 8)

                'Área de produtos na primeira página
                dTopoProdutos = dY + 1
                ' The first-page product area begins under the volumes box and would reach 14 mm
                ' above the page bottom; the additional-data box height is subtracted further
                ' down.
                dAlturaProdutos = oPDF.PDFGetPageHeight_OnScale - 11 - 3 - dTopoProdutos

                'Informações complementares
                dLargura = 100
                dAltura = 39
                ' Builds the additional-information text in order: observations, down payment,
                ' correction letter, retained PIS/COFINS, approximate taxes, FCP or destination-UF
                ' ICMS, tax-authority notes and contingency details.
                If Trim(NotaAtual().Cabecalho.Info.Obs) = String.Empty Then
                    sTexto = String.Empty
                Else
                    sTexto = NotaAtual().Cabecalho.Info.Obs
                End If
                If NotaAtual().Cobranca.ValorEntrada > 0 Then
                    sTexto = sTexto & "Valor da Entrada: " & NORRARA.Formatacao.Formata_Numeros(NotaAtual().Cobranca.ValorEntrada, 2) & " "
                End If
                'Carta de correção
                If (NotaAtual().CCe.Sequencial > 0) And (NotaAtual().CCe.Protocolo <> String.Empty) Then sTexto = sTexto & _
                "Informações emitidas em: CC-e " & NORRARA.Formatacao.CDataBrasil(NotaAtual().CCe.Data) & _
                " " & NotaAtual().CCe.Hora & " seq. " & CStr(NotaAtual().CCe.Sequencial) & _
                ", protocolo " & NotaAtual().CCe.Protocolo & ", " & NotaAtual().CCe.Correcao & " "

                ' Retained values start on a new line, and each appears only when positive.
                If NotaAtual().Totais.Retidos.ValorRetCOFINS > 0 Or NotaAtual().Totais.Retidos.ValorRetPIS > 0 Then
                    sTexto = sTexto & vbCrLf
                    If NotaAtual().Totais.Retidos.ValorRetPIS > 0 Then
                        sTexto = sTexto & "Valor Retido de PIS: " & NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.Retidos.ValorRetPIS, 2) & " "
                    End If
                    If NotaAtual().Totais.Retidos.ValorRetCOFINS > 0 Then
                        sTexto = sTexto & "Valor Retido de COFINS: " & NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.Retidos.ValorRetCOFINS, 2) & " "
                    End If
                End If

                ' Approximate-tax sentence is built by the shared helper used for NFCe too, so
                ' both outputs word it alike.
                If NotaAtual().Totais.ImpostosAprox.ValorImpostosAprox > 0 Then
                    sTexto = sTexto & vbCrLf & FuncoesNFe.InfoValorImpostosAprox(NotaAtual().Totais.ImpostosAprox.FonteImpostosAprox, NotaAtual().Totais.ImpostosAprox.ValorImpostosAprox, NotaAtual().Totais.ImpostosAprox.InfoImpostosAprox)
                End If

                'Grupo de Informacoes do Fundo de Combate a Pobreza(FCP)
                If NotaAtual().Totais.ICMS.ValorICMS_FCP > 0 OrElse NotaAtual().Totais.ICMS.ValorICMS_FCP_ST > 0 OrElse NotaAtual().Totais.ICMS.ValorICMS_FCP_RetAntST > 0 Then
                    ' When FCP exists without destination or remitter ICMS, the FCP totals are
                    ' listed and GoTo skips the destination-UF paragraph, so FCP is not reported
                    ' twice.
                    If NotaAtual().Totais.ICMS.ValorICMS_Destino = 0 AndAlso NotaAtual().Totais.ICMS.ValorICMS_Remetente = 0 Then
                        Dim sValoresFCP(2) As String
                        sValoresFCP(0) = If(NotaAtual().Totais.ICMS.ValorICMS_FCP > 0, "Valor Total do FCP: " & NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ICMS.ValorICMS_FCP, 2), String.Empty)
                        sValoresFCP(1) = If(NotaAtual().Totais.ICMS.ValorICMS_FCP_ST > 0, "Valor Total do FCP retido por substituição tributária: " & NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ICMS.ValorICMS_FCP_ST, 2), String.Empty)
                        sValoresFCP(2) = If(NotaAtual().Totais.ICMS.ValorICMS_FCP_RetAntST > 0, "Valor Total do FCP retido aanteriormente por substituição tributária: " & NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ICMS.ValorICMS_FCP_RetAntST, 2), String.Empty)
                        sTexto = sTexto & vbCr & "Valores do(a) FCP: " & NORRARA.Formatacao.EnumerarTexto(sValoresFCP) & " "
                        GoTo eMensagens
                    End If
                End If
                ' Destination-UF paragraph with base, FCP, destination and remitter ICMS; it
                ' prints when any of the three values is positive.
                If NotaAtual().Totais.ICMS.ValorICMS_FCP > 0 OrElse NotaAtual().Totais.ICMS.ValorICMS_Destino > 0 OrElse NotaAtual().Totais.ICMS.ValorICMS_Remetente > 0 Then
                    ' The destination base is summed over every product's ICMSUFDest base.
                    Dim dBaseUFDestino As Double = (From oProd As NFeProdutosNF In NotaAtual().ListaProdutos Select oProd.Imposto.ICMSUFDest.BaseICMS).Sum()
                    sTexto = sTexto & vbCr & "Valores do ICMS para a UF de Destino: Base de Cálculo: " & NORRARA.Formatacao.Formata_Numeros(dBaseUFDestino, 2) & ", Valor do FCP: " & NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ICMS.ValorICMS_FCP, 2) & ", Valor do ICMS para a UF de destino: " & NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ICMS.ValorICMS_Destino, 2) & ", Valor do ICMS para a UF do remetente: " & NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ICMS.ValorICMS_Remetente, 2) & " "
                End If

eMensagens:

                'Observações do Fisco
                If Trim(NotaAtual().Cabecalho.Info.ObsFisco) <> String.Empty And Trim(NotaAtual().Cabecalho.Info.ObsFisco) <> vbCr Then
                    sTexto = sTexto & " Obs: " & NotaAtual().Cabecalho.Info.ObsFisco
                End If

                'Contingência
                If NotaAtual().Cabecalho.TipoEmissao <> NFeTiposEmissao.NFeTipoEmissaoNormal Then
                    ' Maps the emission type to a short label; unlisted types get none, and the
                    ' sentence still prints motive, start date and time.
                    sTipoContingencia = String.Empty
                    Select Case NotaAtual().Cabecalho.TipoEmissao
                        Case NFeTiposEmissao.NFeTipoEmissaoContingenciaSCAN
                            sTipoContingencia = "SCAN"
                        Case NFeTiposEmissao.NFeTipoEmissaoContingenciaFSDA
                            sTipoContingencia = "DABNF"
                        Case NFeTiposEmissao.NFeTipoEmissaoContingenciaFS
                            sTipoContingencia = "FSda"
                        Case NFeTiposEmissao.NFeTipoEmissaoContingenciaDPEC
                            sTipoContingencia = "DPEC"
                        Case NFeTiposEmissao.NFeTipoEmissaoContingenciaSVC_AN
                            sTipoContingencia = "SVCan"
                        Case NFeTiposEmissao.NFeTipoEmissaoContingenciaSVC_RS
                            sTipoContingencia = "SVCrs"
                    End Select
                    If sTipoContingencia <> String.Empty Then sTipoContingencia = sTipoContingencia & " - "
                    sTexto = sTexto & " encontra-se em Modo de Contingência do tipo " & sTipoContingencia & NotaAtual().Cabecalho.Contingencia.Motivo & _
                       ", iniciada em " & NORRARA.Formatacao.Formata_Data(NotaAtual().Cabecalho.Contingencia.Data, NORRARA.Formatacao.FormatoDatas.Brasil) & " " & _
                       NotaAtual().Cabecalho.Contingencia.Hora & "."
                End If

                ' Box height is the wrapped text height at 100 mm plus a trailing line, never
                ' below 39 mm.
                dAltura = oPDF.CalculaAlturaTextoPDF(sTexto & vbCrLf, oPDF.CalcOnScaleMM(dLargura), 7, True, 3.5)
                If dAltura < 39 Then dAltura = 39
                dAlturaObs = dAltura
                sObs = sTexto
                ' The product area shrinks by the box height plus 3 mm, and the box is placed 14
                ' mm plus its height above the page bottom, so long observations take space from
                ' the product grid.
                dAlturaProdutos = dAlturaProdutos - dAlturaObs - 3
                dY = oPDF.PDFGetPageHeight_OnScale - (14 + dAlturaObs)

                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 5, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
                oPDF.PDFTextOut("DADOS ADICIONAIS", dX + 1, dY + 0.5)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)

                dY = dY + oPDF.PDFTextHeight - 4
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 5)
                oPDF.PDFTextOut("INFORMAÇÕES COMPLEMENTARES DE INTERESSE DO CONTRIBUINTE", dX + 1, dY)
                oPDF.PDFTextOut("RESERVADO AO FISCO", dX + 1 + 51, dY)
                oPDF.PDFTextOut("IDENTIFICAÇÃO DO ISSQN", dX + 1 + 102, dY)
                oPDF.PDFTextOut("PIS-COFINS", dX + 1 + 153, dY)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)

                'ISSQN
                dY = dY + oPDF.PDFTextHeight - 5
                oPDF.PDFTextOut(NotaAtual().Emitente.IM, dX + 1, dY)
                sTexto = Trim(NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ISSQN.ValorServicos, 2))
                oPDF.PDFTextOut(sTexto, dX - 1 + 102 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 1)
                sTexto = Trim(NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ISSQN.ValorBaseISSQN, 2))
                oPDF.PDFTextOut(sTexto, dX - 1 + 153 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 1)
                sTexto = Trim(NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ISSQN.ValorISSQN, 2))
                oPDF.PDFTextOut(sTexto, dX - 1 + 204 - oPDF.PDFGetStringWidthMM(sTexto, , , 8), dY - 1)

                'Box
                dY -= 6
                oPDF.SetLineWidth(0.1)
                oPDF.PDFDrawRectangle(dX, dY, 51, 7)
                oPDF.PDFDrawRectangle(dX + 51, dY, 51, 7)
                oPDF.PDFDrawRectangle(dX + 102, dY, 51, 7)
                oPDF.PDFDrawRectangle(dX + 153, dY, 51, 7)

                dY = dY + oPDF.PDFTextHeight + 1
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 5, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
                oPDF.PDFTextOut("INDENTIFICAÇÃO E MODALIDADE DO FRETE", dX + 1, dY + 0.5)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)

                dY = dY + oPDF.PDFTextHeight - 4
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 5)
                oPDF.PDFTextOut("IDENTIFICAÇÃO / RESPONSABILIDADE", dX + 1, dY)
                oPDF.PDFTextOut("PLACA / UF", dX + 1 + 102, dY)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)
                dY = dY + oPDF.PDFTextHeight - 5

                'Texto das informações complementares
                dLargura = 100
                dAltura = dAlturaObs
                ' Leading line breaks are removed so the text starts at the top of the box.
                While sObs.Length > 0 AndAlso sObs.StartsWith(vbCrLf)
                    sObs = Right(sObs, sObs.Length - 2)
                End While
                oPDF.PDFCell(Trim(sObs), dX + 1, dY - 5, dLargura - 1, dAltura, String.Empty, 3)

                'Limpa o texto que excede o quadro
                oPDF.FillBackground = True
                ' Text taller than the box is hidden by painting a white filled 50 mm band right
                ' under it across the page width; fill, draw mode and colour are restored right
                ' after.
                oPDF.SetDrawMode(NORRARA.PDF.PDFCreator.PDFDrawMd.PreencherDrawMd)
                oPDF.SetDrawColor(&HFFFFFF)
                oPDF.PDFDrawRectangle(0, dY - 8 + dAltura, oPDF.PDFGetPageWidth_OnScale, 50)
                oPDF.FillBackground = False
                oPDF.SetDrawMode(NORRARA.PDF.PDFCreator.PDFDrawMd.DesenharDrawMd)
                oPDF.SetDrawColor(0)

                dY -= 6
                oPDF.SetLineWidth(0.1)
                ' Two 102 mm boxes of the computed height; the version label prints 1.5 mm under
                ' the left one.
                oPDF.PDFDrawRectangle(dX, dY, 102, dAltura)
                oPDF.PDFDrawRectangle(dX + 102, dY, 102, dAltura)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 4)
                oPDF.PDFTextOut("Versão: " & VersaoAplicativo, dX + 1, dY + dAltura + 1.5)
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)
            End If

            'Dados do Produto / Serviço
            dX = 3
            ' The product heading sits one text height plus 1 mm below dTopoProdutos, for both
            ' first and continuation pages.
            dY = dTopoProdutos + oPDF.PDFTextHeight + 1
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 5, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
            oPDF.PDFTextOut("DADOS DO PRODUTO / SERVIÇO", dX + 1, dY + 0.5)
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)

            ' EAN heading and column line follow the same rule as the row loop, so grid and cells
            ' agree.
            Dim bTemEAN As Boolean
            If PermiteIncluirEAN Then
                bTemEAN = NotaAtual().AlgunProdutoTemEAN()
            Else
                bTemEAN = False
            End If

            dY = dY + oPDF.PDFTextHeight - 4
            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 5)
            oPDF.PDFTextOut("CÓDIGO", dX + 1 + 4, dY)
            ' With EAN the description heading moves 6 mm left, matching the narrower description
            ' column.
            oPDF.PDFTextOut("DESCRIÇÃO DO PRODUTO / SERVIÇO", dX + 1 + If(bTemEAN, 21, 27), dY)
            If bTemEAN Then oPDF.PDFTextOut("EAN", dX + 1 + 56, dY)
            oPDF.PDFTextOut("NCM/SH", dX + 1 + 75, dY)
            ' With EmitenteNoSimples set and EmitenteNoSimplesFaturamentoExcedido clear the
            ' tax-situation column is headed "CSOSN", otherwise "CST".
            If NotaAtual().Emitente.EmitenteNoSimples AndAlso Not NotaAtual().Emitente.EmitenteNoSimplesFaturamentoExcedido Then
                oPDF.PDFTextOut("CSOSN", dX + 1 + 85.4, dY)
            Else
                oPDF.PDFTextOut("CST", dX + 1 + 86.4, dY)
            End If
            oPDF.PDFTextOut("OR IC", dX + 1 + 92.5, dY)
            oPDF.PDFTextOut("CFOP", dX + 1 + 99, dY)
            oPDF.PDFTextOut("UNID.", dX + 1 + 106, dY)
            oPDF.PDFTextOut("QUANT.", dX + 1 + 120, dY)
            oPDF.PDFTextOut("VLR UNIT.", dX + 1 + 134, dY)
            oPDF.PDFTextOut("VLR TOTAL", dX + 1 + 148 + 2, dY)
            oPDF.PDFTextOut("B.CÁLC.ICMS", dX + 1 + 162, dY)
            oPDF.PDFTextOut("VALOR DO ICMS", dX + 1 + 175 + 1, dY)
            oPDF.PDFTextOut("VALOR DO", dX + 1 + 187.5, dY)
            oPDF.PDFTextOut("IPI", dX + 1 + 196.5, dY)

            oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)
            dY = dY + oPDF.PDFTextHeight - 5

            'Quadro dos produtos
            dY -= 6
            ' The grid is 9 mm shorter than the product area and spans the page width minus 6 mm,
            ' with a rule 4 mm below its top under the headings.
            dAltura = dAlturaProdutos - 9
            dLargura = oPDF.PDFGetPageWidth_OnScale - 6
            oPDF.SetLineWidth(0.1)
            oPDF.PDFDrawRectangle(dX, dY, dLargura, dAltura)
            oPDF.PDFDrawLineHor(dX, dY + 4, dLargura)
            oPDF.PDFDrawLineVer(dX + 20, dY, dAltura)
            ' The extra line is drawn only with the EAN column, splitting the description area at
            ' 54 mm.
            If bTemEAN Then oPDF.PDFDrawLineVer(dX + 54, dY, dAltura)
            oPDF.PDFDrawLineVer(dX + 73.5, dY, dAltura)
            oPDF.PDFDrawLineVer(dX + 86, dY, dAltura)
            oPDF.PDFDrawLineVer(dX + 92.5, dY, dAltura)
            oPDF.PDFDrawLineVer(dX + 99, dY, dAltura)
            oPDF.PDFDrawLineVer(dX + 106, dY, dAltura)
            oPDF.PDFDrawLineVer(dX + 120, dY, dAltura)
            oPDF.PDFDrawLineVer(dX + 134, dY, dAltura)
            oPDF.PDFDrawLineVer(dX + 148, dY, dAltura)
            oPDF.PDFDrawLineVer(dX + 162, dY, dAltura)
            oPDF.PDFDrawLineVer(dX + 175, dY, dAltura)
            oPDF.PDFDrawLineVer(dX + 188, dY, dAltura)
            oPDF.PDFDrawLineVer(dX + 196, dY, dAltura)

#End Region

            ' Single-note output bookmarks each page by number; batches prefix the note number.
            If lstNotas.Count <= 1 Then
                oPDF.SetBookmark("Página " & CStr(oPDF.PDFPageNumber - ItemAtual().PaginaInicial), 1)
            Else
                oPDF.SetBookmark(CStr(NotaAtual().Cabecalho.NumeroNF) & " - Página " & CStr(oPDF.PDFPageNumber - ItemAtual().PaginaInicial), 1)
            End If

            oBarcode = Nothing

        End Sub

#End Region

        'Formata a chave de acesso em grupos de quatro dígitos
        Private Function FormataChaveAcesso() As String

            ' Pads with spaces to a length divisible by 4 and joins 4-character groups with "-".
            ' Example: a 44-digit key gives 11 groups, 54 characters; "123456" becomes "1234-56
            ' ". An empty key yields "".
            Dim sResultado As String = String.Empty
            Dim sChave As String = NotaAtual().Cabecalho.Info.ChaveNFe

            'Preenche com Espaços
            While (Len(sChave) Mod 4) <> 0
                sChave = sChave & " "
            End While

            Dim i As Integer
            For i = 1 To Len(sChave) Step 4
                sResultado = sResultado & If(i = 1, String.Empty, "-") & Mid(sChave, i, 4)
            Next

            FormataChaveAcesso = sResultado

        End Function

        ''' <summary>
        ''' Imprime as marcas d'água da página atual do PDF
        ''' </summary>
        Private Sub ImprimeMarcaDagua()

            ' Prints rotated watermarks for the current note. An emitter other than the configured
            ' one, or the homologation environment, adds a three-line simulation notice; then at
            ' most one of cancelled, denied, FS/FS-DA contingency or DPEC contingency is added, in
            ' that priority. Each block restores rotation, text colour and the 8-point font.
            Dim sTipoDocumento, sMarca As String
            Dim bDocumentoDiferente As Boolean = NORRARA.Formatacao.So_Numeros(NotaAtual().Emitente.DOC1) <> NORRARA.Formatacao.So_Numeros(oEmissor.EmitenteDoc1)
            Dim iPosicao As Integer
            Dim bHomologacao As Boolean = NotaAtual().Cabecalho.TipoAmbiente = NFETiposAmbientes.NFETipoAmbientesHomologacao

            sTipoDocumento = "DANFE"
            ' Models 98 and 65 only change the name used in the "CANCELADO"/"DENEGADO" line; other
            ' models say DANFE.
            If NotaAtual().Cabecalho.ModeloNF = 98 Then
                sTipoDocumento = "NFSe"
            ElseIf NotaAtual().Cabecalho.ModeloNF = 65 Then
                sTipoDocumento = "NFCe"
            End If

            ' For a foreign emitter the first line is "HOMOLOGACAO" in homologation or "SEM VALOR
            ' FISCAL" otherwise, and for the own emitter in homologation it is "DEMONSTRACAO";
            ' iPosicao is subtracted from the page height to place it (1, 60 or 110).
            If bDocumentoDiferente Or bHomologacao Then

                iPosicao = 110
                sMarca = String.Empty
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 32, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)

                'Apresentação da Marca d'agua
                If bDocumentoDiferente Then
                    ' A foreign emitter's notice uses a different colour from the gray used
                    ' otherwise.
                    oPDF.SetTextColor(&H8080FF)
                Else
                    oPDF.SetTextColor(&HB0B0B0)
                End If

                oPDF.SetRotation(90) 'Define que vai ser um texto vertical de baixo para cima

                'Qual será o conteúdo da Marca d'água que irá ser impressa
                If bDocumentoDiferente Then
                    If bHomologacao Then
                        sMarca = "HOMOLOGACAO"
                        iPosicao = 1
                    Else
                        sMarca = "SEM VALOR FISCAL"
                        iPosicao = 60
                    End If
                Else
                    sMarca = "DEMONSTRACAO"
                End If

                ' Positions are measured from the page's width and height in scale; rotation is
                ' set again before each line.
                oPDF.PDFTextOut(sMarca, oPDF.PDFGetPageWidth_OnScale - 120, oPDF.PDFGetPageHeight_OnScale - iPosicao)
                oPDF.SetRotation(90)

                oPDF.PDFTextOut("SIMULAÇÃO", oPDF.PDFGetPageWidth_OnScale - 110, oPDF.PDFGetPageHeight_OnScale - 100)
                oPDF.SetRotation(90)

                oPDF.PDFTextOut("EMISSAO NORMAL", oPDF.PDFGetPageWidth_OnScale - 100, oPDF.PDFGetPageHeight_OnScale - 115)

                'Restaura funcionamento normal rotação
                oPDF.SetRotation(0)
                oPDF.SetTextColor(0)

                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)

            End If

            ' Status watermarks are exclusive: cancellation wins over denial, and both over the
            ' contingency notices.
            If NotaAtual().Cabecalho.Info.SituacaoNF = NFeSituacaoNF.NFeSituacaoCancelada Then
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 32, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
                oPDF.SetTextColor(&HB0B0B0)

                oPDF.SetRotation(90)
                oPDF.PDFTextOut("CANCELADA", oPDF.PDFGetPageWidth_OnScale - 70, oPDF.PDFGetPageHeight_OnScale - 70)

                oPDF.SetRotation(90)
                'Nota Cancelada pelo emitente
                oPDF.PDFTextOut(sTipoDocumento & " CANCELADO", oPDF.PDFGetPageWidth_OnScale - 60, oPDF.PDFGetPageHeight_OnScale - 73)

                'Restaura funcionamento normal rotação
                oPDF.SetRotation(0)
                oPDF.SetTextColor(0)

                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)

            ElseIf NotaAtual().Cabecalho.Info.SituacaoNF = NFeSituacaoNF.NFeSituacaoDenegada Then
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 32, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
                oPDF.SetTextColor(&HB0B0B0)

                oPDF.SetRotation(90)
                oPDF.PDFTextOut("DENEGADA", oPDF.PDFGetPageWidth_OnScale - 70, oPDF.PDFGetPageHeight_OnScale - 70)

                oPDF.SetRotation(90)
                'Nota Denegada
                oPDF.PDFTextOut(sTipoDocumento & " DENEGADO", oPDF.PDFGetPageWidth_OnScale - 60, oPDF.PDFGetPageHeight_OnScale - 73)

                'Restaura funcionamento normal rotação
                oPDF.SetRotation(0)
                oPDF.SetTextColor(0)

                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)

            ElseIf NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoContingenciaFS Or _
            NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoContingenciaFSDA Then

                ' FS and FS-DA contingency get a three-line notice, drawn in the same gray as the
                ' other status marks.
                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 32, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
                oPDF.SetTextColor(&HB0B0B0)

                oPDF.SetRotation(90)
                oPDF.PDFTextOut("CONTINGÊNCIA", oPDF.PDFGetPageWidth_OnScale - 70, oPDF.PDFGetPageHeight_OnScale - 110)

                oPDF.SetRotation(90)
                oPDF.PDFTextOut("IMPRESSO EM", oPDF.PDFGetPageWidth_OnScale - 60, oPDF.PDFGetPageHeight_OnScale - 100)

                oPDF.SetRotation(90)
                oPDF.PDFTextOut("FORMULÁRIO DE", oPDF.PDFGetPageWidth_OnScale - 50, oPDF.PDFGetPageHeight_OnScale - 125)

                'Restaura funcionamento normal rotação
                oPDF.SetRotation(0)
                oPDF.SetTextColor(0)

                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)

            ElseIf NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoContingenciaDPEC Then

                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 32, NORRARA.PDF.PDFCreator.PDFFontStl.pdffstBold)
                oPDF.SetTextColor(&HB0B0B0)

                oPDF.SetRotation(90)
                oPDF.PDFTextOut("CONTINGÊNCIA", oPDF.PDFGetPageWidth_OnScale - 70, oPDF.PDFGetPageHeight_OnScale - 70)

                oPDF.SetRotation(90)
                oPDF.PDFTextOut("DANFE em contingencia - DPEC regularmente recebida", oPDF.PDFGetPageWidth_OnScale - 60, oPDF.PDFGetPageHeight_OnScale - 73)

                oPDF.SetRotation(90)
                oPDF.PDFTextOut("pela SEFAZ Autorizadora", oPDF.PDFGetPageWidth_OnScale - 50, oPDF.PDFGetPageHeight_OnScale - 95)

                'Restaura funcionamento normal rotação
                oPDF.SetRotation(0)
                oPDF.SetTextColor(0)

                oPDF.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.pdffontNarrow, 8)

            End If

        End Sub

        ''' <summary>
        ''' Imprime as marcas d'água em um PDF de NFSe já existente
        ''' </summary>
        Private Sub ImprimeMarcaDaguaEditor(ByRef oEditor As NORRARA.PDF.PDFEditor)

            ' Applies the same choices as ImprimeMarcaDagua to an existing NFSe PDF: each line is
            ' centred horizontally by measuring its width, and lines stack by the font height plus
            ' 3.
            Dim sTexto As String
            Dim sPosY As Single
            Dim sTipoDocumento As String

            Dim bDocumentoDiferente As Boolean = NORRARA.Formatacao.So_Numeros(NotaAtual().Emitente.DOC1) <> NORRARA.Formatacao.So_Numeros(oEmissor.EmitenteDoc1)
            Dim bHomologacao As Boolean = NotaAtual().Cabecalho.TipoAmbiente = NFETiposAmbientes.NFETipoAmbientesHomologacao

            sTipoDocumento = "DANFE"
            If NotaAtual().Cabecalho.ModeloNF = 98 Then
                sTipoDocumento = "NFSe"
            ElseIf NotaAtual().Cabecalho.ModeloNF = 65 Then
                sTipoDocumento = "NFCe"
            End If

            oEditor.SetEffects(CInt(oEditor.PageSize.Width / 2), 0, 45)
            ' One bold-italic 32-point font and gray colour serve every line, whatever the
            ' message.
            oEditor.SetFont(NORRARA.PDF.FontName.Narrow, 32, NORRARA.PDF.FontStyle.BoldItalic)
            oEditor.SetColor(System.Drawing.Color.Gray)

            'Corpo de Folha
            sPosY = CSng(oEditor.PageSize.Height * 0.4)
            sTexto = String.Empty

            If bDocumentoDiferente Or bHomologacao Then
                'Qual será o conteúdo da Marca d'água que irá ser impressa
                If bDocumentoDiferente Then
                    If bHomologacao Then
                        sTexto = "HOMOLOGACAO"
                    Else
                        sTexto = "SEM VALOR FISCAL"
                    End If
                Else
                    sTexto = "DEMONSTRACAO"
                End If
                ' The simulation block is drawn at 20% of the page height; the status block then
                ' uses 40%, whether or not the simulation block ran.
                sPosY = CSng(oEditor.PageSize.Height * 0.2)
                oEditor.DrawString(sTexto, (oEditor.PageSize.Width - oEditor.MeasureString(sTexto).Width) / 2, sPosY)
                sTexto = "SIMULAÇÃO"
                oEditor.DrawString(sTexto, (oEditor.PageSize.Width - oEditor.MeasureString(sTexto).Width) / 2, sPosY + oEditor.FontHeight() + 3)
                sTexto = "EMISSAO NORMAL"
                oEditor.DrawString(sTexto, (oEditor.PageSize.Width - oEditor.MeasureString(sTexto).Width) / 2, sPosY + oEditor.FontHeight() + 3 + oEditor.FontHeight() + 3)
                'Corpo de Folha
                sPosY = CSng(oEditor.PageSize.Height * 0.4)
            End If

            ' Same priority as ImprimeMarcaDagua: cancelled, denied, FS/FS-DA contingency, then
            ' DPEC contingency, at most one.
            If NotaAtual().Cabecalho.Info.SituacaoNF = NFeSituacaoNF.NFeSituacaoCancelada Then
                sTexto = "CANCELADA"
                oEditor.DrawString(sTexto, (oEditor.PageSize.Width - oEditor.MeasureString(sTexto).Width) / 2, sPosY)
                'Nota Cancelada pelo emitente
                sTexto = sTipoDocumento & " CANCELADO"
                oEditor.DrawString(sTexto, (oEditor.PageSize.Width - oEditor.MeasureString(sTexto).Width) / 2, sPosY + oEditor.FontHeight() + 3)
            ElseIf NotaAtual().Cabecalho.Info.SituacaoNF = NFeSituacaoNF.NFeSituacaoDenegada Then
                sTexto = "DENEGADA"
                oEditor.DrawString(sTexto, (oEditor.PageSize.Width - oEditor.MeasureString(sTexto).Width) / 2, sPosY)
                'Nota Denegada
                sTexto = sTipoDocumento & " DENEGADO"
                oEditor.DrawString(sTexto, (oEditor.PageSize.Width - oEditor.MeasureString(sTexto).Width) / 2, sPosY + oEditor.FontHeight() + 3)
            ElseIf NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoContingenciaFS Or _
            NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoContingenciaFSDA Then
                sTexto = "CONTINGÊNCIA"
                oEditor.DrawString(sTexto, (oEditor.PageSize.Width - oEditor.MeasureString(sTexto).Width) / 2, sPosY)
                sTexto = "IMPRESSO EM"
                oEditor.DrawString(sTexto, (oEditor.PageSize.Width - oEditor.MeasureString(sTexto).Width) / 2, sPosY + oEditor.FontHeight() + 3)
                sTexto = "FORMULÁRIO DE"
                oEditor.DrawString(sTexto, (oEditor.PageSize.Width - oEditor.MeasureString(sTexto).Width) / 2, sPosY + oEditor.FontHeight() + 3 + oEditor.FontHeight() + 3)
            ElseIf NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoContingenciaDPEC Then
                sTexto = "CONTINGÊNCIA"
                oEditor.DrawString(sTexto, (oEditor.PageSize.Width - oEditor.MeasureString(sTexto).Width) / 2, sPosY)
                sTexto = "DANFE em contingencia - DPEC regularmente recebida"
                oEditor.DrawString(sTexto, (oEditor.PageSize.Width - oEditor.MeasureString(sTexto).Width) / 2, sPosY + oEditor.FontHeight() + 3)
                sTexto = "pela SEFAZ Autorizadora"
                oEditor.DrawString(sTexto, (oEditor.PageSize.Width - oEditor.MeasureString(sTexto).Width) / 2, sPosY + oEditor.FontHeight() + 3 + oEditor.FontHeight() + 3)
            End If

        End Sub

#End Region

#Region " Auxiliares "

        ''' <summary>
        ''' Inicializa o objeto gerador de PDF conforme o tipo de nota
        ''' </summary>
        Private Sub InicializaPDF(ByVal eTipo As TiposNFe)

            ' Rebuilds the creator for NFSe and all non-NFCe types; NFCe leaves oPDF untouched
            ' since its output is HTML. The old PDFView is carried over (True when there was no
            ' creator), confirmation is turned off, and StartNewPage goes to PaginaNFSe for NFSe
            ' or to PaginaDANFE otherwise.
            If eTipo <> TiposNFe.NFCe Then
                Dim bVisualizar As Boolean = True

                'Destrói objeto gerador de DANFE
                If oPDF IsNot Nothing Then
                    ' Dropping the old reference also drops its handler wiring, so the new creator
                    ' has exactly one page handler.
                    bVisualizar = oPDF.PDFView
                    oPDF = Nothing
                End If

                'Cria Gerador de DANFE
                oPDF = New NORRARA.PDF.PDFCreator()
                ' Confirmation prompts are disabled so generation runs without user interaction.
                oPDF.PDFConfirm = False
                oPDF.PDFView = bVisualizar

                'Associa eventos ao objeto gerador
                If eTipo = TiposNFe.NFSe Then
                    ' NFSe returns here so PaginaDANFE is not also attached.
                    AddHandler oPDF.StartNewPage, AddressOf PaginaNFSe
                    Return
                End If
                If eTipo = TiposNFe.NFCe Then
                    oPDF = Nothing
                    Return
                End If
                AddHandler oPDF.StartNewPage, AddressOf PaginaDANFE
            End If

        End Sub

        ''' <summary>
        ''' NotaAtual and ItemAtual read lstNotas at iNotaAtual; an index outside the list throws,
        ''' so callers set iNotaAtual before drawing.
        ''' </summary>
        Private Function NotaAtual() As NFeNotaFiscal
            Return ItemAtual().NotaFiscal
        End Function

        Private Function ItemAtual() As NotaDANFE
            Return lstNotas(iNotaAtual)
        End Function

#End Region

#Region " NFCe "

        ''' <summary>
        ''' Gera o DANFE de NFCe em HTML
        ''' </summary>
        Private Function GerarDANFCe() As Boolean

            ' Builds an HTML receipt. Each note fills the item template from resources, once for
            ' normal emission and twice (consumer and establishment copies) otherwise; pages are
            ' joined with page breaks, wrapped in the outer template and written to sArquivoPDF,
            ' which then holds HTML.
            iNotaAtual = 0

            Dim sPagina As String
            Dim sbItens As System.Text.StringBuilder
            Dim sEnderecoDestinatario As String
            Dim oProduto As NFeProdutosNF
            Dim sObs, sDestinatario, sLogoEmpresa As String
            Dim i As Integer
            Dim sDocsEmitente, sFormasPagamento, sOutrasDespesas, sModelo, sImpostosAprox As String
            Dim sbConteudo As New System.Text.StringBuilder()
            Dim sImagemSefaz As String
            Dim iVia As Short
            Dim sDataProtocolo As String()
            Dim sTitulo As String = String.Empty

            ' Title rule matches the PDF paths: "number/series" for one note, first and last
            ' numbers for a batch.
            If lstNotas.Count <= 1 Then
                sTitulo = "NFCe Número " & CStr(NotaAtual().Cabecalho.NumeroNF) & "/" & NotaAtual().Cabecalho.SerieNF
            Else
                sTitulo = "NFCe Série '" & NotaAtual().Cabecalho.SerieNF & "', Número Inicial " & CStr(lstNotas(0).NotaFiscal.Cabecalho.NumeroNF) & ", Número Final " & CStr(lstNotas(lstNotas.Count - 1).NotaFiscal.Cabecalho.NumeroNF)
            End If

#Region " Caminhos de Imagens "

            sImagemSefaz = String.Empty
            QUAVOTRA.ResLib.AppResLib.RecArquivo("DANFEUTILIMGS.BIN", sImagemSefaz)

            Dim iItem As Integer
            Dim sExtensaoLogo As String
            Dim bPrimeiraVia As Boolean
            Dim sConsulta, sProtocolo As String

            ' The image resource is embedded as base64 when the lookup yields an existing file;
            ' otherwise the returned value is used as is.
            If NORRARA.Arquivos.ArquivoExiste(sImagemSefaz, False) Then
                sImagemSefaz = NORRARA.Conversoes.ConverteParaBase64(NORRARA.Arquivos.LerArquivoBinario(sImagemSefaz, True))
            End If

            'Logotipo do emitente
            sLogoEmpresa = oEmissor.EmitenteLogo
            sExtensaoLogo = "img"
            If NORRARA.Arquivos.ArquivoExiste(sLogoEmpresa, False) Then
                sExtensaoLogo = NORRARA.Arquivos.RetornaExtensaoArquivo(sLogoEmpresa)
                sLogoEmpresa = NORRARA.Conversoes.ConverteParaBase64(NORRARA.Arquivos.LerArquivoBinario(sLogoEmpresa, True))
            End If
            ' Logo suppressed when the first note's emitter differs from the configured one; the
            ' choice is made once and applies to the whole batch.
            If NORRARA.Formatacao.So_Numeros(NotaAtual().Emitente.DOC1) <> NORRARA.Formatacao.So_Numeros(oEmissor.EmitenteDoc1) Then
                sLogoEmpresa = String.Empty
            End If

#End Region

            'Loop de Notas Validas
            For i = 0 To lstNotas.Count - 1
                iNotaAtual = i
                ' iVia runs 0..0 for normal emission and 0..1 otherwise; via 0 is the consumer
                ' copy, via 1 the establishment copy.
                For iVia = 0 To CShort(If(NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoNormal, 0, 1))
                    'Quebra de página entre as notas
                    If i > 0 Then
                        iNotaAtual = i
                        ' Every copy of a later note is preceded by a page break; the copies of
                        ' the first note are not separated.
                        sbConteudo.Append("<div style='page-break-before:always'></div>")
                    End If
                    bPrimeiraVia = (iVia = 0)
                    ' The item template is reloaded for every copy, because each copy consumes its
                    ' placeholders.
                    sPagina = NORRARA.XHtml.LerTag("<doc>", QUAVOTRA.ResLib.AppResLib.RecArquivoTexto("DANFE-NFCE-T[1]"), , , False)
                    'Impresso em contingência
                    If Not bPrimeiraVia AndAlso lstNotas.Count <= 1 Then
                        ' A single-note contingency prints this marker only before the second
                        ' copy.
                        sbConteudo.Append("<html>Impresso em contingência</html>")
                    End If
                    ' The alert placeholder becomes the copy label.
                    sPagina = Replace(sPagina, "<htm-grupo id='alertCancela'>", If(bPrimeiraVia, "Via Consumidor", "Via Estabelecimento"), 1, -1, CompareMethod.Text)
                    Dim sImagemRecurso As String = String.Empty
                    QUAVOTRA.ResLib.AppResLib.RecArquivo("DANFEUTILIMGS.BIN", sImagemRecurso)
                    'Imagens
                    sPagina = Replace(sPagina, "<logDanfe>", "<PATH::img-sefaz://>" & sImagemSefaz, 1, -1, CompareMethod.Text)
                    ' Logo placeholders get the extension tag and the base64 data; the image
                    ' element is hidden by style when no logo remains.
                    sPagina = Replace(sPagina, "<logEmpTp>", "<pic_type::empresa=" & sExtensaoLogo & "><PATH::img-empresa:>" & sLogoEmpresa, 1, -1, CompareMethod.Text)
                    sPagina = Replace(sPagina, "<logEmpId>", If(sLogoEmpresa = String.Empty, "style='display:none'", String.Empty))
                    'Empresa
                    sPagina = Replace(sPagina, "<emit_razao>", TextoHtml(NotaAtual().Emitente.Nome.ToUpper()), 1, -1, CompareMethod.Text)
                    'CNPJ/CPF/IE/IM do emitente
                    sDocsEmitente = String.Empty
                    If NotaAtual().Emitente.TipoPF Then
                        sDocsEmitente = "CPF: " & NORRARA.Formatacao.Formata_CPF(NotaAtual().Emitente.DOC1)
                    Else
                        sDocsEmitente = "CNPJ: " & NORRARA.Formatacao.Formata_CNPJ(NotaAtual().Emitente.DOC1)
                    End If
                    If NotaAtual().Emitente.IE <> String.Empty Then sDocsEmitente = sDocsEmitente & " IE: " & NotaAtual().Emitente.IE
                    If NotaAtual().Emitente.IM <> String.Empty Then sDocsEmitente = sDocsEmitente & " IM: " & NotaAtual().Emitente.IM
                    sPagina = Replace(sPagina, "<emitDocsId>", TextoHtml(sDocsEmitente), 1, -1, CompareMethod.Text)
                    'Rua+Num+Compl+Bairro+Cidade+UF+Cep+Fone+Email
                    Dim sEnderecoEmitente As String = Enderecos.MontaEndereco(NotaAtual().Emitente.Endereco.Rua, NotaAtual().Emitente.Endereco.Numero, NotaAtual().Emitente.Endereco.Complemento) & _
                        If(Trim(NotaAtual().Emitente.Endereco.Bairro) = String.Empty, String.Empty, ", " & NotaAtual().Emitente.Endereco.Bairro) & _
                        ", " & NotaAtual().Emitente.Endereco.Cidade & " - " & NotaAtual().Emitente.Endereco.UF & ", " & NORRARA.Formatacao.Formata_CEP(NotaAtual().Emitente.Endereco.CEP) & _
                        If(Trim(NotaAtual().Emitente.Endereco.Fone) = String.Empty, String.Empty, " Fone: " & NotaAtual().Emitente.Endereco.Fone) & _
                        If(Trim(NotaAtual().Emitente.Email) = String.Empty, String.Empty, " Email: " & LCase(Trim(NotaAtual().Emitente.Email)))
                    sPagina = Replace(sPagina, "<emitEndId>", TextoHtml(sEnderecoEmitente), 1, -1, CompareMethod.Text)
                    'Situação da emissão
                    Dim sEmissao As String = If(NotaAtual().Cabecalho.TipoEmissao = NFeTiposEmissao.NFeTipoEmissaoNormal, "EMISSÃO NORMAL", "EMITIDA EM CONTINGÊNCIA") & _
                          If(NotaAtual().Cabecalho.TipoAmbiente = NFETiposAmbientes.NFETipoAmbientesHomologacao, "<br/>AMBIENTE DE HOMOLOGAÇÃO - SEM VALOR FISCAL", String.Empty) & _
                          If(NotaAtual().Cabecalho.Info.SituacaoNF = NFeSituacaoNF.NFeSituacaoCancelada, "<br/>NFC-e CANCELADA", String.Empty) & _
                          If(NotaAtual().Cabecalho.Info.SituacaoNF = NFeSituacaoNF.NFeSituacaoDenegada, "<br/>NFC-e DENEGADA", String.Empty)
                    sPagina = Replace(sPagina, "<nfc_emissao>", sEmissao, 1, -1, CompareMethod.Text)
                    'Produtos
                    sbItens = New System.Text.StringBuilder()
                    iItem = 1
                    ' One table row per product: sequence from 1, code, description with optional
                    ' complement and EAN lines, quantity and unit price with the configured
                    ' decimals, total with two; all text is HTML-encoded.
                    For Each oProduto In NotaAtual().ListaProdutos
                        sbItens.Append("<tr>")
                        sbItens.Append("<td class=left>" & CStr(iItem) & "</td>")
                        sbItens.Append("<td class=left>" & TextoHtml(oProduto.Produto.Codigo) & "</td>")
                        'Produto+Complemento+EAN
                        sbItens.Append("<td class=left>" & TextoHtml(oProduto.Produto.Descricao) & _
                                    If(oProduto.Produto.Complemento = String.Empty, String.Empty, "<br/>" & TextoHtml(oProduto.Produto.Complemento)) & _
                                    If(PermiteIncluirEAN AndAlso Not String.IsNullOrWhiteSpace(oProduto.Produto.EAN), "<br/>EAN: " & TextoHtml(oProduto.Produto.EAN), String.Empty) & _
                                    "</td>")
                        sbItens.Append("<td class=right>" & NORRARA.Formatacao.Formata_Numeros(oProduto.Produto.Quantidade, CShort(oEmissor.DecimaisQuantidade)) & "</td>")
                        sbItens.Append("<td class=center>" & TextoHtml(oProduto.Produto.Unidade) & "</td>")
                        sbItens.Append("<td class=right>" & NORRARA.Formatacao.Formata_Numeros(oProduto.Produto.ValorUnitario, CShort(oEmissor.DecimaisPreco)) & "</td>")
                        sbItens.Append("<td class=right>" & NORRARA.Formatacao.Formata_Numeros(oProduto.Produto.ValorTotal, 2) & "</td>")
                        sbItens.Append("</tr>")
                        iItem += 1
                    Next
                    ' IPI and ST totals add summary rows only when positive.
                    If NotaAtual().Totais.IPI.ValorIPI > 0 Then
                        sbItens.Append("<tr>")
                        sbItens.Append("<td style='text-align:left;' colspan='6'>")
                        sbItens.Append("<fsize=3><b>IPI:</b></fsize></td>")
                        sbItens.Append("<td/>")
                        sbItens.Append("<td/>")
                        sbItens.Append("<td/>")
                        sbItens.Append("<td/>")
                        sbItens.Append("<td class=right>" & NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.IPI.ValorIPI, 2) & "</td>")
                        sbItens.Append("</tr>")
                    End If
                    If NotaAtual().Totais.ICMS.ValorICMSST > 0 Then
                        sbItens.Append("<tr>")
                        sbItens.Append("<td style='text-align:left;' colspan='6'>")
                        sbItens.Append("<fsize=3><b>Subst.Trib.:</b></fsize></td>")
                        sbItens.Append("<td/>")
                        sbItens.Append("<td/>")
                        sbItens.Append("<td/>")
                        sbItens.Append("<td/>")
                        sbItens.Append("<td class=right>" & NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ICMS.ValorICMSST, 2) & "</td>")
                        sbItens.Append("</tr>")
                    End If
                    sPagina = Replace(sPagina, "<nfc_itens>", sbItens.ToString(), 1, -1, CompareMethod.Text)
                    sbItens = Nothing
                    'Qtde de Produtos
                    sPagina = Replace(sPagina, "<qtde>", CStr(NotaAtual().ListaProdutos.Length), 1, -1, CompareMethod.Text)
                    sPagina = Replace(sPagina, "<vFrete>", NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ValorTotalProdutos, 2), 1, -1, CompareMethod.Text)
                    'Desconto
                    If NotaAtual().Totais.Desconto > 0 Then
                        sPagina = Replace(sPagina, "<vDescTextId>", "Descontos:", 1, -1, CompareMethod.Text)
                        sPagina = Replace(sPagina, "<vDescOutrasId>", NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.Desconto, 2), 1, -1, CompareMethod.Text)
                    Else
                        sPagina = Replace(sPagina, "<vDescTextId>", String.Empty, 1, -1, CompareMethod.Text)
                        sPagina = Replace(sPagina, "<vDescOutrasId>", String.Empty, 1, -1, CompareMethod.Text)
                    End If
                    'Frete/Seguro/Outras Despesas
                    If (NotaAtual().Totais.Frete + NotaAtual().Totais.Seguro + NotaAtual().Totais.OutrasDespesas) > 0 Then
                        sOutrasDespesas = String.Empty
                        If NotaAtual().Totais.Frete > 0 Then sOutrasDespesas = sOutrasDespesas & " Frete: " & NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.Frete, 2)
                        If NotaAtual().Totais.Seguro > 0 Then sOutrasDespesas = sOutrasDespesas & " Seguro: " & NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.Seguro, 2)
                        If NotaAtual().Totais.OutrasDespesas > 0 Then sOutrasDespesas = sOutrasDespesas & " Outras: " & NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.OutrasDespesas, 2)
                        sPagina = Replace(sPagina, "<vAcreDespesas>", "Acréscimos:", 1, -1, CompareMethod.Text)
                        sPagina = Replace(sPagina, "<vOutrasDespesas>", sOutrasDespesas, 1, -1, CompareMethod.Text)
                    Else
                        sPagina = Replace(sPagina, "<vAcreDespesas>", String.Empty, 1, -1, CompareMethod.Text)
                        sPagina = Replace(sPagina, "<vOutrasDespesas>", String.Empty, 1, -1, CompareMethod.Text)
                    End If
                    'Valor Total
                    sPagina = Replace(sPagina, "<vPag>", NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ValorTotalNF, 2), 1, -1, CompareMethod.Text)
                    'Formas de Pagamento
                    sConsulta = String.Empty
                    sFormasPagamento = String.Empty
                    ' One line per payment form when present, otherwise the note total as a single
                    ' line; the change (troco) line always closes the list.
                    If NotaAtual().Cabecalho.FormasPgto IsNot Nothing AndAlso NotaAtual().Cabecalho.FormasPgto.Length > 0 Then
                        For Each oForma As NFCeFormasPgto In NotaAtual().Cabecalho.FormasPgto
                            Dim sForma As String = NFCeFormasPgto.RetornaFormaPgtoNFCe(oForma.FormaPgto)
                            sFormasPagamento = sFormasPagamento & "<vDinheiroFormasId>" & sForma & "<vDinheiroVlrId>" & NORRARA.Formatacao.Formata_Numeros(oForma.Valor, 2) & "<eol/>"
                        Next
                    Else
                        sFormasPagamento = sFormasPagamento & "<vDinheiroTotalId>" & NORRARA.Formatacao.Formata_Numeros(NotaAtual().Totais.ValorTotalNF, 2) & "<eol/>"
                    End If
                    sFormasPagamento = sFormasPagamento & "<vTrocoId>" & NORRARA.Formatacao.Formata_Numeros(NotaAtual().ValorTroco(), 2) & "<eol/>"
                    sPagina = Replace(sPagina, "<formasPg>", sFormasPagamento, 1, -1, CompareMethod.Text)
                    'Impostos aproximados
                    sImpostosAprox = String.Empty
                    If NotaAtual().Totais.ImpostosAprox.ValorImpostosAprox > 0 Then
                        sImpostosAprox = sImpostosAprox & "<vOutras_impostos_aprox>"
                        sImpostosAprox = sImpostosAprox & TextoHtml(FuncoesNFe.InfoValorImpostosAprox(NotaAtual().Totais.ImpostosAprox.FonteImpostosAprox, NotaAtual().Totais.ImpostosAprox.ValorImpostosAprox, NotaAtual().Totais.ImpostosAprox.InfoImpostosAprox))
                    End If
                    sPagina = Replace(sPagina, "<infoImpAprox>", sImpostosAprox, 1, -1, CompareMethod.Text)
                    'Informacoes adicionais complementares
                    sObs = NotaAtual().Cabecalho.Info.Obs
                    ' A lone CR counts as empty; observations are HTML-encoded before "<br/>"
                    ' separators are added, so the markup stays intact.
                    If sObs = vbCr Then
                        sObs = String.Empty
                    End If
                    sObs = TextoHtml(sObs)
                    If sConsulta <> String.Empty Then
                        sObs = sObs & If(sObs = String.Empty, String.Empty, "<br/>") & "Para consultar o status de sua NFe, acesse:" & sConsulta
                    End If
                    If Trim(NotaAtual().Cabecalho.Info.ObsFisco) <> String.Empty And Trim(NotaAtual().Cabecalho.Info.ObsFisco) <> vbCr Then
                        sObs = sObs & If(sObs = String.Empty, String.Empty, "<br/>") & "Obs: " & TextoHtml(NotaAtual().Cabecalho.Info.ObsFisco)
                    End If
                    sPagina = Replace(sPagina, "<infCpl>", sObs, 1, -1, CompareMethod.Text)
                    'Ambiente de Homologação
                    sPagina = Replace(sPagina, "<tpAmb>", If(NotaAtual().Cabecalho.TipoAmbiente = NFETiposAmbientes.NFETipoAmbientesHomologacao, "<br/>AMBIENTE DE HOMOLOGAÇÃO - SEM VALOR FISCAL", String.Empty), 1, -1, CompareMethod.Text)
                    'Número, Série e Data de Emissão
                    sPagina = Replace(sPagina, "<nro_prot_danfe_id>", CStr(NotaAtual().Cabecalho.NumeroNF), 1, -1, CompareMethod.Text)
                    sPagina = Replace(sPagina, "<serie_prot_danfe_id>", TextoHtml(NotaAtual().Cabecalho.SerieNF), 1, -1, CompareMethod.Text)
                    sPagina = Replace(sPagina, "<dt_prot_danfe_id>", TextoHtml(NORRARA.Formatacao.Formata_Data(NotaAtual().Cabecalho.DataEmissao, NORRARA.Formatacao.FormatoDatas.Brasil) & " " & NotaAtual().Cabecalho.HoraEmissao), 1, -1, CompareMethod.Text)
                    sPagina = Replace(sPagina, "<uf_logo>", TextoHtml(NotaAtual().Emitente.Endereco.UF.ToLower()), 1, -1, CompareMethod.Text)
                    'Chave de Acesso
                    sPagina = Replace(sPagina, "<nfc_num_chave>", TextoHtml(FormataChaveAcesso()), 1, -1, CompareMethod.Text)
                    'Protocolo de autorização
                    sDataProtocolo = Split(NotaAtual().Cabecalho.Info.DataProtocolo, " ", -1, CompareMethod.Text)
                    ' Same two-element guard as in PaginaDANFE; the protocol line stays blank when
                    ' there is no protocol number.
                    ReDim Preserve sDataProtocolo(1)
                    sProtocolo = String.Empty
                    If NotaAtual().Cabecalho.Info.Protocolo <> String.Empty Then
                        sProtocolo = "Protocolo de autorização de uso: " & NotaAtual().Cabecalho.Info.Protocolo & " - " & NORRARA.Formatacao.Formata_Data(sDataProtocolo(0), 3, False) & " " & NORRARA.Formatacao.Formata_Hora(sDataProtocolo(1))
                    End If
                    sPagina = Replace(sPagina, "<prot_nfce>", TextoHtml(sProtocolo), 1, -1, CompareMethod.Text)
                    'Consumidor
                    sDestinatario = String.Empty
                    ' Consumer line: foreign ID first, else CPF or CNPJ, followed by the name;
                    ' with nothing at all it reads "CONSUMIDOR NÃO IDENTIFICADO".
                    If NotaAtual().Terceiro.IdEstrangeiro <> String.Empty Then
                        sDestinatario = "Id. Estrangeiro: " & NotaAtual().Terceiro.IdEstrangeiro
                    ElseIf NotaAtual().Terceiro.DOC1 <> String.Empty Then
                        If NotaAtual().Terceiro.TipoPF Then
                            sDestinatario = "CPF: " & NORRARA.Formatacao.Formata_CPF(NotaAtual().Terceiro.DOC1)
                        Else
                            sDestinatario = "CNPJ: " & NORRARA.Formatacao.Formata_CNPJ(NotaAtual().Terceiro.DOC1)
                        End If
                    End If
                    sDestinatario = sDestinatario & If(sDestinatario = String.Empty, String.Empty, " - ") & NotaAtual().Terceiro.Nome
                    If sDestinatario = String.Empty Then sDestinatario = "CONSUMIDOR NÃO IDENTIFICADO"
                    'Endereço do consumidor
                    sEnderecoDestinatario = Enderecos.MontaEndereco(NotaAtual().Terceiro.Endereco.Rua, NotaAtual().Terceiro.Endereco.Numero, NotaAtual().Terceiro.Endereco.Complemento)
                    If NotaAtual().Terceiro.Endereco.Cidade <> String.Empty Then
                        ' City, UF and CEP are added only when a city exists; parts are joined
                        ' with " - ".
                        sEnderecoDestinatario = sEnderecoDestinatario & If(sEnderecoDestinatario = String.Empty, String.Empty, " - ") & NotaAtual().Terceiro.Endereco.Cidade & " - " & NotaAtual().Terceiro.Endereco.UF & " " & NORRARA.Formatacao.Formata_CEP(NotaAtual().Terceiro.Endereco.CEP)
                    End If
                    If NotaAtual().Terceiro.Endereco.Fone <> String.Empty Then
                        sEnderecoDestinatario = sEnderecoDestinatario & If(sEnderecoDestinatario = String.Empty, String.Empty, " - ") & "Fone: " & NotaAtual().Terceiro.Endereco.Fone
                    End If
                    If sEnderecoDestinatario <> String.Empty Then
                        sEnderecoDestinatario = "<br/>" & TextoHtml(sEnderecoDestinatario)
                    End If
                    sPagina = Replace(sPagina, "<transp_teste_id>", TextoHtml(sDestinatario) & sEnderecoDestinatario, 1, -1, CompareMethod.Text)
                    'QR-Code
                    Dim sErroQrCode, sImagemQrCode, sUrlQrCode As String
                    sErroQrCode = String.Empty
                    sImagemQrCode = String.Empty
                    sUrlQrCode = String.Empty
                    Dim oNota As NFeNotaFiscal = NotaAtual()
                    ' Builds the QR image and URL from the note, emitter token and CSC, and the
                    ' parameters stored at load time; on failure the error is shown and the page
                    ' still gets the empty placeholders.
                    If Not FuncoesNFe.QrCodeMontaImagemBase64(oNota, oEmissor.NFCe_cIdToken, oEmissor.NFCe_CSC, lstNotas(i).QrCodeParam1, lstNotas(i).QrCodeParam2, sImagemQrCode, sUrlQrCode, sErroQrCode) Then
                        NORRARA.Geral.ExibeErros(sErroQrCode)
                    End If
                    sPagina = Replace(sPagina, "<j64qrc>", "<base64;title=css;chars-1024x1024;width='130' height='130'>" & sImagemQrCode, 1, -1, CompareMethod.Text)
                    sPagina = Replace(sPagina, "<nfc_qrcode-http>", TextoHtml(sUrlQrCode), 1, -1, CompareMethod.Text)
                    sbConteudo.Append(sPagina)
                Next
            Next

            ' The outer template receives the encoded title and every page built above.
            sModelo = QUAVOTRA.ResLib.AppResLib.RecArquivoTexto("DANFE-NFCE-T[0]")
            sModelo = Replace(sModelo, "<titulo>", TextoHtml(sTitulo), 1, -1, CompareMethod.Text)
            sModelo = Replace(sModelo, "<content>", sbConteudo.ToString(), 1, -1, CompareMethod.Text)

            ' Written only outside a counting run; the file is then opened through the shell when
            ' AbrirPDFViewer is set.
            If Not bContarPaginas Then
                'Grava Arquivo com Conteudo Modificado
                NORRARA.Arquivos.GravarArquivoTexto(sArquivoPDF, sModelo, False)

                'Exibe Conteudo
                If AbrirPDFViewer Then NORRARA.Geral.ExecutarCMD(sArquivoPDF)
            End If

            Return True

        End Function

        'Converte texto simples para inserção no HTML
        Private Shared Function TextoHtml(ByVal sTexto As String) As String
            ' Nothing becomes ""; otherwise HtmlEncode escapes <, >, & and quotes so note data
            ' cannot break the template markup.
            If sTexto Is Nothing Then Return String.Empty
            Return System.Net.WebUtility.HtmlEncode(sTexto)
        End Function

#End Region

        'Orientação da página do documento impresso
        Private Enum OrientacaoPagina
            ''' <summary>
            ''' Retrato is the default value, kept by every non-NFSe item.
            ''' </summary>
            Retrato
            Paisagem
        End Enum

        'Controle do array de XMLs(Lote de Nota Fiscal)
        Private NotInheritable Class NotaDANFE
            'Objeto referente ao XML
            Public NotaFiscal As NFeNotaFiscal
            'Informações de paginação
            Public PaginaInicial As Integer
            ''' <summary>
            ''' PaginaInicial is the creator's page number just before the note's first page, 0 for
            ''' the first note; TotalPaginas is set in the counting pass and read when the real pass
            ''' prints "PAGE:".
            ''' </summary>
            Public TotalPaginas As Integer
            'Xml original
            Public XmlOriginal As String
            'Tipo de Documento
            Public TipoDocumento As TiposNFe = TiposNFe.NFe
            'Parâmetros do QR-Code de NFCe
            Public QrCodeParam1 As String
            ''' <summary>
            ''' Both QR parameters are filled from the raw XML at load time and used only by
            ''' GerarDANFCe.
            ''' </summary>
            Public QrCodeParam2 As String
            'Orientação da página da NFSe
            Public Layout As OrientacaoPagina
        End Class

    End Class

End Namespace
