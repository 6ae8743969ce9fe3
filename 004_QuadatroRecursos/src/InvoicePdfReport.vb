' Renders one or more parsed fiscal documents as a PDF or as an HTML page. GenerateFromFiles
' parses every input into a DocumentPart list, and the Kind of the first part picks
' GenerateLayout, GenerateStandard or GenerateHtml for the whole batch. The two PDF paths run
' twice over the same parts. The first run has countingPages set and its creator is discarded once
' each part's page total has been recorded. The second run writes the file and can print "page n
' of m" from those totals. State is shared through fields: partIndex selects the part read by
' CurrentPart and CurrentDocument, Height_Topo and Height_Itens pass the header and item-area
' sizes from the page-draw methods to the item loop, and ResetCreator attaches DrawLayoutPage or
' DrawStandardPage to the creator's StartNewPage event.
Imports System.Security
Imports NORRARA

<SecuritySafeCritical()>
Public NotInheritable Class InvoicePdfReport

    ''' <summary>
    ''' Text printed after a fixed resource label in the small print at the foot of each part's
    ''' first standard page. The constructor seeds it from a resource, and SetFooterText can replace
    ''' it before a Generate call.
    ''' </summary>
    Private footerText As String
    ''' <summary>
    ''' In the PDF table, Code gets its own 20 mm column only when this is set and the document
    ''' reports item descriptions. The HTML rows add Code whenever this is set and the code is not
    ''' blank.
    ''' </summary>
    Private detailsVisible As Boolean
    ''' <summary>
    ''' Current PDF builder. ResetCreator replaces it between runs. GenerateLayout drops it when
    ''' every part was an embedded PDF, and GetPreviewMode falls back to previewDefault while it is
    ''' Nothing.
    ''' </summary>
    Private WithEvents Creator As NORRARA.PDF.PDFCreator
    ''' <summary>
    ''' Temporary PDF files written by DrawLayoutPage for parts that carry an embedded PDF, in the
    ''' order those parts were drawn. Entries are added only in the writing run, and GenerateLayout
    ''' joins them with the creator's own output.
    ''' </summary>
    Private mergeFiles As List(Of NORRARA.PDF.PDFSplit.PdfBookmarkInfo)
    ''' <summary>
    ''' One entry per parsed input, rebuilt by every GenerateFromFiles call and emptied as soon as
    ''' one input fails to parse. The counting and writing runs reuse the same objects, which is how
    ''' PageCount carries over from the first run to the second.
    ''' </summary>
    Private parts As List(Of DocumentPart)
    ''' <summary>
    ''' Index into parts read by CurrentPart. Each generator moves it before it draws a part. The
    ''' StartNewPage handlers read the document through it, so it must already point at the new part
    ''' when a page for that part is opened.
    ''' </summary>
    Private partIndex As Integer
    ''' <summary>
    ''' Value GetPreviewMode reports while Creator is Nothing.
    ''' </summary>
    Private previewDefault As Boolean
    ''' <summary>
    ''' Y position in millimetres where the item area begins. DrawStandardPage writes it for every
    ''' page, and GenerateStandard reads it to place the first row and to test for overflow.
    ''' </summary>
    Private Height_Topo As Double
    ''' <summary>
    ''' Height of the item area below Height_Topo. On a part's first page DrawStandardPage also
    ''' subtracts the observations block, so fewer rows fit there than on continuation pages.
    ''' </summary>
    Private Height_Itens As Double
    ''' <summary>
    ''' Pages counted so far in the counting run, across all parts. ConfigurePage zeroes it only
    ''' when countingPages is set, and the page-draw methods increment it only in that run.
    ''' </summary>
    Private pageCounter As Integer
    ''' <summary>
    ''' True during the first of the two PDF runs. In that run DrawLayoutPage does not write
    ''' embedded PDFs, GenerateStandard appends Manufacture and Order to the descriptions, and the
    ''' finished creator is replaced instead of ending its document.
    ''' </summary>
    Private countingPages As Boolean
    ''' <summary>
    ''' Path the creator writes to (ConfigurePage sets it as FileName), the path the HTML is written
    ''' to, and the target embedded PDFs are joined into.
    ''' </summary>
    Private outputFile As String
    ''' <summary>
    ''' Settings passed to the constructor and read throughout. Endpoint is compared digit by digit
    ''' with Sender.Name, Username is the sender logo path, Port and TimeoutSeconds feed the number
    ''' formatting, and CertificatePath and Password go to the QR code builder.
    ''' </summary>
    Private settings As NfeGateway.GatewaySettings

    Public Sub New(ByRef gatewaySettings As NfeGateway.GatewaySettings)
        ' The footer comes from a resource here. Callers can change it, and the details flag,
        ' through the setters before generating.
        Me.SetFooterText(StringResources.GetCachedString(1276418289))
        Me.SetShowDetails(False)
        Me.mergeFiles = New List(Of NORRARA.PDF.PDFSplit.PdfBookmarkInfo)
        Me.previewDefault = False
        Me.settings = Nothing
        Me.settings = gatewaySettings
        ' ResetCreator builds the first PDFCreator. No creator exists yet, so it starts with
        ' PDFView True. NaoIniciado is not Layout, so DrawStandardPage becomes its StartNewPage
        ' handler, which GenerateStandard relies on when it runs on this creator.
        Me.ResetCreator(OutputKind.NaoIniciado)
    End Sub

    Public Function GetFooterText() As String
        Return Me.footerText
    End Function

    Public Sub SetFooterText(ByVal text As String)
        Me.footerText = text
    End Sub

    ''' <summary>
    ''' Read by the standard PDF item layout and by GenerateHtml when deciding whether Product.Code
    ''' is shown.
    ''' </summary>
    Public Function ShowDetails() As Boolean
        Return Me.detailsVisible
    End Function

    Public Sub SetShowDetails(ByVal value As Boolean)
        Me.detailsVisible = value
    End Sub

    ''' <summary>
    ''' Wraps one input, id and sequence number into one-element arrays and delegates to
    ''' GenerateFromFiles. filePDFSaida therefore comes back filled with a temporary path when it
    ''' was passed blank, and msgError carries any parse error.
    ''' </summary>
    Public Function Generate(ByVal filePDF As String, ByRef filePDFSaida As String, ByVal viewPDF As Boolean, ByVal id As String, ByVal nroSequencial As String, ByRef msgError As String) As Boolean
        Dim vetPdf() As String = {filePDF}
        Dim vetId() As String = {id}
        Dim vetSequencial() As String = {nroSequencial}
        Return Me.GenerateFromFiles(vetPdf, filePDFSaida, viewPDF, vetId, vetSequencial, msgError)
    End Function

    ''' <summary>
    ''' Parses every input, then renders them all with the generator chosen by the first part's
    ''' Kind. vetId and vetSeguencial are indexed at the same position as vetFilePDF when they are
    ''' non-empty, so they must then be at least as long. When they are Nothing or empty, blank
    ''' values go to the parser. Returns False when any input fails to parse, in which case nothing
    ''' is rendered, or when the generator reports failure.
    ''' </summary>
    Public Function GenerateFromFiles(ByVal vetFilePDF() As String, ByRef filePDFSaida As String, ByVal viewPDF As Boolean, ByVal vetId() As String, ByVal vetSeguencial() As String, ByRef msgError As String) As Boolean

        Dim block As DocumentPart
        Dim Contador As Integer
        Dim Retorno As Boolean
        Dim retornoTemp As String

        ' One reader, built from settings.Endpoint, parses every input of this call.
        Dim splin As InvoiceXmlReader = New InvoiceXmlReader(Me.settings.Endpoint)

        ' The caller's view flag is placed on the current creator before any reset. ResetCreator
        ' copies PDFView into each new creator, so the flag survives the counting run and reaches
        ' the writing run.
        Me.Creator.PDFView = viewPDF

        ' A blank output path is replaced by a fresh temporary name. New names are requested until
        ' one does not exist yet. The chosen path is written back through the ByRef argument so
        ' the caller learns where the output went.
        If Trim(filePDFSaida) = String.Empty Then
            retornoTemp = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276871927), StringResources.GetCachedString(1276651383))
            While NORRARA.Arquivos.ArquivoExiste(retornoTemp)
                retornoTemp = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276871927), StringResources.GetCachedString(1276651383))
            End While
            Me.outputFile = retornoTemp
            filePDFSaida = Me.outputFile
        Else
            Me.outputFile = filePDFSaida
        End If

        ' Stays False when no part was parsed, since no generator then runs.
        Retorno = False
        ' Rebuilt on every call, so parts from an earlier call are never rendered again.
        Me.parts = New List(Of DocumentPart)
        For Contador = 0 To vetFilePDF.Count - 1
            Dim id As String
            Dim seguencial As String
            Dim dadosPDF As FiscalTextWriter.Document = Nothing

            id = String.Empty
            seguencial = String.Empty
            ' The Count > 0 test only covers an empty array. A non-empty array shorter than
            ' vetFilePDF is still indexed by Contador.
            If vetId IsNot Nothing AndAlso vetId.Count > 0 Then
                id = vetId(Contador)
            End If
            If vetSeguencial IsNot Nothing AndAlso vetSeguencial.Count > 0 Then
                seguencial = vetSeguencial(Contador)
            End If

            ' ParseResponse fills dadosPDF and msgError. The id and sequence number for this
            ' position are passed as the last two arguments.
            If splin.ParseResponse(vetFilePDF(Contador), dadosPDF, msgError, False, id, seguencial) Then
                block = New DocumentPart
                block.Document = dadosPDF
                ' SourceXml keeps the input string exactly as passed. When GenerateFromTextFile is
                ' the caller, that string is file content rather than a path. DrawLayoutPage later
                ' reads its image and PDF tags from it.
                block.SourceXml = vetFilePDF(Contador)
                ' Kind comes from the parsed header's EmissionKind. Only parts(0).Kind decides the
                ' generator, so a later part of another kind is still drawn by the first part's
                ' generator.
                block.Kind = block.Document.Header.EmissionKind
                Dim codigoInicio As String = String.Empty
                Dim codigoFim As String = String.Empty

                Dim fileName2 As String = vetFilePDF(Contador)
                Dim hashTemp As String = String.Empty
                ' TryReadTagAndHash reads the same input string and returns start and end codes;
                ' its hash output is not used. The codes are stored on the part for the QR code
                ' GenerateHtml builds.
                NfceUtilities.TryReadTagAndHash(fileName2, codigoInicio, codigoFim, hashTemp)

                block.CodeStart = codigoInicio
                block.CodeEnd = codigoFim

                ' Break only matters for Layout parts. A case-insensitive InStr search of the
                ' input for a resource text decides it: found gives NovaPagina, absent gives
                ' IniciarPagina. Parts of other kinds keep the enum default, which is
                ' IniciarPagina.
                If block.Kind = OutputKind.Layout Then
                    If InStr(1, block.SourceXml, StringResources.GetCachedString(1276418265), CompareMethod.Text) > 0 Then
                        block.Break = SectionKind.NovaPagina
                    Else
                        block.Break = SectionKind.IniciarPagina
                    End If
                End If

                Me.parts.Add(block)
            Else
                ' One failed input discards every part already parsed. Nothing is rendered, and
                ' msgError holds the parser's message for the input that failed.
                Me.parts.Clear()
                Exit For
            End If
        Next

        If Me.parts.Count > 0 Then
            ' Both PDF generators run twice. The first run, with countingPages True, only serves
            ' to fill each part's PageCount. The second run, with it False, writes the file and
            ' can then print the total page count of each part on every page.
            Me.countingPages = True

            If Me.parts.Item(0).Kind = OutputKind.Layout Then
                ' The writing run's result is returned. When the counting run returns False, the
                ' writing run is skipped and the result is False.
                If Me.GenerateLayout() Then
                    Me.countingPages = False
                    Retorno = Me.GenerateLayout()
                Else
                    Me.countingPages = False
                    Retorno = False
                End If
            ElseIf Me.parts.Item(0).Kind = OutputKind.Html Then
                ' HTML output goes to a path in which one resource text is replaced by another,
                ' case-insensitively and at every occurrence, in both outputFile and the caller's
                ' ByRef path. HTML needs no page totals, so it runs once with countingPages
                ' already False.
                Me.outputFile = Replace(Me.outputFile, StringResources.GetCachedString(1276393675), StringResources.GetCachedString(1276648629), 1, -1, CompareMethod.Text)
                filePDFSaida = Replace(filePDFSaida, StringResources.GetCachedString(1276393675), StringResources.GetCachedString(1276648629), 1, -1, CompareMethod.Text)
                Me.countingPages = False
                Retorno = Me.GenerateHtml()
            Else
                ' Every Kind other than Layout and Html, including the default Padrao, takes the
                ' standard layout with the same count-then-write pair of runs.
                If Me.GenerateStandard() Then
                    Me.countingPages = False
                    Retorno = Me.GenerateStandard()
                Else
                    Me.countingPages = False
                    Retorno = False
                End If
            End If
        End If

        splin = Nothing

        Return Retorno

    End Function

    ''' <summary>
    ''' Reads filePDF as text and passes that content, not the path, to GenerateFromFiles as the
    ''' only input, with nfe as its id and nfeProtocolo as its sequence number. An empty or
    ''' whitespace-only file returns False without parsing, and filePDFSaida and msgError are left
    ''' as they were.
    ''' </summary>
    Public Function GenerateFromTextFile(ByVal filePDF As String, ByRef filePDFSaida As String, ByVal viewPDF As Boolean, ByVal nfe As String, ByVal nfeProtocolo As String, ByRef msgError As String) As Boolean

        Dim retorno As Boolean = False

        Dim arquivoOrigem As String
        Dim arquivoOrigemConteudo As String
        Dim arquivoModelo As String

        arquivoOrigem = filePDF
        arquivoOrigemConteudo = NORRARA.Arquivos.LerArquivoTexto(arquivoOrigem, True)
        arquivoModelo = nfe
        NORRARA.Arquivos.LerArquivoTexto(arquivoModelo, True)

        If Trim(arquivoOrigemConteudo) <> String.Empty Then
            Dim vetFilePDF() As String = {arquivoOrigemConteudo}
            Dim vetId() As String = {nfe}
            Dim vetNroSeguencia() As String = {nfeProtocolo}
            retorno = Me.GenerateFromFiles(vetFilePDF, filePDFSaida, viewPDF, vetId, vetNroSeguencia, msgError)
        End If

        Return retorno

    End Function

    ''' <summary>
    ''' Builds the PDF for Layout parts. Each part's page is either an image drawn on the creator or
    ''' an embedded PDF file that is joined in afterwards. The counting run lays out pages only and
    ''' then replaces the creator. The writing run ends the creator's document if it drew any part,
    ''' joins the embedded PDFs after it, moves the joined file onto outputFile and hands it to
    ''' ExecutarCMD when viewing was requested. Returns False only when the joined file cannot be
    ''' renamed.
    ''' </summary>
    Private Function GenerateLayout() As Boolean
        ' A fresh creator with DrawLayoutPage as its StartNewPage handler is needed here. The
        ' creator built by the constructor has DrawStandardPage attached instead.
        Me.ResetCreator(OutputKind.Layout)
        Me.partIndex = 0

        ' Must run on the new creator before PDFBeginDoc. It sets the output file name, page
        ' format, unit and fonts, and in the counting run it zeroes pageCounter.
        Me.ConfigurePage()

        Me.Creator.SetOrientation(NORRARA.PDF.PDFCreator.PDFOrientation.Portrait)

        ' A single part is titled with its Environment and StateCode. Several parts are titled
        ' with the first part's StateCode and the Environment range from the first part to the
        ' last.
        If Me.parts.Count <= 1 Then
            Me.Creator.PDFTitle = StringResources.GetCachedString(1276418094) & Me.CurrentDocument.Header.Environment & StringResources.GetCachedString(1276877337) & Me.CurrentDocument.Header.StateCode
        Else
            Me.Creator.PDFTitle = StringResources.GetCachedString(1276418050) & Me.CurrentDocument.Header.StateCode & StringResources.GetCachedString(1276418065) & Me.parts.Item(0).Document.Header.Environment & StringResources.GetCachedString(1277059770) & Me.parts.Item(Me.parts.Count - 1).Document.Header.Environment
        End If

        Me.Creator.PDFBeginDoc()

        ' Level-0 bookmark for the whole document. The image branch of DrawLayoutPage adds level-1
        ' bookmarks under it.
        Me.Creator.SetBookmark(StringResources.GetCachedString(1277135313), 0)

        ' The first part's page is drawn directly. parts(0).FirstPage is never assigned and stays
        ' 0, so that part's page numbers are PDFPageNumber itself.
        Me.DrawLayoutPage()

        For Contador As Integer = 0 To Me.parts.Count - 1
            ' Part 0 was drawn above, so pages are opened here only for later parts. When the
            ' previous part's Break is IniciarPagina, its page is ended first. partIndex and
            ' FirstPage are updated before the new page starts, so DrawLayoutPage sees the new
            ' part and counts its pages from here, whether it is called directly or through
            ' StartNewPage.
            If Contador > 0 Then
                If Me.parts.Item(Contador - 1).Break = SectionKind.IniciarPagina Then
                    Me.Creator.PDFEndPage()
                End If
                Me.partIndex = Contador
                Me.CurrentPart.FirstPage = Me.Creator.PDFPageNumber
                ' NovaPagina draws the part with a direct DrawLayoutPage call. Otherwise
                ' PDFNewPage is called on the creator whose StartNewPage event ResetCreator tied
                ' to DrawLayoutPage.
                If Me.parts.Item(Contador).Break = SectionKind.NovaPagina Then
                    Me.DrawLayoutPage()
                Else
                    Me.Creator.PDFNewPage()
                End If
            End If
        Next

        ' The counting run ends by replacing the creator, so nothing it drew is ever saved. The
        ' parts keep the PageCount values it recorded.
        If Me.countingPages Then
            Me.ResetCreator(OutputKind.Layout)
        Else
            ' Each part with an embedded PDF added one merge entry in this run, so parts minus
            ' entries counts the parts drawn as images on the creator. Example: 3 parts of which 2
            ' embed a PDF gives 1. The creator's file then exists and is joined first.
            Dim conta_proxPdf As Integer = Me.parts.Count - Me.mergeFiles.Count
            Dim is_new_page As Boolean = Me.mergeFiles.Count > 0
            ' The caller's view flag is saved before it may be switched off below. It decides at
            ' the end whether outputFile is handed to ExecutarCMD.
            Dim CreatePdf_Ok As Boolean = Me.Creator.PDFView

            If conta_proxPdf > 0 Then
                ' When files will be joined afterwards, the creator's own file is only an
                ' intermediate one, so PDFView is switched off before the page and document are
                ' ended.
                Me.Creator.PDFView = CreatePdf_Ok AndAlso Not is_new_page
                Me.Creator.PDFEndPage()
                Me.Creator.PDFEndDoc()
            Else
                ' When every part was an embedded PDF, the creator's document is never ended and
                ' the creator is dropped. The output then comes only from the join.
                Me.Creator = Nothing
            End If

            If is_new_page Then

                ' The join list is mergeFiles in drawing order, preceded by the creator's file
                ' when the creator drew any part. Image parts therefore come before all embedded
                ' PDFs, whatever their positions in parts.
                Dim lista_pdf_concatenaCapa() As NORRARA.PDF.PDFSplit.PdfBookmarkInfo = Me.mergeFiles.ToArray

                If conta_proxPdf > 0 Then
                    ' Grows the array by one and shifts every entry one place right, freeing index
                    ' 0 for the creator's file. Example: [a, b] becomes [a, b, Nothing], then [a,
                    ' a, b] after the loop, then [out, a, b] after the assignment below.
                    ReDim Preserve lista_pdf_concatenaCapa(lista_pdf_concatenaCapa.Count)
                    For a As Integer = (lista_pdf_concatenaCapa.Count - 1) To 1 Step -1
                        lista_pdf_concatenaCapa(a) = lista_pdf_concatenaCapa(a - 1)
                    Next

                    ' The creator's own file is listed with an empty Id, unlike the embedded
                    ' files, which carry their document's Environment.
                    lista_pdf_concatenaCapa(0) = New NORRARA.PDF.PDFSplit.PdfBookmarkInfo With {.File = Me.outputFile,
                                                                                             .Id = String.Empty}

                End If

                ' Join writes to outputFile plus a resource suffix. The original outputFile is
                ' then deleted and the joined file renamed onto that path. A failed rename returns
                ' False.
                Dim newFileTemp As String = Me.outputFile & StringResources.GetCachedString(1276418145)
                NORRARA.PDF.PDFSplit.Join(lista_pdf_concatenaCapa, newFileTemp, StringResources.GetCachedString(1276418163))
                NORRARA.Arquivos.ApagarArquivo(Me.outputFile)
                If Not NORRARA.Arquivos.RenomearArquivo(newFileTemp, Me.outputFile) Then
                    Return False
                End If
            End If

            ' Uses the caller's original flag, so it is the final file that is handed to
            ' ExecutarCMD. When there was a join, that is the joined file.
            If CreatePdf_Ok Then
                NORRARA.Geral.ExecutarCMD(Me.outputFile)
            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' Draws the item rows of every part on the current creator, one part after another.
    ''' DrawStandardPage provides the rest of each page: it is called directly for the first page
    ''' and is the StartNewPage handler for the pages opened later. A row that would cross the
    ''' bottom of the item area starts a new page. The counting run replaces the creator afterwards,
    ''' and the writing run ends the last page and the document. Always returns True.
    ''' </summary>
    Private Function GenerateStandard() As Boolean

        ' No ResetCreator here. The constructor's creator, or the one left by the counting run,
        ' already has DrawStandardPage attached.
        Me.partIndex = 0

        Me.ConfigurePage()

        Me.Creator.SetOrientation(NORRARA.PDF.PDFCreator.PDFOrientation.Portrait)

        If Me.parts.Count <= 1 Then
            Me.Creator.PDFTitle = StringResources.GetCachedString(1276418172) & Me.CurrentDocument.Header.Environment & StringResources.GetCachedString(1276877337) & Me.CurrentDocument.Header.StateCode
        Else
            Me.Creator.PDFTitle = StringResources.GetCachedString(1276418133) & Me.CurrentDocument.Header.StateCode & StringResources.GetCachedString(1276418065) & Me.parts.Item(0).Document.Header.Environment & StringResources.GetCachedString(1277059770) & Me.parts.Item(Me.parts.Count - 1).Document.Header.Environment
        End If

        Me.Creator.PDFBeginDoc()
        Me.Creator.SetBookmark(StringResources.GetCachedString(1277135306), 0)
        ' Draws page 1 of part 0. This also sets Height_Topo and Height_Itens for the item loop
        ' below.
        Me.DrawStandardPage()

        Dim rowCont As Integer
        Dim row_Number As Double
        Dim PointerPos As Double
        ' Never assigned in this method, so it stays 0. Every left-aligned cell's X is therefore 1
        ' plus its column offset, and every right-aligned cell's X is -1 plus its offset.
        Dim Width_Generico As Double

        For Contador As Integer = 0 To Me.parts.Count - 1

            ' Each later part starts on a fresh page. partIndex and FirstPage are set between
            ' PDFEndPage and PDFNewPage, so the page handler draws the new part's header and
            ' numbers its pages from that point.
            If Contador > 0 Then
                Me.Creator.PDFEndPage()
                Me.partIndex = Contador
                Me.CurrentPart.FirstPage = Me.Creator.PDFPageNumber
                Me.Creator.PDFNewPage()
            End If

            Dim Height_DscProduto As Double
            Dim Col_Coo_Y As Double

            ' The first row starts one text line plus 3 mm below Height_Topo, under the column
            ' captions that DrawStandardPage prints at one text line plus 1 mm.
            PointerPos = Me.Height_Topo + Me.Creator.PDFTextHeight + 3

            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 7, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)

            ' With details on and item descriptions present, 20 mm is taken from the 54 mm
            ' description column for the Code column. Example: 54 - 20 = 34, so Code starts at
            ' 21.5 + 34 = 55.5 and ends at 75.5, next to Source at 75.
            Dim lar_useExec As Integer = If(Me.ShowDetails() AndAlso Me.CurrentDocument.HasItemDescriptions(), 20, 0)
            Dim lar_dscProd As Integer = 54 - lar_useExec

            For rowCont = 0 To Me.CurrentDocument.ItemCount - 1

                ' The item text is changed in place on the document entry. Both runs walk the same
                ' entries, and the prefix check below stops the separator from being added twice;
                ' the extra texts are appended in the counting run only, so the writing run finds them.
                Me.CurrentDocument.Entries(rowCont).Product.FullDescription = Replace(Me.CurrentDocument.Entries(rowCont).Product.FullDescription, StringResources.GetCachedString(1277152209), StringResources.GetCachedString(1276644135))

                If Trim(Me.CurrentDocument.Entries(rowCont).Product.FullDescription) <> String.Empty Then
                    If Left(Me.CurrentDocument.Entries(rowCont).Product.FullDescription, 2) <> StringResources.GetCachedString(1276644135) Then
                        Me.CurrentDocument.Entries(rowCont).Product.FullDescription = StringResources.GetCachedString(1276644135) & Me.CurrentDocument.Entries(rowCont).Product.FullDescription
                    End If
                End If

                If Me.countingPages AndAlso Trim(Me.CurrentDocument.Entries(rowCont).Product.Manufacture) <> String.Empty Then
                    Me.CurrentDocument.Entries(rowCont).Product.FullDescription &= If(Right(Me.CurrentDocument.Entries(rowCont).Product.FullDescription, 2) <> StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276644135), String.Empty) & StringResources.GetCachedString(1276418482) & Me.CurrentDocument.Entries(rowCont).Product.Manufacture
                End If

                If Me.countingPages AndAlso Trim(Me.CurrentDocument.Entries(rowCont).Product.Order) <> String.Empty Then
                    Me.CurrentDocument.Entries(rowCont).Product.FullDescription &= If(Right(Me.CurrentDocument.Entries(rowCont).Product.FullDescription, 2) <> StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276644135), String.Empty) & StringResources.GetCachedString(1276418437) & Me.CurrentDocument.Entries(rowCont).Product.Order
                End If

                ' Height of one text line at the current font. It is the minimum row height and
                ' the offset used for the second unit line.
                row_Number = Me.Creator.PDFTextHeight - 4

                ' Height of Ncm plus the full description wrapped into the description column's
                ' width, converted to the creator's scale and rounded to 4 places, at size 7. The
                ' same string is printed in the description cell below.
                Height_DscProduto = Me.Creator.CalculaAlturaTextoPDF(Me.CurrentDocument.Entries(rowCont).Product.Ncm & Me.CurrentDocument.Entries(rowCont).Product.FullDescription,
                                                                     Math.Round(Me.Creator.CalcOnScaleMM(lar_dscProd), 4),
                                                                     7,
                                                                     True,
                                                                     3)

                ' A second unit line is printed when Barcode is set and differs from Name, with its
                ' quantity and price on the line below. The row is then at least two lines tall.
                Dim bDoisItens As Boolean = Not String.IsNullOrWhiteSpace(Me.CurrentDocument.Entries(rowCont).Product.Barcode) AndAlso Me.CurrentDocument.Entries(rowCont).Product.Barcode <> Me.CurrentDocument.Entries(rowCont).Product.Name
                ' Example: with a one-line height of 3, a description that fits in one line still
                ' gets a row 6 high, because the second unit line needs the room.
                If bDoisItens Then
                    Height_DscProduto = Math.Max(Height_DscProduto, row_Number * 2)
                End If

                ' Col_Coo_Y is where this row would end: the taller of the wrapped description and
                ' one line.
                If Height_DscProduto > row_Number Then
                    Col_Coo_Y = PointerPos + Height_DscProduto
                Else
                    Col_Coo_Y = PointerPos + row_Number
                End If

                ' A row that would end within 2 mm of the item area's bottom moves to a new page.
                ' Assuming a 297 mm page and a 39 mm observations block, DrawStandardPage makes
                ' Height_Topo + Height_Itens = 297 - 14 - 39 - 3 = 241 on a part's first page, so
                ' rows must end before 239. On later pages the sum is 297 - 3 = 294, giving a
                ' limit of 292.
                If Col_Coo_Y >= Me.Height_Topo + Me.Height_Itens - 2 Then

                    Me.Creator.PDFEndPage()
                    ' After the new page the position restarts from Height_Topo, which
                    ' DrawStandardPage stores for every page. The font is set back to 7 because
                    ' DrawStandardPage finishes with size 8.
                    Me.Creator.PDFNewPage()

                    PointerPos = Me.Height_Topo + Me.Creator.PDFTextHeight + 3

                    Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 7, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)

                End If

                ' With Width_Generico at 0, the item number sits at X 2.5 mm in a 30 mm cell. The
                ' other cells follow at their own fixed offsets.
                Me.Creator.PDFCell(Me.CurrentDocument.Entries(rowCont).Product.Number,
                                   Width_Generico + 1 + 1.5,
                                   PointerPos,
                                   30,
                                   row_Number)

                Me.Creator.PDFCell(Me.CurrentDocument.Entries(rowCont).Product.Ncm &
                                   Me.CurrentDocument.Entries(rowCont).Product.FullDescription,
                                   Width_Generico + 1 + 21.5,
                                   PointerPos,
                                   lar_dscProd,
                                   row_Number)

                ' Code is printed only when details are on and the code is not blank. The cell
                ' width is lar_useExec, which is 0 when the document reports no item descriptions.
                If Me.ShowDetails() AndAlso
                   Not String.IsNullOrWhiteSpace(Me.CurrentDocument.Entries(rowCont).Product.Code) Then
                    Me.Creator.PDFCell(Me.CurrentDocument.Entries(rowCont).Product.Code,
                                       Width_Generico + 1 + 21.5 + lar_dscProd,
                                       PointerPos,
                                       lar_useExec,
                                       row_Number)
                End If

                Me.Creator.PDFCell(Me.CurrentDocument.Entries(rowCont).Product.Source,
                                   Width_Generico + 1 + 75,
                                   PointerPos,
                                   18,
                                   row_Number)

                ' Two fields share one 9 mm cell: CstOrigin directly followed by Values.Code.
                Me.Creator.PDFCell(Me.CurrentDocument.Entries(rowCont).Values.CstOrigin & Me.CurrentDocument.Entries(rowCont).Values.Code,
                                   Width_Generico + 1 + 87.5,
                                   PointerPos,
                                   9,
                                   row_Number)

                Me.Creator.PDFCell(Me.CurrentDocument.Entries(rowCont).Product.CFOP,
                                   Width_Generico + 1 + 94,
                                   PointerPos,
                                   10,
                                   row_Number)

                ' Name fills the first unit line. When bDoisItens holds, Barcode, Weight and
                ' Volume go one line lower in the unit, quantity and unit-value columns.
                Me.Creator.PDFCell(Me.CurrentDocument.Entries(rowCont).Product.Name,
                                   Width_Generico + 1 + 100.5,
                                   PointerPos,
                                   10,
                                   row_Number)

                If bDoisItens Then
                    Me.Creator.PDFCell(Me.CurrentDocument.Entries(rowCont).Product.Barcode,
                                       Width_Generico + 1 + 100.5,
                                       PointerPos + row_Number,
                                       10,
                                       row_Number)
                End If

                ' Numeric columns are right-aligned, and the alignment goes back to Left after
                ' each of them, so the next row's text cells start left-aligned.
                Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Right)
                ' Quantity is formatted with the decimal count CShort(settings.Port). HTML uses
                ' the same setting.
                Me.Creator.PDFCell(Formatacao.Formata_Numeros(Me.CurrentDocument.Entries(rowCont).Product.Quantity, CShort(Me.settings.Port)),
                                   Width_Generico - 1 + 106.5,
                                   PointerPos,
                                   18,
                                   row_Number)

                If bDoisItens Then
                    Me.Creator.PDFCell(Formatacao.Formata_Numeros(Me.CurrentDocument.Entries(rowCont).Product.Weight, CShort(Me.settings.Port)),
                                       Width_Generico - 1 + 106.5,
                                       PointerPos + row_Number,
                                       18,
                                       row_Number)
                End If

                Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)

                Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Right)
                ' The unit value's decimal count comes from GetDecimalWidth for this value and
                ' settings.TimeoutSeconds, so it can differ from row to row.
                Me.Creator.PDFCell(Formatacao.Formata_Numeros(Me.CurrentDocument.Entries(rowCont).Product.UnitValue, NfceUtilities.GetDecimalWidth(Me.CurrentDocument.Entries(rowCont).Product.UnitValue, Me.settings.TimeoutSeconds)),
                                   Width_Generico - 1 + 120.5,
                                   PointerPos,
                                   18,
                                   row_Number)

                If bDoisItens Then
                    Me.Creator.PDFCell(Formatacao.Formata_Numeros(Me.CurrentDocument.Entries(rowCont).Product.Volume, NfceUtilities.GetDecimalWidth(Me.CurrentDocument.Entries(rowCont).Product.Volume, Me.settings.TimeoutSeconds)),
                                       Width_Generico - 1 + 120.5,
                                       PointerPos + row_Number,
                                       18,
                                       row_Number)
                End If

                Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)

                Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Right)
                ' Discount and the tax columns that follow use a fixed two decimals.
                Me.Creator.PDFCell(Formatacao.Formata_Numeros(Me.CurrentDocument.Entries(rowCont).Product.Discount, 2),
                                   Width_Generico - 1 + 134.5,
                                   PointerPos,
                                   18,
                                   row_Number)
                Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)

                Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Right)
                Me.Creator.PDFCell(Formatacao.Formata_Numeros(Me.CurrentDocument.Entries(rowCont).Values.IcmsBase, 2),
                                   Width_Generico - 1 + 148.5,
                                   PointerPos,
                                   18,
                                   row_Number)
                Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)

                Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Right)
                Me.Creator.PDFCell(Formatacao.Formata_Numeros(Me.CurrentDocument.Entries(rowCont).Values.IcmsAmount, 2),
                                   Width_Generico - 1 + 162.5,
                                   PointerPos,
                                   17,
                                   row_Number)
                Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)

                Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Right)
                Me.Creator.PDFCell(Trim(Formatacao.Formata_Numeros(Me.CurrentDocument.Entries(rowCont).Values.FuelTax, 2)),
                                   Width_Generico - 1 + 175.5,
                                   PointerPos,
                                   17,
                                   row_Number)
                Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)

                Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Right)
                Me.Creator.PDFCell(Formatacao.Formata_Numeros(Me.CurrentDocument.Entries(rowCont).Values.IpiRate, 2),
                                   Width_Generico - 1 + 189.5,
                                   PointerPos,
                                   11,
                                   row_Number)
                Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)

                Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Right)
                Me.Creator.PDFCell(Formatacao.Formata_Numeros(Me.CurrentDocument.Entries(rowCont).Values.ExemptRate, 2),
                                   Width_Generico - 1 + 197.5,
                                   PointerPos,
                                   11,
                                   row_Number)
                Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)

                ' The next row starts below the taller of the description and one line, the same
                ' height used in the overflow test above.
                If Height_DscProduto > row_Number Then
                    PointerPos += Height_DscProduto
                Else
                    PointerPos += row_Number
                End If

            Next

        Next

        ' The counting run's creator is replaced without ending its document. The writing run
        ' closes the last page and the document.
        If Me.countingPages Then
            Me.ResetCreator(OutputKind.Padrao)
        Else
            Me.Creator.PDFEndPage()
            Me.Creator.PDFEndDoc()
        End If

        Return True

    End Function

    ''' <summary>
    ''' Applies the shared page setup to the current creator: output file name, A4 portrait in
    ''' millimetres, single-page layout with outlines and no thumbnails, colours, left alignment
    ''' without border, line style and width, zero margins and Arial 8. Both PDF generators call it
    ''' right after getting their creator and before PDFBeginDoc.
    ''' </summary>
    Private Sub ConfigurePage()

        Me.Creator.FileName = Me.outputFile

        Me.Creator.SetFormatPage(NORRARA.PDF.PDFCreator.PDFFormatPage.A4)

        Me.Creator.SetOrientation(NORRARA.PDF.PDFCreator.PDFOrientation.Portrait)

        Me.Creator.SetUnit(NORRARA.PDF.PDFCreator.PDFUnitStr.MM)

        Me.Creator.ZoomMode = NORRARA.PDF.PDFCreator.PDFZoomMode.ZoomDefault
        Me.Creator.LayoutMode = NORRARA.PDF.PDFCreator.PDFLayoutMode.SinglePage
        Me.Creator.PDFUseOutlines = True
        Me.Creator.PDFUseThumbs = False

        'cores --------------------------------------------------------------------
        Me.Creator.SetTextColor(0)
        Me.Creator.SetDrawColor(16777215)
        Me.Creator.SetLineColor(0)

        Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        Me.Creator.SetBorder(NORRARA.PDF.PDFCreator.PDFBorderValue.NoBorder)
        Me.Creator.SetLineWidth(1)

        Me.Creator.FillBackground = False
        Me.Creator.SetLineStyle(NORRARA.PDF.PDFCreator.PDFStyleLgn.Solid)
        Me.Creator.SetLineWidth(1)

        Me.Creator.SetMargins(0, 0, 0, 0)
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)

        ' pageCounter restarts only for the counting run. The writing run neither increments nor
        ' reads it.
        If Me.countingPages Then
            Me.pageCounter = 0
        End If

    End Sub

    ''' <summary>
    ''' Draws the current Layout part. Its source carries a base64 image or a base64 PDF in two
    ''' resource-named tags. An image is written to disk, re-saved as JPEG and placed across the
    ''' page width, with the watermark when the document is cancelled, and gets a level-1 bookmark.
    ''' A PDF is written to a temporary file in the writing run only, watermarked through PDFEditor
    ''' and queued in mergeFiles for GenerateLayout to join. The counting run also records the
    ''' part's page total.
    ''' </summary>
    Private Sub DrawLayoutPage()

        Dim xmls_pdf As String
        Dim arquivoImagem As String
        Dim base64_imagem As String
        Dim xmlDataBinaryForDS As String
        Dim xmlFileTemporario As String
        Dim pdfEditor As NORRARA.PDF.PDFEditor
        Dim imgJpeg As System.Drawing.Image
        Dim fileJpegTemp As String

        ' pageCounter counts pages across all parts, so subtracting FirstPage gives this part's
        ' pages so far, and the last value written is the part's total. Example: part 0 uses 3
        ' pages and part 1's FirstPage is 3; part 1's pages then set PageCount to 4 - 3 = 1 and 5
        ' - 3 = 2.
        If Me.countingPages Then
            Me.pageCounter += 1
            Me.CurrentPart.PageCount = Me.pageCounter - Me.CurrentPart.FirstPage
        End If

        ' Both tags are read from SourceXml. The PDF tag is decoded from base64 at once, so the
        ' checks below can tell a missing PDF from one that decodes to nothing.
        base64_imagem = Trim(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276418456), Me.CurrentPart.SourceXml, True))
        xmls_pdf = Trim(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276418539), Me.CurrentPart.SourceXml, True))
        xmlDataBinaryForDS = NORRARA.Conversoes.ConverteDeBase64(xmls_pdf)

        ' Neither an image nor a PDF: the part cannot be drawn, and an exception naming the part's
        ' Environment and StateCode propagates out of the Generate call.
        If base64_imagem.Length <= 0 AndAlso xmls_pdf.Length <= 0 Then
            Throw New Exception(StringResources.GetCachedString(1276418554) & Me.CurrentPart.Document.Header.Environment & StringResources.GetCachedString(1276877337) & Me.CurrentPart.Document.Header.StateCode & StringResources.GetCachedString(1276418501))
        End If

        ' A PDF tag that decodes to nothing is also an error, but only when there is no image.
        ' When an image is present, the empty PDF is ignored and the image branch below runs.
        If base64_imagem.Length <= 0 AndAlso xmls_pdf.Length > 0 AndAlso xmlDataBinaryForDS.Length <= 0 Then
            Throw New Exception(StringResources.GetCachedString(1276418554) & Me.CurrentPart.Document.Header.Environment & StringResources.GetCachedString(1276877337) & Me.CurrentPart.Document.Header.StateCode & StringResources.GetCachedString(1276418350))
        End If

        Dim vet_xmlDataBinaryForDS As Byte()
        Dim vetFileImgJpeg As Byte()
        Dim lar_img As Double

        ' A PDF that decodes to something takes precedence over an image when both tags are
        ' filled.
        If xmls_pdf.Length > 0 AndAlso xmlDataBinaryForDS.Length > 0 Then
            ' In the counting run embedded PDFs are neither written nor queued. Only the page
            ' count above is recorded for them.
            If Not Me.countingPages Then
                'grava o arquivo em disco temporário
                xmlFileTemporario = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276679475), StringResources.GetCachedString(1276651383))
                vet_xmlDataBinaryForDS = NORRARA.Conversoes.ConverteStringParaBytes(xmlDataBinaryForDS)
                NORRARA.Arquivos.GravarArquivoBinario(xmlFileTemporario, vet_xmlDataBinaryForDS)

                ' The decoded PDF is opened in PDFEditor, given a layer and watermarked by
                ' DrawEditorWatermark before it is saved back to the same temporary file.
                pdfEditor = New NORRARA.PDF.PDFEditor(xmlFileTemporario)
                pdfEditor.AddLayer(0, StringResources.GetCachedString(1276418428))
                Me.DrawEditorWatermark(pdfEditor)
                pdfEditor.SaveAndClose()
                pdfEditor = Nothing

                'adiciona o arquivo no vetor de PDFs
                Me.mergeFiles.Add(New NORRARA.PDF.PDFSplit.PdfBookmarkInfo With {.File = xmlFileTemporario,
                                                                               .Id = CStr(Me.CurrentDocument.Header.Environment)})
            End If
        Else

            ' The image passes through two temporary files. The first holds the decoded bytes. The
            ' second holds that image re-saved as JPEG, and that is the file placed on the page.
            arquivoImagem = NORRARA.Conversoes.ConverteDeBase64(base64_imagem)
            vetFileImgJpeg = NORRARA.Conversoes.ConverteStringParaBytes(arquivoImagem)
            arquivoImagem = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276651369), StringResources.GetCachedString(1276651383))
            If NORRARA.Arquivos.GravarArquivoBinario(arquivoImagem, vetFileImgJpeg) Then
                imgJpeg = System.Drawing.Image.FromFile(arquivoImagem)
                fileJpegTemp = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276648220), StringResources.GetCachedString(1276651383))
                If NORRARA.Imagens.GravarImagemJpeg(fileJpegTemp, imgJpeg) Then
                    ' Placed 1 mm from the top-left corner and 2 mm narrower than the page,
                    ' leaving a 1 mm margin on each side.
                    lar_img = Me.Creator.PDFGetPageWidth_OnScale - 2
                    Me.Creator.PDFImage(fileJpegTemp, 1, 1, lar_img)
                    ' Only a cancelled document gets the watermark over its image. It is drawn
                    ' after the image, so it lies on top.
                    If Me.CurrentPart.Document.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Cancelamento Then
                        Me.DrawWatermark()
                    End If
                End If
                ' An Image loaded with FromFile keeps its file open until disposed, so it is
                ' released as soon as the JPEG copy has been made.
                imgJpeg.Dispose()
                imgJpeg = Nothing
            End If

            ' A single part is bookmarked by its page number within the part. Several parts are
            ' bookmarked by each document's Environment.
            If Me.parts.Count <= 1 Then
                Me.Creator.SetBookmark(StringResources.GetCachedString(1277073241) & CStr(Me.Creator.PDFPageNumber - Me.CurrentPart.FirstPage), 1)
            Else
                Me.Creator.SetBookmark(CStr(Me.CurrentDocument.Header.Environment), 1)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Turns a number into a fixed-width digit field for the contingency barcode data. With
    ''' usa_Ponto set, the decimal digits are added to quant_int, so the field width covers the
    ''' decimals too: 14 and 2 give a 16-character field. The value is rounded to quant_dec places,
    ''' laid out by ImpEsp, passed through So_Numeros and padded by ImpZeros to quant_int
    ''' characters.
    ''' </summary>
    Private Function FormatBarcodeNumber(ByVal numero As Double, ByVal quant_int As Integer, ByVal quant_dec As Integer, ByVal usa_Ponto As Boolean) As String
        If usa_Ponto Then
            quant_int += quant_dec
        End If
        Return Formatacao.ImpZeros(Formatacao.So_Numeros(Formatacao.ImpEsp(Math.Round(numero, quant_dec).ToString, quant_int, Formatacao.IEsp.Direita, CShort(quant_dec)), False), CShort(quant_int), False, True, False)
    End Function

    ''' <summary>
    ''' Draws everything on a standard page except the item rows. Every page gets the watermark, the
    ''' sender header with the page number, the access-key barcode and the empty item grid. A part's
    ''' first page also gets the receipt stub at the top and the recipient, instalment, totals,
    ''' transport and observations blocks. It stores Height_Topo and Height_Itens for
    ''' GenerateStandard, and in the counting run it records the part's page total as DrawLayoutPage
    ''' does.
    ''' </summary>
    Private Sub DrawStandardPage()

        Dim Retorno As String
        Dim auxLinha As String = String.Empty
        Dim observacoes As String = String.Empty
        Dim bufBarcode As System.Drawing.Image = Nothing

        Dim PointerPos_Y As Double
        Dim PointerPos_X As Double
        Dim Pointer_Topo As Double
        Dim Width_Generico As Double
        Dim Height_Generico As Double
        Dim Height_End As Double
        Dim Counter_Generico As Integer
        Dim tipoImpr As String
        Dim vet_Protocolo() As String
        Dim arquivoBarcode As String
        Dim arquivoChave As String
        Dim jjb_jna As String
        Dim visu_usu_Exec As Boolean

        ' Y starts 8 mm from the top. On a part's first page the stub is drawn here and Y moves
        ' further down before the header.
        PointerPos_Y = 8

        If Me.countingPages Then
            Me.pageCounter += 1
            Me.CurrentPart.PageCount = Me.pageCounter - Me.CurrentPart.FirstPage
        End If

        ' Drawn first, so everything drawn after it on the page lies on top.
        Me.DrawWatermark()

        ' PDFPageNumber minus FirstPage is the page number within the part. The receipt stub is
        ' drawn only when that number is at most 1, that is on the part's first page.
        If Me.Creator.PDFPageNumber - Me.CurrentPart.FirstPage <= 1 Then

            PointerPos_Y += 3
            PointerPos_X = 4 - 1
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276418381) & UCase(Me.CurrentDocument.Sender.Email) & StringResources.GetCachedString(1276421793), PointerPos_X + 1, PointerPos_Y)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.PDFTextOut(Me.CurrentDocument.Receiver.Email, PointerPos_X + 1, PointerPos_Y + 4)

            Retorno = StringResources.GetCachedString(1276421864) & Trim(Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.PaidTotal, 2))
            ' Right-aligns PaidTotal. The text's width, measured in Helvetica 8, is subtracted
            ' from the X where it must end, here 168 mm past the margin. The totals rows below use
            ' the same method with each column's right edge.
            Me.Creator.PDFTextOut(Retorno, PointerPos_X + 1 + 168 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y + 4)

            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1277135306), PointerPos_X + 182, PointerPos_Y + 1)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1277070032) & Format(Me.CurrentDocument.Header.Environment, StringResources.GetCachedString(1276421887)), PointerPos_X + 170 + 1, PointerPos_Y + 5)

            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            PointerPos_Y += 7
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421837), PointerPos_X + 1, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421675), PointerPos_X + 60 + 1, PointerPos_Y)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421653) & Me.CurrentDocument.Header.StateCode, PointerPos_X + 170 + 1, PointerPos_Y + 2)

            ' Text is printed first and the boxes afterwards. Y is moved back up to the row's top
            ' and the rectangles are drawn around the values already printed.
            PointerPos_Y -= 9
            Me.Creator.SetLineWidth(0.1)
            Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 165, 7)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 165, PointerPos_Y, 39, 14)
            PointerPos_Y += 7
            Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 60, 7)
            Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 165, 7)
            PointerPos_Y += 9

            ' A dash-dot line across the full 204 mm width separates the stub from the page below.
            ' The style is set back to Solid right after.
            Me.Creator.SetLineStyle(NORRARA.PDF.PDFCreator.PDFStyleLgn.DashDot)
            Me.Creator.PDFDrawLineHor(PointerPos_X, PointerPos_Y, 204)
            Me.Creator.SetLineStyle(NORRARA.PDF.PDFCreator.PDFStyleLgn.Solid)
            PointerPos_Y += 2

        End If

        PointerPos_X = 4 - 1

        ' The sender logo is drawn only when the digits of Sender.Name equal the digits of
        ' settings.Endpoint, settings.Username is not blank, its lower-cased extension equals a
        ' resource value and the file exists. It is 25 mm wide.
        If Formatacao.So_Numeros(Me.CurrentDocument.Sender.Name, False) = Formatacao.So_Numeros(Me.settings.Endpoint, False) Then
            Dim logoFile As String = Me.settings.Username
            If Trim(logoFile) <> String.Empty Then
                Width_Generico = 25
                If LCase(Trim(NORRARA.Arquivos.RetornaExtensaoArquivo(logoFile))) = StringResources.GetCachedString(1276648220) Then
                    If NORRARA.Arquivos.ArquivoExiste(logoFile) Then
                        Me.Creator.PDFImage(logoFile, PointerPos_X + 1, PointerPos_Y + 1, Width_Generico)
                    End If
                End If
            End If
        End If

        ' Pointer_Topo is the top of the header block. The columns below are placed relative to
        ' it, and Height_Topo is derived from it at the end.
        Pointer_Topo = PointerPos_Y
        PointerPos_X = 26
        PointerPos_Y += Me.Creator.PDFTextHeight - 4
        Width_Generico = 64
        Height_Generico = 12
        Retorno = UCase(Trim(Me.CurrentDocument.Sender.Email))
        Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Center)
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 12, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
        Me.Creator.PDFCell(Retorno, PointerPos_X, PointerPos_Y, Width_Generico, Height_Generico, String.Empty, 4)
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
        Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PointerPos_X = 4
        PointerPos_Y += 16
        Width_Generico = 83
        Height_Generico = 12
        Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Center)
        ' The sender address is built by MontaEndereco from Street, StateRegistration and
        ' Complement. Neighborhood, Phone and Country are added only when not blank, each behind
        ' its own resource text, and Formata_CEP is applied to Address.State.
        Retorno = NORRARA.Enderecos.MontaEndereco(Me.CurrentDocument.Sender.Address.Street, Me.CurrentDocument.Sender.Address.StateRegistration, Me.CurrentDocument.Sender.Address.Complement, StringResources.GetCachedString(1276647805)) &
                  If(Trim(Me.CurrentDocument.Sender.Address.Neighborhood) = String.Empty, String.Empty, StringResources.GetCachedString(1276641789) & Me.CurrentDocument.Sender.Address.Neighborhood) &
                  StringResources.GetCachedString(1276647805) & Me.CurrentDocument.Sender.Address.ZipCode & StringResources.GetCachedString(1276651139) &
                  Me.CurrentDocument.Sender.Address.City & StringResources.GetCachedString(1276330421) & Formatacao.Formata_CEP(Me.CurrentDocument.Sender.Address.State) &
                  If(Trim(Me.CurrentDocument.Sender.Address.Phone) = String.Empty, String.Empty, StringResources.GetCachedString(1276421734) & Me.CurrentDocument.Sender.Address.Phone) &
                  If(Trim(Me.CurrentDocument.Sender.Country) = String.Empty, String.Empty, StringResources.GetCachedString(1276421749) & LCase(Trim(Me.CurrentDocument.Sender.Country)))
        Me.Creator.PDFCell(Retorno, PointerPos_X, PointerPos_Y, Width_Generico, Height_Generico, String.Empty, 3)
        Me.Creator.SetAlignment(NORRARA.PDF.PDFCreator.PDFAlignValue.Left)
        PointerPos_X = 90
        PointerPos_Y = Pointer_Topo + 3 + 1
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 12, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421706), PointerPos_X + 10, PointerPos_Y)
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
        PointerPos_Y += Me.Creator.PDFTextHeight - 4
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421718), PointerPos_X - 1, PointerPos_Y)
        PointerPos_Y += Me.Creator.PDFTextHeight - 5
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276422066), PointerPos_X - 1, PointerPos_Y)
        PointerPos_Y += Me.Creator.PDFTextHeight - 4
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276422031), PointerPos_X + 4, PointerPos_Y)
        PointerPos_Y += Me.Creator.PDFTextHeight - 5
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276422045), PointerPos_X + 4, PointerPos_Y)
        PointerPos_Y += Me.Creator.PDFTextHeight - 2
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 10, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1277070032) & Format(Me.CurrentDocument.Header.Environment, StringResources.GetCachedString(1276421887)), PointerPos_X + 5, PointerPos_Y)
        PointerPos_Y += Me.Creator.PDFTextHeight - 6
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421653) & Me.CurrentDocument.Header.StateCode, PointerPos_X + 8, PointerPos_Y)
        PointerPos_Y += Me.Creator.PDFTextHeight - 6
        ' Page "n of m": n is the page within the part and m is PageCount from the counting run,
        ' both zero-padded to two digits. Example: FirstPage 3 on PDF page 5 with PageCount 4
        ' prints 02 and 04.
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276422125) & Formatacao.ImpZeros(CStr(Me.Creator.PDFPageNumber - Me.CurrentPart.FirstPage), 2, False, True, False) & StringResources.GetCachedString(1277069867) & Formatacao.ImpZeros(CStr(Me.CurrentPart.PageCount), 2, False, True, False), PointerPos_X + 3, PointerPos_Y)
        PointerPos_X = 128
        PointerPos_Y = Pointer_Topo + 3
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276422143), PointerPos_X, PointerPos_Y)
        PointerPos_Y += 15
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276422103), PointerPos_X + 1, PointerPos_Y)
        PointerPos_Y += Me.Creator.PDFTextHeight - 2
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 7, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
        ' The access key, split into four-character groups by FormatAccessKey.
        Me.Creator.PDFTextOut(Me.FormatAccessKey(), PointerPos_X + 2, PointerPos_Y)
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)

        ' The next lines depend on Situation. Dpec prints two resource lines, ContingenciaFs and
        ' ContingenciaFsda build and draw the contingency barcode, and every other Situation
        ' prints three resource lines.
        If Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.Dpec Then
            PointerPos_Y += Me.Creator.PDFTextHeight - 4
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421929), PointerPos_X + 1, PointerPos_Y)
            PointerPos_Y += Me.Creator.PDFTextHeight - 5
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421987), PointerPos_X + 1, PointerPos_Y)
            PointerPos_Y += Me.Creator.PDFTextHeight - 5
        ElseIf Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.ContingenciaFs Or Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.ContingenciaFsda Then
            ' Contingency data is built from: a 2-digit Series, a 2-digit Situation, the issuer's digits
            ' zero-padded to 14, PaidTotal as 16 digits with 2 implied decimals, two flags (1 when IcmsValue
            ' or IcmsStValue is above zero, otherwise 2), and the 2-digit day of IssueDate. That makes
            ' 2+2+14+16+1+1+2 = 38 characters.
            auxLinha = Formatacao.ImpZeros(CStr(Me.CurrentDocument.Header.Series), 2, False, True, False) &
                       Formatacao.ImpZeros(CStr(Me.CurrentDocument.Header.Situation), 2, False, True, False) &
                       Formatacao.ImpZeros(Formatacao.So_Numeros(Me.CurrentDocument.Sender.Name, False), 14, False, True, False) &
                       Me.FormatBarcodeNumber(Me.CurrentDocument.Totals.PaidTotal, 14, 2, True) &
                       CStr(If(Me.CurrentDocument.Totals.Summary.IcmsValue > 0, 1, 2)) &
                       CStr(If(Me.CurrentDocument.Totals.Summary.IcmsStValue > 0, 1, 2)) &
                       Formatacao.ImpZeros(CStr(Me.CurrentDocument.Header.IssueDate.Day), 2, False, True, False)
            ' EAN128C renders auxLinha as an image. It is saved as JPEG in a temp folder under the
            ' creator's file name plus a resource suffix, and placed only if the file then exists.
            bufBarcode = NORRARA.Barcode.EAN128C(auxLinha, 238, 9, False)
            If bufBarcode IsNot Nothing Then
                arquivoBarcode = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & NORRARA.Arquivos.RetornaNomeArquivo(Me.Creator.FileName) & StringResources.GetCachedString(1276421960)
                bufBarcode.Save(arquivoBarcode, System.Drawing.Imaging.ImageFormat.Jpeg)
                If NORRARA.Arquivos.ArquivoExiste(arquivoBarcode) Then
                    Me.Creator.PDFImage(arquivoBarcode, PointerPos_X + 3.5, PointerPos_Y + 1 + 1, 68, 9)
                End If
            End If
            ' The check digit is appended after the image has been made, so the text printed later
            ' has one character more than the barcode data.
            auxLinha &= CStr(NORRARA.Digitos.CalculaDigitoBarras128(auxLinha))
            PointerPos_Y += Me.Creator.PDFTextHeight - 4
            PointerPos_Y += Me.Creator.PDFTextHeight - 5
            PointerPos_Y += Me.Creator.PDFTextHeight - 5
        Else
            PointerPos_Y += Me.Creator.PDFTextHeight - 4
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421929), PointerPos_X + 1, PointerPos_Y)
            PointerPos_Y += Me.Creator.PDFTextHeight - 5
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421977), PointerPos_X + 1, PointerPos_Y)
            PointerPos_Y += Me.Creator.PDFTextHeight - 5
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421261), PointerPos_X + 1, PointerPos_Y)
        End If

        PointerPos_X = 3
        ' Y is reset relative to Pointer_Topo, so how far the Situation branches above moved it
        ' has no effect on the rows below.
        PointerPos_Y = Pointer_Topo + 37
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421358), PointerPos_X + 1, PointerPos_Y)

        ' The caption on the right of the access-key row follows the same three-way Situation
        ' choice as the value printed under it.
        If Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.Dpec Then
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421317), PointerPos_X + 124 + 1, PointerPos_Y + 0.5)
        ElseIf Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.ContingenciaFs Or Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.ContingenciaFsda Then
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421159), PointerPos_X + 124 + 1, PointerPos_Y)
        Else
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421179), PointerPos_X + 124 + 1, PointerPos_Y)
        End If

        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)

        PointerPos_Y += Me.Creator.PDFTextHeight - 5
        Me.Creator.PDFTextOut(Me.CurrentDocument.Header.AccessKey, PointerPos_X + 1, PointerPos_Y - 0.2)
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)

        If Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.ContingenciaFs Or Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.ContingenciaFsda Then
            ' The contingency branch prints auxLinha, now including its check digit. Dpec prints
            ' the cancellation justification with its date and time.
            Me.Creator.PDFTextOut(auxLinha, PointerPos_X + 138 + 1, PointerPos_Y - 0.2)
        ElseIf Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.Dpec Then
            Me.Creator.PDFTextOut(Me.CurrentDocument.Cancellation.Justification & StringResources.GetCachedString(1276641789) & Formatacao.Formata_Data(Me.CurrentDocument.Cancellation.Data) & StringResources.GetCachedString(1276644595) & Formatacao.Formata_Hora(Me.CurrentDocument.Cancellation.Hora), PointerPos_X + 138 + 1, PointerPos_Y - 0.2)
        Else
            ' Signature is split on a resource separator into a date and a time. ReDim Preserve to
            ' two elements drops any further pieces, and when there is no separator it leaves
            ' element 1 as Nothing for Formata_Hora.
            vet_Protocolo = Split(Me.CurrentDocument.Header.Identity.Signature, StringResources.GetCachedString(1276871444), -1, CompareMethod.Text)
            ReDim Preserve vet_Protocolo(1)
            Me.Creator.PDFTextOut(Me.CurrentDocument.Header.Identity.Protocolo & StringResources.GetCachedString(1276641789) & Formatacao.Formata_Data(vet_Protocolo(0)) & StringResources.GetCachedString(1276644595) & Formatacao.Formata_Hora(vet_Protocolo(1)), PointerPos_X + 138 + 1, PointerPos_Y - 0.2)
        End If

        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
        ' Moving up 8 mm and down 1 mm takes Y from the printed values back to the top of their 8
        ' mm boxes. The rows below repeat this step.
        PointerPos_Y -= 8
        PointerPos_Y += 1
        Me.Creator.SetLineWidth(0.1)
        Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 124, 8)
        Me.Creator.PDFDrawRectangle(PointerPos_X + 124, PointerPos_Y, 80, 8)

        PointerPos_Y += Me.Creator.PDFTextHeight + 2
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421149), PointerPos_X + 1, PointerPos_Y)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421242), PointerPos_X + 60 + 1, PointerPos_Y)

        ' IsCompany selects the CPF caption and format for the issuer instead of the CNPJ ones.
        If Me.CurrentDocument.Sender.IsCompany Then
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276837341), PointerPos_X + 124 + 1, PointerPos_Y)
        Else
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276896832), PointerPos_X + 124 + 1, PointerPos_Y)
        End If

        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)

        PointerPos_Y += Me.Creator.PDFTextHeight - 5
        ' Sender Complement, Document and Name are printed under the three captions above. Name is
        ' formatted as CPF or CNPJ by the same IsCompany choice as its caption.
        Me.Creator.PDFTextOut(Me.CurrentDocument.Sender.Complement, PointerPos_X + 1, PointerPos_Y - 0.2)
        Me.Creator.PDFTextOut(Me.CurrentDocument.Sender.Document, PointerPos_X + 60 + 1, PointerPos_Y - 0.2)

        If Me.CurrentDocument.Sender.IsCompany Then
            Me.Creator.PDFTextOut(Formatacao.Formata_CPF(Formatacao.So_Numeros(Me.CurrentDocument.Sender.Name, False)), PointerPos_X + 124 + 1, PointerPos_Y - 0.2)
        Else
            Me.Creator.PDFTextOut(Formatacao.Formata_CNPJ(Formatacao.So_Numeros(Me.CurrentDocument.Sender.Name, False)), PointerPos_X + 124 + 1, PointerPos_Y - 0.2)
        End If

        PointerPos_Y -= 8
        PointerPos_Y += 1
        Me.Creator.SetLineWidth(0.1)
        Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 60, 8)
        Me.Creator.PDFDrawRectangle(PointerPos_X + 60, PointerPos_Y, 64, 8)
        Me.Creator.PDFDrawRectangle(PointerPos_X + 124, PointerPos_Y, 80, 8)

        ' The access-key barcode is built from Identity.Issuer and saved beside the contingency image
        ' under its own suffix.
        bufBarcode = NORRARA.Barcode.EAN128C(Me.CurrentDocument.Header.Identity.Issuer, 277, 10, False)
        If bufBarcode IsNot Nothing Then
            arquivoChave = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & NORRARA.Arquivos.RetornaNomeArquivo(Me.Creator.FileName) & StringResources.GetCachedString(1276421539)
            bufBarcode.Save(arquivoChave, System.Drawing.Imaging.ImageFormat.Jpeg)
            If NORRARA.Arquivos.ArquivoExiste(arquivoChave) Then
                ' Placed at a fixed point in the right-hand header frame, relative to Pointer_Topo
                ' rather than to the current Y.
                Me.Creator.PDFImage(arquivoChave, PointerPos_X + 127, Pointer_Topo + 3 + 1, 74, 10)
            End If
        End If

        PointerPos_X = 128
        PointerPos_Y = Pointer_Topo + 3 + 12
        Me.Creator.SetLineWidth(0.3)
        Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 78, 8)

        PointerPos_X = 115
        PointerPos_Y = Pointer_Topo + 17
        Me.Creator.SetLineWidth(0.1)
        Me.Creator.FillBackground = False

        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 10, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)

        ' IsOnline chooses between two resource texts. The chosen text is printed beside a small 6
        ' x 5.5 mm box.
        If Me.CurrentDocument.Header.IsOnline Then
            Retorno = StringResources.GetCachedString(1276648305)
        Else
            Retorno = StringResources.GetCachedString(1276651315)
        End If

        Me.Creator.PDFTextOut(Retorno, PointerPos_X, PointerPos_Y)
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
        Me.Creator.PDFDrawRectangle(PointerPos_X - 2, PointerPos_Y - 4, 6, 5.5)
        PointerPos_X = 3
        PointerPos_Y = Pointer_Topo
        ' Outlines of the left and right header frames, both 34 mm tall from Pointer_Topo.
        Width_Generico = 85
        Height_Generico = 34
        Me.Creator.SetLineWidth(0.1)
        Me.Creator.FillBackground = False
        Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, Width_Generico, Height_Generico)
        PointerPos_X = 127
        PointerPos_Y = Pointer_Topo
        Width_Generico = 80
        Height_Generico = 34
        Me.Creator.SetLineWidth(0.1)
        Me.Creator.FillBackground = False
        Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, Width_Generico, Height_Generico)
        ' Default item area for continuation pages: it starts 43 mm below Pointer_Topo and runs to
        ' 3 mm above the page bottom. On a part's first page the branch below overwrites both
        ' values.
        Me.Height_Topo = PointerPos_Y + 43
        Me.Height_Itens = Me.Creator.PDFGetPageHeight_OnScale - 3 - Me.Height_Topo

        If Me.Creator.PDFPageNumber - Me.CurrentPart.FirstPage <= 1 Then
            ' The first-page blocks start at a fixed Y of 79 mm rather than below the header's
            ' computed position.
            PointerPos_Y = 79
            PointerPos_X = 3
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 5, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
            Me.Creator.PDFTextOut(If(Me.CurrentDocument.Header.IsOnline, StringResources.GetCachedString(1276421510), StringResources.GetCachedString(1276421555)), PointerPos_X + 1, PointerPos_Y + 0.5)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            PointerPos_Y += Me.Creator.PDFTextHeight - 4
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421526), PointerPos_X + 1, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276919404), PointerPos_X + 1 + 124, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421614), PointerPos_X + 1 + 165, PointerPos_Y)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            PointerPos_Y += Me.Creator.PDFTextHeight - 5
            ' AddressNumber is appended after a separator only when it is positive.
            Me.Creator.PDFTextOut(Me.CurrentDocument.Receiver.Email & If(Me.CurrentDocument.Receiver.AddressNumber > 0, StringResources.GetCachedString(1276641789) & CStr(Me.CurrentDocument.Receiver.AddressNumber), String.Empty), PointerPos_X + 1, PointerPos_Y - 0.2)

            ' Receiver.Name is formatted as CPF or CNPJ according to IsCompany, the same choice as
            ' for the sender.
            If Me.CurrentDocument.Receiver.IsCompany Then
                Me.Creator.PDFTextOut(Formatacao.Formata_CPF(Me.CurrentDocument.Receiver.Name), PointerPos_X + 1 + 124, PointerPos_Y - 0.2)
            Else
                Me.Creator.PDFTextOut(Formatacao.Formata_CNPJ(Me.CurrentDocument.Receiver.Name), PointerPos_X + 1 + 124, PointerPos_Y - 0.2)
            End If

            Me.Creator.PDFTextOut(Formatacao.Formata_Data(Me.CurrentDocument.Header.IssueDate), PointerPos_X + 1 + 165, PointerPos_Y - 0.2)
            PointerPos_Y -= 8
            PointerPos_Y += 1
            Me.Creator.SetLineWidth(0.1)
            Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 124, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 124, PointerPos_Y, 40, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 165, PointerPos_Y, 39, 8)
            PointerPos_Y += Me.Creator.PDFTextHeight + 2
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421568), PointerPos_X + 1, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421587), PointerPos_X + 1 + 90, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276647729), PointerPos_X + 1 + 144, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421413), PointerPos_X + 1 + 165, PointerPos_Y)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)

            ' A CancelDate not after 1 Jan 1753 counts as unset and leaves the field blank. The
            ' time below also needs a non-blank CancelTime, and only its first five characters are
            ' shown.
            If Me.CurrentDocument.Header.CancelDate > #1/1/1753# Then
                Me.Creator.PDFTextOut(Formatacao.Formata_Data(Me.CurrentDocument.Header.CancelDate), PointerPos_X + 1 + 165, PointerPos_Y + Me.Creator.PDFTextHeight - 5 - 0.2)
            End If

            PointerPos_Y += Me.Creator.PDFTextHeight - 5
            Me.Creator.PDFTextOut(NORRARA.Enderecos.MontaEndereco(Me.CurrentDocument.Receiver.Address.Street, Me.CurrentDocument.Receiver.Address.StateRegistration, Me.CurrentDocument.Receiver.Address.Complement, StringResources.GetCachedString(1276647805)), PointerPos_X + 1, PointerPos_Y - 0.2)
            Me.Creator.PDFTextOut(Me.CurrentDocument.Receiver.Address.Neighborhood, PointerPos_X + 1 + 90, PointerPos_Y)
            Me.Creator.PDFTextOut(Formatacao.Formata_CEP(Me.CurrentDocument.Receiver.Address.State), PointerPos_X + 1 + 144, PointerPos_Y - 0.2)
            PointerPos_Y -= 8
            PointerPos_Y += 1
            Me.Creator.SetLineWidth(0.1)
            Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 90, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 90, PointerPos_Y, 54, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 144, PointerPos_Y, 20, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 165, PointerPos_Y, 39, 8)
            PointerPos_Y += Me.Creator.PDFTextHeight + 2
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421377), PointerPos_X + 1, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421393), PointerPos_X + 1 + 60, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276647743), PointerPos_X + 1 + 90, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421149), PointerPos_X + 1 + 100, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421472), PointerPos_X + 1 + 165, PointerPos_Y)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)

            If Me.CurrentDocument.Header.CancelDate > #1/1/1753# AndAlso Trim(Me.CurrentDocument.Header.CancelTime) <> String.Empty Then
                Me.Creator.PDFTextOut(Left(Trim(Me.CurrentDocument.Header.CancelTime), 5), PointerPos_X + 1 + 165, PointerPos_Y + Me.Creator.PDFTextHeight - 5 - 0.2)
            End If

            PointerPos_Y += Me.Creator.PDFTextHeight - 5
            Me.Creator.PDFTextOut(Me.CurrentDocument.Receiver.Address.ZipCode, PointerPos_X + 1, PointerPos_Y - 0.2)
            Me.Creator.PDFTextOut(Me.CurrentDocument.Receiver.Address.Phone, PointerPos_X + 1 + 60, PointerPos_Y - 0.2)
            Me.Creator.PDFTextOut(UCase(Me.CurrentDocument.Receiver.Address.City), PointerPos_X + 1 + 90, PointerPos_Y - 0.2)
            Me.Creator.PDFTextOut(Me.CurrentDocument.Receiver.Complement, PointerPos_X + 1 + 100, PointerPos_Y - 0.2)
            PointerPos_Y -= 8
            PointerPos_Y += 1
            Me.Creator.SetLineWidth(0.1)
            Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 60, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 60, PointerPos_Y, 30, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 90, PointerPos_Y, 10, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 100, PointerPos_Y, 64, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 165, PointerPos_Y, 39, 8)
            PointerPos_Y += Me.Creator.PDFTextHeight + 1

            PointerPos_X = 3
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 5, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421500), PointerPos_X + 1, PointerPos_Y + 0.5)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            ' Pointer_Topo now marks the top of the instalment box, so the box can be drawn after
            ' its contents.
            Pointer_Topo = PointerPos_Y + 1
            PointerPos_Y += Me.Creator.PDFTextHeight - 4

            ' Counts instalment rows so the box height can be set after the loop.
            Height_Generico = 0

            ' With no instalments, one resource line is printed and the box is one row tall.
            If Me.CurrentDocument.PaymentSummary.InstallmentCount <= 0 Then
                Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421449), PointerPos_X + 1, PointerPos_Y)
                Height_Generico += 1
            Else
                For Counter_Generico = 0 To Me.CurrentDocument.PaymentSummary.InstallmentCount - 1
                    ' Instalments go three to a row. Indices 0, 3, 6 and so on start a row at X +
                    ' 1, moving Y down for every row but the first; 1, 4, 7 and so on go 65 mm
                    ' right, and the rest 130 mm right. Example: 7 instalments fill rows 0 to 2, 3
                    ' to 5 and 6 alone, so Height_Generico ends at 3.
                    Select Case Counter_Generico
                        Case 0, 3, 6, 9, 12, 15, 18, 21, 24, 27, 30, 33, 36, 39, 42, 45, 48
                            Height_Generico += 1
                            Width_Generico = PointerPos_X + 1
                            If Counter_Generico > 0 Then
                                PointerPos_Y += Me.Creator.PDFTextHeight - 4
                            End If
                        Case 1, 4, 7, 10, 13, 16, 19, 22, 25, 28, 31, 34, 37, 40, 43, 46, 49
                            Width_Generico = PointerPos_X + 1 + 65
                        Case Else
                            Width_Generico = PointerPos_X + 1 + 130
                    End Select
                    Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 6, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
                    ' The 1-based instalment number is printed in small bold italic, and the font
                    ' goes back to size 9 for the values.
                    Me.Creator.PDFTextOut(CStr(Counter_Generico + 1) & StringResources.GetCachedString(1276421470), Width_Generico, PointerPos_Y - 0.5)
                    Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
                    ' Due date text: when IsPrimary is set, one fixed text. A date equal to the issue
                    ' date gets another fixed text. Any other date is formatted. A value that is
                    ' not a date gets a third fixed text.
                    If IsDate(Me.CurrentDocument.PaymentSummary.Installments(Counter_Generico).DueDate) Then
                        If Me.CurrentDocument.PaymentSummary.Installments(Counter_Generico).IsPrimary Then
                            Retorno = StringResources.GetCachedString(1276420775)
                        ElseIf Me.CurrentDocument.PaymentSummary.Installments(Counter_Generico).DueDate = Me.CurrentDocument.Header.IssueDate Then
                            Retorno = StringResources.GetCachedString(1276420788)
                        Else
                            Retorno = Formatacao.Formata_Data(Me.CurrentDocument.PaymentSummary.Installments(Counter_Generico).DueDate)
                        End If
                    Else
                        Retorno = StringResources.GetCachedString(1277081044)
                    End If
                    jjb_jna = String.Empty
                    ' Change.Description is put in front of each instalment's Number, unless either is blank or
                    ' Number already contains it.
                    If Not String.IsNullOrWhiteSpace(Me.CurrentDocument.PaymentSummary.Change.Description) AndAlso
                        Not String.IsNullOrWhiteSpace(Me.CurrentDocument.PaymentSummary.Installments(Counter_Generico).Number) AndAlso
                        Not NORRARA.Texto.FindStr(Me.CurrentDocument.PaymentSummary.Installments(Counter_Generico).Number, Me.CurrentDocument.PaymentSummary.Change.Description, True) Then
                        jjb_jna = Me.CurrentDocument.PaymentSummary.Change.Description & StringResources.GetCachedString(1276641573) & Me.CurrentDocument.PaymentSummary.Installments(Counter_Generico).Number
                    Else
                        jjb_jna = Me.CurrentDocument.PaymentSummary.Installments(Counter_Generico).Number
                    End If
                    ' Two resource texts inside the number are each replaced by a third. The
                    ' number, the due-date text and the amount are then joined with a resource
                    ' separator and printed 3 mm to the right of the label.
                    Me.Creator.PDFTextOut(Replace(Replace(jjb_jna,
                        StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276641573)),
                        StringResources.GetCachedString(1276641373), StringResources.GetCachedString(1276641573)) &
                        StringResources.GetCachedString(1276685624) &
                        Retorno &
                        StringResources.GetCachedString(1276685624) &
                        Formatacao.Formata_Numeros(Me.CurrentDocument.PaymentSummary.Installments(Counter_Generico).Amount, 2), Width_Generico + 3, PointerPos_Y)
                Next Counter_Generico
            End If
            PointerPos_Y = Pointer_Topo
            Me.Creator.SetLineWidth(0.1)
            ' The box is one text line per row plus 1 mm. Example: 3 rows give 3 x (PDFTextHeight
            ' - 4) + 1.
            Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 204, (Me.Creator.PDFTextHeight - 4) * Height_Generico + 1)
            ' Y resumes just below the instalment box, so more instalment rows push the totals,
            ' transport and volume blocks further down.
            PointerPos_Y = Pointer_Topo + (Me.Creator.PDFTextHeight - 4) * Height_Generico
            PointerPos_Y += Me.Creator.PDFTextHeight - 6
            PointerPos_X = 3
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 5, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420742), PointerPos_X + 1, PointerPos_Y + 0.5)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            PointerPos_Y += Me.Creator.PDFTextHeight - 4
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420767), PointerPos_X + 1, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420857), PointerPos_X + 1 + 40, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420813), PointerPos_X + 1 + 80, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420658), PointerPos_X + 1 + 120, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420613), PointerPos_X + 1 + 160, PointerPos_Y)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            PointerPos_Y += Me.Creator.PDFTextHeight - 5

            ' First totals row: four Icms values right-aligned at 40, 80, 120 and 160 mm, and
            ' ProductsTotal in bold at 204 mm.
            Retorno = Trim(Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Summary.IcmsBase, 2))
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 40 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 0.2)
            Retorno = Trim(Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Summary.IcmsValue, 2))
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 80 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 0.2)
            Retorno = Trim(Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Summary.IcmsStBase, 2))
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 120 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 0.2)
            Retorno = Trim(Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Summary.IcmsStValue, 2))
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 160 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 0.2)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
            Retorno = Trim(Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Summary.ProductsTotal, 2))
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 204 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 0.2)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            PointerPos_Y -= 8
            PointerPos_Y += 1
            Me.Creator.SetLineWidth(0.1)
            Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 40, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 40, PointerPos_Y, 40, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 80, PointerPos_Y, 40, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 120, PointerPos_Y, 40, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 160, PointerPos_Y, 44, 8)
            PointerPos_Y += Me.Creator.PDFTextHeight + 2
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420708), PointerPos_X + 1, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420729), PointerPos_X + 1 + 27, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420691), PointerPos_X + 1 + 54, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421026), PointerPos_X + 1 + 80, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420995), PointerPos_X + 1 + 120, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421014), PointerPos_X + 1 + 160, PointerPos_Y)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            PointerPos_Y += Me.Creator.PDFTextHeight - 5

            ' Second totals row: discount, freight, insurance, other and IbsTotal right-aligned at
            ' their column edges, and PaidTotal in bold at 204 mm.
            Retorno = Trim(Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.DiscountTotal, 2))
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 27 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 0.2)
            Retorno = Trim(Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.FreightTotal, 2))
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 54 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 0.2)
            Retorno = Trim(Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.InsuranceTotal, 2))
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 80 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 0.2)
            Retorno = Trim(Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.OtherTotal, 2))
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 120 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 0.2)
            Retorno = Trim(Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Reform.IbsTotal, 2))
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 160 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 0.2)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
            Retorno = Trim(Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.PaidTotal, 2))
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 204 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 0.2)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            PointerPos_Y -= 8
            PointerPos_Y += 1
            Me.Creator.SetLineWidth(0.1)
            Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 27, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 27, PointerPos_Y, 27, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 54, PointerPos_Y, 26, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 80, PointerPos_Y, 40, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 120, PointerPos_Y, 40, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 160, PointerPos_Y, 44, 8)
            PointerPos_Y += Me.Creator.PDFTextHeight + 1
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 5, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421100), PointerPos_X + 1, PointerPos_Y + 0.5)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            PointerPos_Y += Me.Creator.PDFTextHeight - 4
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276839359), PointerPos_X + 1, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421082), PointerPos_X + 1 + 90, PointerPos_Y)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 4, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420908), PointerPos_X + 1 + 115, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420866), PointerPos_X + 1 + 135, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276647743), PointerPos_X + 1 + 157, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276919404), PointerPos_X + 1 + 165, PointerPos_Y)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            PointerPos_Y += Me.Creator.PDFTextHeight - 5
            Me.Creator.PDFTextOut(Me.CurrentDocument.TransportInfo.Document, PointerPos_X + 1, PointerPos_Y - 0.2)

            ' Modality picks a resource text. Any value not listed gets a separate default text.
            Select Case Me.CurrentDocument.TransportInfo.Modality
                Case FiscalTextWriter.ModalityKind.PorContaDestinatario
                    Retorno = StringResources.GetCachedString(1276420885)
                Case FiscalTextWriter.ModalityKind.PorContaTerceiros
                    Retorno = StringResources.GetCachedString(1276420972)
                Case FiscalTextWriter.ModalityKind.ProprioRemetente
                    Retorno = StringResources.GetCachedString(1276420928)
                Case FiscalTextWriter.ModalityKind.ProprioDestinatario
                    Retorno = StringResources.GetCachedString(1276420954)
                Case FiscalTextWriter.ModalityKind.SemFrete
                    Retorno = StringResources.GetCachedString(1276420269)
                Case Else
                    Retorno = StringResources.GetCachedString(1276420225)
            End Select

            Me.Creator.PDFTextOut(Retorno, PointerPos_X + 1 + 91, PointerPos_Y - 0.2)
            Me.Creator.PDFTextOut(Me.CurrentDocument.TransportInfo.Notes, PointerPos_X + 1 + 115, PointerPos_Y - 0.2)
            Me.Creator.PDFTextOut(Me.CurrentDocument.TransportInfo.Uf, PointerPos_X + 1 + 135, PointerPos_Y)
            Me.Creator.PDFTextOut(UCase(Me.CurrentDocument.TransportInfo.PostalCode), PointerPos_X + 1 + 157, PointerPos_Y - 0.2)

            ' Plate is formatted with Formata_CPF when IsTrailer is set, and with Formata_CNPJ
            ' otherwise.
            If Me.CurrentDocument.TransportInfo.IsTrailer Then
                Me.Creator.PDFTextOut(Formatacao.Formata_CPF(Me.CurrentDocument.TransportInfo.Plate), PointerPos_X + 1 + 165, PointerPos_Y - 0.2)
            Else
                Me.Creator.PDFTextOut(Formatacao.Formata_CNPJ(Me.CurrentDocument.TransportInfo.Plate), PointerPos_X + 1 + 165, PointerPos_Y - 0.2)
            End If

            PointerPos_Y -= 8
            PointerPos_Y += 1
            Me.Creator.SetLineWidth(0.1)
            Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 90, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 90, PointerPos_Y, 25, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 115, PointerPos_Y, 20, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 135, PointerPos_Y, 22, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 157, PointerPos_Y, 8, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 165, PointerPos_Y, 39, 8)
            PointerPos_Y += Me.Creator.PDFTextHeight + 2
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421568), PointerPos_X + 1, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421377), PointerPos_X + 1 + 90, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276647743), PointerPos_X + 1 + 157, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276421149), PointerPos_X + 1 + 165, PointerPos_Y)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            PointerPos_Y += Me.Creator.PDFTextHeight - 5
            Me.Creator.PDFTextOut(Me.CurrentDocument.TransportInfo.Rntc, PointerPos_X + 1, PointerPos_Y - 0.2)
            Me.Creator.PDFTextOut(Me.CurrentDocument.TransportInfo.Rntrc, PointerPos_X + 1 + 90, PointerPos_Y - 0.2)
            Me.Creator.PDFTextOut(Me.CurrentDocument.TransportInfo.City, PointerPos_X + 1 + 157, PointerPos_Y - 0.2)
            Me.Creator.PDFTextOut(Me.CurrentDocument.TransportInfo.Route, PointerPos_X + 1 + 165, PointerPos_Y - 0.2)
            PointerPos_Y -= 8
            PointerPos_Y += 1
            Me.Creator.SetLineWidth(0.1)
            Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 90, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 90, PointerPos_Y, 67, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 157, PointerPos_Y, 8, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 165, PointerPos_Y, 39, 8)
            PointerPos_Y += Me.Creator.PDFTextHeight + 2
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 6, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420245), PointerPos_X + 1, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420330), PointerPos_X + 1 + 30, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420340), PointerPos_X + 1 + 60, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420288), PointerPos_X + 1 + 90, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420304), PointerPos_X + 1 + 126, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420138), PointerPos_X + 1 + 165, PointerPos_Y)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 9, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            PointerPos_Y += Me.Creator.PDFTextHeight - 5
            ' A zero Volumes prints as blank rather than 0.
            Retorno = If(Me.CurrentDocument.TransportInfo.Volumes = 0, String.Empty, CStr(Me.CurrentDocument.TransportInfo.Volumes))
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 30 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 0.2)
            Me.Creator.PDFTextOut(Me.CurrentDocument.TransportInfo.Brand, PointerPos_X + 1 + 30, PointerPos_Y - 0.2)
            Me.Creator.PDFTextOut(Me.CurrentDocument.TransportInfo.Species, PointerPos_X + 1 + 60, PointerPos_Y - 0.2)
            Me.Creator.PDFTextOut(Me.CurrentDocument.TransportInfo.Numbering, PointerPos_X + 1 + 90, PointerPos_Y - 0.2)
            Retorno = Formatacao.Formata_Numeros(Me.CurrentDocument.TransportInfo.GrossWeight, 3)
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 165 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 0.2)
            Retorno = Formatacao.Formata_Numeros(Me.CurrentDocument.TransportInfo.NetWeight, 3)
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 204 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 0.2)
            PointerPos_Y -= 8
            PointerPos_Y += 1
            Me.Creator.SetLineWidth(0.1)
            Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 30, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 30, PointerPos_Y, 30, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 60, PointerPos_Y, 30, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 90, PointerPos_Y, 36, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 126, PointerPos_Y, 39, 8)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 165, PointerPos_Y, 39, 8)
            ' First-page item area: it starts 1 mm below the volume row's box top and ends 14 mm
            ' (11 + 3) above the page bottom. The observations block is subtracted further below.
            Me.Height_Topo = PointerPos_Y + 1
            Me.Height_Itens = Me.Creator.PDFGetPageHeight_OnScale - 11 - 3 - Me.Height_Topo

            ' The observations text is built into Retorno from optional pieces in a fixed order,
            ' then measured for a 100 mm wide box at least 39 mm tall.
            Width_Generico = 100
            Height_Generico = 39
            ' A Operator equal to the placeholder resource counts as empty.
            If Trim(Me.CurrentDocument.Header.Identity.Operator) = StringResources.GetCachedString(1276641373) Then
                Retorno = String.Empty
            Else
                Retorno = Me.CurrentDocument.Header.Identity.Operator
            End If

            ' PaidAmount is added only when positive, between two resource texts.
            If Me.CurrentDocument.PaymentSummary.PaidAmount > 0 Then
                Retorno &= StringResources.GetCachedString(1276420098) & Formatacao.Formata_Numeros(Me.CurrentDocument.PaymentSummary.PaidAmount, 2) & StringResources.GetCachedString(1276641373)
            End If

            ' The last event is added only with a positive Sequencial and a non-empty Protocolo.
            ' And, not AndAlso, evaluates both conditions every time.
            If Me.CurrentDocument.LastEvent.Sequencial > 0 And Me.CurrentDocument.LastEvent.Protocolo <> String.Empty Then
                Retorno &= StringResources.GetCachedString(1276420125) & Formatacao.CDataBrasil(Me.CurrentDocument.LastEvent.Data, False, StringResources.GetCachedString(1276649005)) & StringResources.GetCachedString(1276644595) & Me.CurrentDocument.LastEvent.Hora & StringResources.GetCachedString(1276420189) & CStr(Me.CurrentDocument.LastEvent.Sequencial) & StringResources.GetCachedString(1276420535) & Me.CurrentDocument.LastEvent.Protocolo & StringResources.GetCachedString(1276420488) & Me.CurrentDocument.LastEvent.Correcao & StringResources.GetCachedString(1276420576)
            End If

            ' Gross and Discount each add their own text when positive, after one shared
            ' separator.
            If Me.CurrentDocument.Totals.Amounts.Discount > 0 Or Me.CurrentDocument.Totals.Amounts.Gross > 0 Then
                Retorno &= StringResources.GetCachedString(1276644135)
                If Me.CurrentDocument.Totals.Amounts.Gross > 0 Then
                    Retorno &= StringResources.GetCachedString(1276420585) & Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Amounts.Gross, 2) & StringResources.GetCachedString(1276641373)
                End If
                If Me.CurrentDocument.Totals.Amounts.Discount > 0 Then
                    Retorno &= StringResources.GetCachedString(1276420562) & Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Amounts.Discount, 2) & StringResources.GetCachedString(1276641373)
                End If
            End If

            ' The discount tag is built by BuildValueTag from Description, Amount and Reason and
            ' added after a separator.
            If Me.CurrentDocument.Totals.Discount.Amount > 0 Then
                Retorno &= StringResources.GetCachedString(1276644135) & NfceUtilities.BuildValueTag(Me.CurrentDocument.Totals.Discount.Description, Me.CurrentDocument.Totals.Discount.Amount, Me.CurrentDocument.Totals.Discount.Reason, False)
            End If

            ' The two notes are mutually exclusive. The first applies when any of IpiTotal, PisTotal or CofinsTotal
            ' is positive while DiscountTotal and OtherTotal are both zero. Otherwise the second applies when any
            ' of IpiTotal, DiscountTotal or OtherTotal is positive.
            If (Me.CurrentDocument.Totals.Summary.IpiTotal > 0 OrElse
                Me.CurrentDocument.Totals.Summary.PisTotal > 0 OrElse
                Me.CurrentDocument.Totals.Summary.CofinsTotal > 0) AndAlso
               Me.CurrentDocument.Totals.Summary.DiscountTotal = 0 AndAlso
               Me.CurrentDocument.Totals.Summary.OtherTotal = 0 Then

                ' EnumerarTexto receives three pieces, each empty when its tax is zero, and a
                ' resource separator. The result is wrapped between two resource texts.
                Retorno &= StringResources.GetCachedString(1276420410) &
                           Formatacao.EnumerarTexto({If(Me.CurrentDocument.Totals.Summary.IpiTotal > 0, StringResources.GetCachedString(1276420357) &
                                                                                               Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Summary.IpiTotal, 2),
                                                                                               String.Empty),
                                                     If(Me.CurrentDocument.Totals.Summary.PisTotal > 0, StringResources.GetCachedString(1276420377) &
                                                                                               Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Summary.PisTotal, 2),
                                                                                               String.Empty),
                                                     If(Me.CurrentDocument.Totals.Summary.CofinsTotal > 0, StringResources.GetCachedString(1276420464) &
                                                                                               Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Summary.CofinsTotal, 2),
                                                                                               String.Empty)},
                                                    StringResources.GetCachedString(1276647805)) &
                           StringResources.GetCachedString(1276420435)

            ElseIf Me.CurrentDocument.Totals.Summary.IpiTotal > 0 OrElse
                   Me.CurrentDocument.Totals.Summary.DiscountTotal > 0 OrElse
                   Me.CurrentDocument.Totals.Summary.OtherTotal > 0 Then

                Dim obs_icms_uti As Double
                ' This sums Breakdown.IcmsBase over all entries. A document with no entries gives 0.
                obs_icms_uti = (From EachItem As FiscalTextWriter.ItemEntry In Me.CurrentDocument.Entries
                                Select EachItem.Values.Breakdown.IcmsBase).Sum
                ' The second note always lists the summed IcmsBase of all entries, IpiTotal,
                ' DiscountTotal and OtherTotal with two decimals each, even when some of them are
                ' zero.
                Retorno &= StringResources.GetCachedString(1276420440) &
                           Formatacao.Formata_Numeros(obs_icms_uti, 2) &
                           StringResources.GetCachedString(1276423811) &
                           Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Summary.IpiTotal, 2) &
                           StringResources.GetCachedString(1276423839) &
                           Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Summary.DiscountTotal, 2) &
                           StringResources.GetCachedString(1276423873) &
                           Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Summary.OtherTotal, 2) &
                           StringResources.GetCachedString(1276420435)

            End If

            ' Contact is added only when it is neither blank nor the placeholder resource.
            If Trim(Me.CurrentDocument.Header.Identity.Contact) <> String.Empty And Trim(Me.CurrentDocument.Header.Identity.Contact) <> StringResources.GetCachedString(1276641373) Then
                Retorno &= StringResources.GetCachedString(1276423721) & Me.CurrentDocument.Header.Identity.Contact
            End If

            ' Any Situation other than Normal adds a receipt line: a label for the listed
            ' situations, then Receipt.Status, date and time. A Situation missing from the Select
            ' leaves the label empty but still adds the line.
            If Me.CurrentDocument.Header.Situation <> FiscalTextWriter.Situation.Normal Then
                tipoImpr = String.Empty
                Select Case Me.CurrentDocument.Header.Situation
                    Case FiscalTextWriter.Situation.Scan
                        tipoImpr = StringResources.GetCachedString(1277122435)
                    Case FiscalTextWriter.Situation.ContingenciaFsda
                        tipoImpr = StringResources.GetCachedString(1277122462)
                    Case FiscalTextWriter.Situation.ContingenciaFs
                        tipoImpr = StringResources.GetCachedString(1277122487)
                    Case FiscalTextWriter.Situation.Dpec
                        tipoImpr = StringResources.GetCachedString(1276388926)
                    Case FiscalTextWriter.Situation.SvcAn
                        tipoImpr = StringResources.GetCachedString(1277122375)
                    Case FiscalTextWriter.Situation.SvcRs
                        tipoImpr = StringResources.GetCachedString(1277122384)
                End Select

                ' The resource suffix is added only when a label was chosen.
                If tipoImpr <> String.Empty Then
                    tipoImpr &= StringResources.GetCachedString(1276423776)
                End If

                Retorno &= StringResources.GetCachedString(1276423793) & tipoImpr &
                           Me.CurrentDocument.Header.Receipt.Status &
                           StringResources.GetCachedString(1276949010) &
                           Formatacao.Formata_Data(Me.CurrentDocument.Header.Receipt.Data) &
                           StringResources.GetCachedString(1276644595) &
                           Me.CurrentDocument.Header.Receipt.Hora & StringResources.GetCachedString(1276641373)
            End If

            ' Measured with a resource text appended, at size 7 with spacing 3.5, over the 100 mm
            ' width converted to the creator's scale. A result under 39 mm is raised to 39, so the
            ' block is never smaller than its default.
            Height_Generico = Me.Creator.CalculaAlturaTextoPDF(Retorno & StringResources.GetCachedString(1276644990),
                                                               Me.Creator.CalcOnScaleMM(Width_Generico),
                                                               7,
                                                               True,
                                                               3.5)
            If Height_Generico < 39 Then
                Height_Generico = 39
            End If
            Height_End = Height_Generico
            observacoes = Retorno
            ' The first page's item area loses the observations height plus 3 mm. Example: a 39 mm
            ' block removes 42 mm.
            Me.Height_Itens = Me.Height_Itens - Height_End - 3

            ' The block is anchored to the bottom: it starts 14 mm plus its height above the page
            ' bottom, so a taller text makes it grow upwards into the item area.
            PointerPos_Y = Me.Creator.PDFGetPageHeight_OnScale - (14 + Height_End)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 5, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423769), PointerPos_X + 1, PointerPos_Y + 0.5)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            PointerPos_Y += Me.Creator.PDFTextHeight - 4
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276424112), PointerPos_X + 1, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276424078), PointerPos_X + 1 + 51, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276424169), PointerPos_X + 1 + 102, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276424136), PointerPos_X + 1 + 153, PointerPos_Y)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            PointerPos_Y += Me.Creator.PDFTextHeight - 5
            ' Services row: Sender.Phone as text in the first column, then IssBase, PisTotal and
            ' IssValue right-aligned at 102, 153 and 204 mm.
            Me.Creator.PDFTextOut(Me.CurrentDocument.Sender.Phone, PointerPos_X + 1, PointerPos_Y)
            Retorno = Trim(Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Services.IssBase, 2))
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 102 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 1)
            Retorno = Trim(Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Services.PisTotal, 2))
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 153 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 1)
            Retorno = Trim(Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Services.IssValue, 2))
            Me.Creator.PDFTextOut(Retorno, PointerPos_X - 1 + 204 - Me.Creator.PDFGetStringWidthMM(Retorno, NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Helvetica, NORRARA.PDF.PDFCreatorFonts.PDFFontesArquivos.NormalTrueType, 8), PointerPos_Y - 1)
            PointerPos_Y -= 6
            Me.Creator.SetLineWidth(0.1)
            Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 51, 7)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 51, PointerPos_Y, 51, 7)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 102, PointerPos_Y, 51, 7)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 153, PointerPos_Y, 51, 7)
            PointerPos_Y += Me.Creator.PDFTextHeight + 1
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 5, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276424157), PointerPos_X + 1, PointerPos_Y + 0.5)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            PointerPos_Y += Me.Creator.PDFTextHeight - 4
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423988), PointerPos_X + 1, PointerPos_Y)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423957), PointerPos_X + 1 + 102, PointerPos_Y)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            PointerPos_Y += Me.Creator.PDFTextHeight - 5
            Width_Generico = 100
            Height_Generico = Height_End
            ' Removes two characters each time the text starts with the separator resource, so no
            ' separator added earlier is left in front of the printed text.
            While observacoes.Length > 0 AndAlso observacoes.StartsWith(StringResources.GetCachedString(1276644135))
                observacoes = Right(observacoes, observacoes.Length - 2)
            End While
            Me.Creator.PDFCell(Trim(observacoes), PointerPos_X + 1, PointerPos_Y - 5, Width_Generico - 1, Height_Generico)
            ' A filled rectangle, 50 mm tall and as wide as the page, is drawn from the bottom of
            ' the observations box in draw colour 16777215, the same value ConfigurePage sets.
            ' Normal draw mode and draw colour 0 are restored right after. Whatever lay in that
            ' band is covered.
            Me.Creator.FillBackground = True
            Me.Creator.SetDrawMode(NORRARA.PDF.PDFCreator.PDFDrawMd.dmColor)
            Me.Creator.SetDrawColor(16777215)
            Me.Creator.PDFDrawRectangle(0, PointerPos_Y - 8 + Height_Generico, Me.Creator.PDFGetPageWidth_OnScale, 50)
            Me.Creator.FillBackground = False
            Me.Creator.SetDrawMode(NORRARA.PDF.PDFCreator.PDFDrawMd.dmNormal)
            Me.Creator.SetDrawColor(0)
            PointerPos_Y -= 6
            Me.Creator.SetLineWidth(0.1)
            Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, 102, Height_Generico)
            Me.Creator.PDFDrawRectangle(PointerPos_X + 102, PointerPos_Y, 102, Height_Generico)

            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 4, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
            ' Footer: a resource label plus GetFooterText at size 4, 1.5 mm below the observation
            ' boxes.
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276424050) & Me.GetFooterText(), PointerPos_X + 1, PointerPos_Y + Height_Generico + 1.5)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
        End If

        PointerPos_X = 3
        ' Column captions start one text line plus 1 mm below Height_Topo. GenerateStandard places
        ' the first row 2 mm lower, at one text line plus 3 mm.
        PointerPos_Y = Me.Height_Topo + Me.Creator.PDFTextHeight + 1
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 5, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276424009), PointerPos_X + 1, PointerPos_Y + 0.5)
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
        visu_usu_Exec = Me.ShowDetails() AndAlso Me.CurrentDocument.HasItemDescriptions()
        PointerPos_Y += Me.Creator.PDFTextHeight - 4
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 5, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423336), PointerPos_X + 1 + 4, PointerPos_Y)
        ' With the Code column shown, the description caption moves from 27 to 21 mm and a Code
        ' caption is added at 56 mm, matching the 20 mm column GenerateStandard reserves.
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423349), PointerPos_X + 1 + If(visu_usu_Exec, 21, 27), PointerPos_Y)
        If visu_usu_Exec Then
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423320), PointerPos_X + 1 + 56, PointerPos_Y)
        End If
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423401), PointerPos_X + 1 + 75, PointerPos_Y)
        ' The sender's IsCanceled set together with IsForeign unset chooses one of two captions
        ' for this column, placed 1 mm apart.
        If Me.CurrentDocument.Sender.IsCanceled AndAlso
           Not Me.CurrentDocument.Sender.IsForeign Then
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276402626), PointerPos_X + 1 + 85.4, PointerPos_Y)
        Else
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1277130739), PointerPos_X + 1 + 86.4, PointerPos_Y)
        End If
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276712464), PointerPos_X + 1 + 92.5, PointerPos_Y)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423418), PointerPos_X + 1 + 99, PointerPos_Y)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276420245), PointerPos_X + 1 + 106, PointerPos_Y)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423366), PointerPos_X + 1 + 120, PointerPos_Y)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276860542), PointerPos_X + 1 + 134, PointerPos_Y)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423380), PointerPos_X + 1 + 148 + 2, PointerPos_Y)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423206), PointerPos_X + 1 + 162, PointerPos_Y)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423223), PointerPos_X + 1 + 175 + 1, PointerPos_Y)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276894225), PointerPos_X + 1 + 187.5, PointerPos_Y)
        Me.Creator.PDFTextOut(StringResources.GetCachedString(1276854123), PointerPos_X + 1 + 196.5, PointerPos_Y)
        Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
        PointerPos_Y += Me.Creator.PDFTextHeight - 5
        PointerPos_Y -= 6
        ' The grid spans the item area less 9 mm and the page width less 6 mm. A caption line runs
        ' 4 mm below its top, and vertical rules mark the column borders; the rule at 54 mm exists
        ' only with the Code column.
        Height_Generico = Me.Height_Itens - 9
        Width_Generico = Me.Creator.PDFGetPageWidth_OnScale - 6
        Me.Creator.SetLineWidth(0.1)
        Me.Creator.PDFDrawRectangle(PointerPos_X, PointerPos_Y, Width_Generico, Height_Generico)

        Me.Creator.PDFDrawLineHor(PointerPos_X, PointerPos_Y + 4, Width_Generico)

        Me.Creator.PDFDrawLineVer(PointerPos_X + 20, PointerPos_Y, Height_Generico)
        If visu_usu_Exec Then
            Me.Creator.PDFDrawLineVer(PointerPos_X + 54, PointerPos_Y, Height_Generico)
        End If
        Me.Creator.PDFDrawLineVer(PointerPos_X + 73.5, PointerPos_Y, Height_Generico)
        Me.Creator.PDFDrawLineVer(PointerPos_X + 86, PointerPos_Y, Height_Generico)
        Me.Creator.PDFDrawLineVer(PointerPos_X + 92.5, PointerPos_Y, Height_Generico)
        Me.Creator.PDFDrawLineVer(PointerPos_X + 99, PointerPos_Y, Height_Generico)
        Me.Creator.PDFDrawLineVer(PointerPos_X + 106, PointerPos_Y, Height_Generico)
        Me.Creator.PDFDrawLineVer(PointerPos_X + 120, PointerPos_Y, Height_Generico)
        Me.Creator.PDFDrawLineVer(PointerPos_X + 134, PointerPos_Y, Height_Generico)
        Me.Creator.PDFDrawLineVer(PointerPos_X + 148, PointerPos_Y, Height_Generico)
        Me.Creator.PDFDrawLineVer(PointerPos_X + 162, PointerPos_Y, Height_Generico)
        Me.Creator.PDFDrawLineVer(PointerPos_X + 175, PointerPos_Y, Height_Generico)
        Me.Creator.PDFDrawLineVer(PointerPos_X + 188, PointerPos_Y, Height_Generico)
        Me.Creator.PDFDrawLineVer(PointerPos_X + 196, PointerPos_Y, Height_Generico)

        ' One bookmark per page. With a single part it is the page number within the part, and
        ' with several parts it is Environment plus that page number.
        If Me.parts.Count <= 1 Then
            Me.Creator.SetBookmark(StringResources.GetCachedString(1277073241) & CStr(Me.Creator.PDFPageNumber - Me.CurrentPart.FirstPage), 1)
        Else
            Me.Creator.SetBookmark(CStr(Me.CurrentDocument.Header.Environment) & StringResources.GetCachedString(1276423175) & CStr(Me.Creator.PDFPageNumber - Me.CurrentPart.FirstPage), 1)
        End If

    End Sub

    ''' <summary>
    ''' Splits the access key Identity.Issuer into blocks of four joined by a separator. The end is padded
    ''' with a resource string until the length is a multiple of four. Example: a 44-character key
    ''' gets no padding and gives 11 blocks with 10 separators. An empty key gives an empty string.
    ''' </summary>
    Private Function FormatAccessKey() As String
        Dim Retorno As String
        Dim auxLinha As String
        Dim somenteNumeros As String
        auxLinha = String.Empty
        somenteNumeros = Me.CurrentDocument.Header.Identity.Issuer
        While Len(somenteNumeros) Mod 4 <> 0
            somenteNumeros &= StringResources.GetCachedString(1276648305)
        End While
        ' Contador walks 1, 5, 9 and so on because Mid is 1-based. No separator is placed before
        ' the first group.
        For Contador As Integer = 1 To Len(somenteNumeros) Step 4
            auxLinha = auxLinha & If(Contador = 1, String.Empty, StringResources.GetCachedString(1276644595)) &
                       Mid(somenteNumeros, Contador, 4)
        Next Contador
        Retorno = auxLinha
        Return Retorno
    End Function

    ''' <summary>
    ''' Draws rotated 32-point marks on the current creator page. A first group is drawn when the
    ''' sender's digits differ from settings.Endpoint's or the document model is Homologacao. Then
    ''' at most one status group follows, tested in this order: the Cancelamento flag, the
    ''' Inutilizacao flag, the contingency situations, Dpec. Each group ends by restoring rotation
    ''' 0, text colour 0 and Arial 8, so later drawing is unaffected.
    ''' </summary>
    Private Sub DrawWatermark()

        Dim tipoImpr As String
        Dim Retorno As String
        ' The same digit comparison DrawStandardPage uses for the logo, inverted: True when the
        ' sender is not the configured one.
        Dim visu_usuExec As Boolean = Formatacao.So_Numeros(Me.CurrentDocument.Sender.Name, False) <> Formatacao.So_Numeros(Me.settings.Endpoint, False)
        Dim PosicaoY As Integer
        Dim visu_cabcTestes As Boolean = (Me.CurrentDocument.Header.DocumentModel = FiscalTextWriter.DocumentModelKind.Homologacao)

        tipoImpr = StringResources.GetCachedString(1277135306)
        ' Model chooses which resource label begins the status line.
        If Me.CurrentDocument.Header.Model = 98 Then
            tipoImpr = StringResources.GetCachedString(1277135313)
        ElseIf Me.CurrentDocument.Header.Model = 65 Then
            tipoImpr = StringResources.GetCachedString(1276985379)
        End If

        If visu_usuExec Or visu_cabcTestes Then
            PosicaoY = 110
            Retorno = String.Empty
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 32, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
            ' The text colour separates the two reasons: one colour when the sender differs,
            ' another when only the model is Homologacao.
            If visu_usuExec Then
                Me.Creator.SetTextColor(8421631)
            Else
                Me.Creator.SetTextColor(11579568)
            End If
            Me.Creator.SetRotation(90)
            ' Y is measured up from the page bottom. When both reasons hold, a third text is
            ' placed at offset 1. The sender-only text goes at offset 60, and the model-only text
            ' keeps 110.
            If visu_usuExec Then
                If visu_cabcTestes Then
                    Retorno = StringResources.GetCachedString(1276423190)
                    PosicaoY = 1
                Else
                    Retorno = StringResources.GetCachedString(1276423236)
                    PosicaoY = 60
                End If
            Else
                Retorno = StringResources.GetCachedString(1276423593)
            End If
            Me.Creator.PDFTextOut(Retorno, Me.Creator.PDFGetPageWidth_OnScale - 120, Me.Creator.PDFGetPageHeight_OnScale - PosicaoY)
            Me.Creator.SetRotation(90)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423555), Me.Creator.PDFGetPageWidth_OnScale - 110, Me.Creator.PDFGetPageHeight_OnScale - 100)
            Me.Creator.SetRotation(90)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423580), Me.Creator.PDFGetPageWidth_OnScale - 100, Me.Creator.PDFGetPageHeight_OnScale - 115)
            Me.Creator.SetRotation(0)
            Me.Creator.SetTextColor(0)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
        End If

        ' The flags are tested before Situation, so a document with the Cancelamento or
        ' Inutilizacao flag gets only that mark even when its Situation is a contingency or Dpec.
        If Me.CurrentDocument.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Cancelamento Then
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 32, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
            Me.Creator.SetTextColor(11579568)
            Me.Creator.SetRotation(90)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423668), Me.Creator.PDFGetPageWidth_OnScale - 70, Me.Creator.PDFGetPageHeight_OnScale - 70)
            Me.Creator.SetRotation(90)
            ' tipoImpr, chosen from Model above, starts the second line of the flag mark.
            Me.Creator.PDFTextOut(tipoImpr & StringResources.GetCachedString(1276423641), Me.Creator.PDFGetPageWidth_OnScale - 60, Me.Creator.PDFGetPageHeight_OnScale - 73)
            Me.Creator.SetRotation(0)
            Me.Creator.SetTextColor(0)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
        ElseIf Me.CurrentDocument.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Inutilizacao Then
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 32, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
            Me.Creator.SetTextColor(11579568)
            Me.Creator.SetRotation(90)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423668), Me.Creator.PDFGetPageWidth_OnScale - 70, Me.Creator.PDFGetPageHeight_OnScale - 70)
            Me.Creator.SetRotation(90)
            Me.Creator.PDFTextOut(tipoImpr & StringResources.GetCachedString(1276423470), Me.Creator.PDFGetPageWidth_OnScale - 60, Me.Creator.PDFGetPageHeight_OnScale - 73)
            Me.Creator.SetRotation(0)
            Me.Creator.SetTextColor(0)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
        ElseIf Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.ContingenciaFs Or Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.ContingenciaFsda Then
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 32, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
            Me.Creator.SetTextColor(11579568)
            Me.Creator.SetRotation(90)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423486), Me.Creator.PDFGetPageWidth_OnScale - 70, Me.Creator.PDFGetPageHeight_OnScale - 110)
            Me.Creator.SetRotation(90)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423450), Me.Creator.PDFGetPageWidth_OnScale - 60, Me.Creator.PDFGetPageHeight_OnScale - 100)
            Me.Creator.SetRotation(90)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423547), Me.Creator.PDFGetPageWidth_OnScale - 50, Me.Creator.PDFGetPageHeight_OnScale - 125)
            Me.Creator.SetRotation(0)
            Me.Creator.SetTextColor(0)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
        ElseIf Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.Dpec Then
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 32, NORRARA.PDF.PDFCreator.PDFFontStl.BoldItalic)
            Me.Creator.SetTextColor(11579568)
            Me.Creator.SetRotation(90)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276423504), Me.Creator.PDFGetPageWidth_OnScale - 70, Me.Creator.PDFGetPageHeight_OnScale - 70)
            Me.Creator.SetRotation(90)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276422837), Me.Creator.PDFGetPageWidth_OnScale - 60, Me.Creator.PDFGetPageHeight_OnScale - 73)
            Me.Creator.SetRotation(90)
            Me.Creator.PDFTextOut(StringResources.GetCachedString(1276422815), Me.Creator.PDFGetPageWidth_OnScale - 50, Me.Creator.PDFGetPageHeight_OnScale - 95)
            Me.Creator.SetRotation(0)
            Me.Creator.SetTextColor(0)
            Me.Creator.SetFont(NORRARA.PDF.PDFCreatorFonts.PDFFontTypeName.Arial, 8, NORRARA.PDF.PDFCreator.PDFFontStl.Normal)
        End If

    End Sub

    ''' <summary>
    ''' Draws the same marks as DrawWatermark onto an embedded PDF through PDFEditor, with the same
    ''' choice of texts, but centred horizontally and stacked vertically instead of placed at fixed
    ''' rotated positions. The editor must already be open with its layer added, and DrawLayoutPage
    ''' saves it afterwards.
    ''' </summary>
    Private Sub DrawEditorWatermark(ByRef pedit As NORRARA.PDF.PDFEditor)

        Dim Retorno As String
        Dim PosicaoY As Single
        Dim tipoImpr As String
        Dim visu_usuExec As Boolean = Formatacao.So_Numeros(Me.CurrentDocument.Sender.Name, False) <> Formatacao.So_Numeros(Me.settings.Endpoint, False)
        Dim visu_cabcTestes As Boolean = (Me.CurrentDocument.Header.DocumentModel = FiscalTextWriter.DocumentModelKind.Homologacao)

        tipoImpr = StringResources.GetCachedString(1277135306)
        If Me.CurrentDocument.Header.Model = 98 Then
            tipoImpr = StringResources.GetCachedString(1277135313)
        ElseIf Me.CurrentDocument.Header.Model = 65 Then
            tipoImpr = StringResources.GetCachedString(1276985379)
        End If

        ' SetEffects receives half the page width, 0 and 45. Every line is drawn in Arial 32
        ' italic, gray.
        pedit.SetEffects(CInt(pedit.PageSize.Width / 2), 0, 45)
        pedit.SetFont(NORRARA.PDF.FontName.Arial, 32, NORRARA.PDF.FontStyle.Italico)
        pedit.SetColor(System.Drawing.Color.Gray)
        ' Status lines start at 40% of the page height. The sender and test lines, when present,
        ' start at 20%. Each further line sits FontHeight + 3 lower.
        PosicaoY = pedit.PageSize.Height * 0.4
        Retorno = String.Empty
        If visu_usuExec Or visu_cabcTestes Then
            If visu_usuExec Then
                If visu_cabcTestes Then
                    Retorno = StringResources.GetCachedString(1276423190)
                Else
                    Retorno = StringResources.GetCachedString(1276423236)
                End If
            Else
                Retorno = StringResources.GetCachedString(1276423593)
            End If
            PosicaoY = pedit.PageSize.Height * 0.2
            ' Each line is centred as (page width - measured text width) / 2. Example: a 200-wide
            ' text on a 600-wide page starts at 200.
            pedit.DrawString(Retorno, (pedit.PageSize.Width - pedit.MeasureString(Retorno).Width) / 2, PosicaoY)
            Retorno = StringResources.GetCachedString(1276423555)
            pedit.DrawString(Retorno, (pedit.PageSize.Width - pedit.MeasureString(Retorno).Width) / 2, PosicaoY + pedit.FontHeight + 3)
            Retorno = StringResources.GetCachedString(1276423580)
            pedit.DrawString(Retorno, (pedit.PageSize.Width - pedit.MeasureString(Retorno).Width) / 2, PosicaoY + pedit.FontHeight + 3 + pedit.FontHeight + 3)
            PosicaoY = pedit.PageSize.Height * 0.4
        End If

        If Me.CurrentDocument.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Cancelamento Then
            Retorno = StringResources.GetCachedString(1276423668)
            pedit.DrawString(Retorno, (pedit.PageSize.Width - pedit.MeasureString(Retorno).Width) / 2, PosicaoY)
            Retorno = tipoImpr & StringResources.GetCachedString(1276423641)
            pedit.DrawString(Retorno, (pedit.PageSize.Width - pedit.MeasureString(Retorno).Width) / 2, PosicaoY + pedit.FontHeight + 3)
        ElseIf Me.CurrentDocument.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Inutilizacao Then
            Retorno = StringResources.GetCachedString(1276423668)
            pedit.DrawString(Retorno, (pedit.PageSize.Width - pedit.MeasureString(Retorno).Width) / 2, PosicaoY)
            Retorno = tipoImpr & StringResources.GetCachedString(1276423470)
            pedit.DrawString(Retorno, (pedit.PageSize.Width - pedit.MeasureString(Retorno).Width) / 2, PosicaoY + pedit.FontHeight + 3)
        ElseIf Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.ContingenciaFs Or Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.ContingenciaFsda Then
            Retorno = StringResources.GetCachedString(1276423486)
            pedit.DrawString(Retorno, (pedit.PageSize.Width - pedit.MeasureString(Retorno).Width) / 2, PosicaoY)
            Retorno = StringResources.GetCachedString(1276423450)
            pedit.DrawString(Retorno, (pedit.PageSize.Width - pedit.MeasureString(Retorno).Width) / 2, PosicaoY + pedit.FontHeight + 3)
            Retorno = StringResources.GetCachedString(1276423547)
            pedit.DrawString(Retorno, (pedit.PageSize.Width - pedit.MeasureString(Retorno).Width) / 2, PosicaoY + pedit.FontHeight + 3 + pedit.FontHeight + 3)
        ElseIf Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.Dpec Then
            Retorno = StringResources.GetCachedString(1276423504)
            pedit.DrawString(Retorno, (pedit.PageSize.Width - pedit.MeasureString(Retorno).Width) / 2, PosicaoY)
            Retorno = StringResources.GetCachedString(1276422837)
            pedit.DrawString(Retorno, (pedit.PageSize.Width - pedit.MeasureString(Retorno).Width) / 2, PosicaoY + pedit.FontHeight + 3)
            Retorno = StringResources.GetCachedString(1276422815)
            pedit.DrawString(Retorno, (pedit.PageSize.Width - pedit.MeasureString(Retorno).Width) / 2, PosicaoY + pedit.FontHeight + 3 + pedit.FontHeight + 3)
        End If

    End Sub

    ''' <summary>
    ''' Replaces the PDF creator for a new run. The new creator keeps the previous creator's
    ''' PDFView, True when there was none, and has PDFConfirm off. Layout gets DrawLayoutPage as its
    ''' StartNewPage handler, and any other non-Html kind gets DrawStandardPage. For Html nothing
    ''' changes and the current creator stays.
    ''' </summary>
    Private Sub ResetCreator(ByVal typeFile As OutputKind)
        If typeFile <> OutputKind.Html Then
            Dim mudouObj As Boolean = True
            If Me.Creator IsNot Nothing Then
                mudouObj = Me.Creator.PDFView
                Me.Creator = Nothing
            End If
            Me.Creator = New NORRARA.PDF.PDFCreator
            Me.Creator.PDFConfirm = False
            Me.Creator.PDFView = mudouObj
            If typeFile = OutputKind.Layout Then
                AddHandler Me.Creator.StartNewPage, AddressOf Me.DrawLayoutPage
            ElseIf typeFile = OutputKind.Html Then
                Me.Creator = Nothing
            Else
                AddHandler Me.Creator.StartNewPage, AddressOf Me.DrawStandardPage
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the current creator's PDFView, which carries the caller's viewPDF flag. GenerateHtml
    ''' uses it to decide whether the written file is passed to ExecutarCMD.
    ''' </summary>
    Public Function GetPreviewMode() As Boolean
        If Me.Creator Is Nothing Then
            Return Me.previewDefault
        Else
            Return Me.Creator.PDFView
        End If
    End Function

    Public Sub SetPreviewMode(ByVal value As Boolean)
        If Me.Creator Is Nothing Then
            Me.previewDefault = False
        Else
            Me.Creator.PDFView = value
        End If
    End Sub

    ''' <summary>
    ''' Every drawing method reads the document through this, so moving partIndex changes which part
    ''' all of them draw.
    ''' </summary>
    Private Function CurrentDocument() As FiscalTextWriter.Document
        Return Me.CurrentPart.Document
    End Function

    ''' <summary>
    ''' Throws when partIndex is outside parts, for example when parts is empty.
    ''' </summary>
    Private Function CurrentPart() As DocumentPart
        Return Me.parts(Me.partIndex)
    End Function

    ''' <summary>
    ''' Builds one HTML file from resource templates. Each part fills a page template whose
    ''' placeholders are replaced with HTML-encoded document values. The pages are joined and placed
    ''' with the title into a wrapper template. A document whose Situation is not Normal gets a
    ''' second copy of its page. The file is written to outputFile and passed to ExecutarCMD when
    ''' preview mode is on.
    ''' </summary>
    Private Function GenerateHtml() As Boolean

        Me.partIndex = 0

        Dim modeloPagina As String
        Dim sbItens As System.Text.StringBuilder
        Dim item As FiscalTextWriter.ItemEntry
        Dim enderecoDest As String
        Dim observacoes As String
        Dim destinatario As String
        Dim logoEmitente As String
        Dim Contador As Integer
        Dim emitenteDoc As String
        Dim pagamentos As String
        Dim descontos As String
        Dim htmlFinal As String
        Dim valorTag As String
        Dim sbPaginas As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim logoSistema As String
        Dim copia As Short
        Dim vet_Protocolo() As String
        Dim titulo As String = String.Empty
        Dim numItem As Integer
        Dim extensaoLogo As String
        Dim primeiraVia As Boolean
        Dim protocoloTexto As String
        Dim pagamento As FiscalTextWriter.PaymentEntry

        ' The title follows the same single-part and several-part pattern as the PDF titles, with
        ' StateCode HTML-encoded.
        If Me.parts.Count <= 1 Then
            titulo = StringResources.GetCachedString(1276422911) & Me.CurrentDocument.Header.Environment & StringResources.GetCachedString(1276877337) & EncodeHtml(Me.CurrentDocument.Header.StateCode)
        Else
            titulo = StringResources.GetCachedString(1276422869) & EncodeHtml(Me.CurrentDocument.Header.StateCode) & StringResources.GetCachedString(1276418065) & Me.parts(0).Document.Header.Environment & StringResources.GetCachedString(1277059770) & Me.parts(Me.parts.Count - 1).Document.Header.Environment
        End If

        logoSistema = String.Empty
        ' The system logo is extracted from resources to a file and, when that file exists,
        ' embedded as base64 text.
        ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1276422707), logoSistema)

        If NORRARA.Arquivos.ArquivoExiste(logoSistema) Then
            logoSistema = NORRARA.Conversoes.ConverteParaBase64(NORRARA.Arquivos.LerArquivoBinario(logoSistema, True))
        End If

        ' The sender logo comes from settings.Username. When the file exists, its extension and
        ' base64 content are used; otherwise the extension defaults to a resource value. The logo
        ' is cleared below when the sender's digits differ from settings.Endpoint's.
        logoEmitente = Me.settings.Username
        extensaoLogo = StringResources.GetCachedString(1276648220)
        If NORRARA.Arquivos.ArquivoExiste(logoEmitente) Then
            extensaoLogo = NORRARA.Arquivos.RetornaExtensaoArquivo(logoEmitente)
            logoEmitente = NORRARA.Conversoes.ConverteParaBase64(NORRARA.Arquivos.LerArquivoBinario(logoEmitente, True))
        End If

        If Formatacao.So_Numeros(Me.CurrentDocument.Sender.Name, False) <> Formatacao.So_Numeros(Me.settings.Endpoint, False) Then
            logoEmitente = String.Empty
        End If

        For Contador = 0 To Me.parts.Count - 1

            Me.partIndex = Contador

            ' copia runs from 0 to 0 for Normal and from 0 to 1 otherwise, giving non-Normal
            ' documents two pages per part. primeiraVia marks the first of them.
            For copia = 0 To If(Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.Normal, 0S, 1S)

                ' A separator comes before every page of parts after the first, including their
                ' second copy.
                If Contador > 0 Then
                    Me.partIndex = Contador
                    sbPaginas.Append(StringResources.GetCachedString(1276895145))
                End If

                primeiraVia = copia = 0

                ' The page template is the content of a resource-named tag in a resource text. It
                ' is reloaded for each page because the replacements below alter it.
                modeloPagina = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276422658), ResourceLoader.LoadText(StringResources.GetCachedString(1276422665), True, Nothing), True)

                ' For a single part, a separator resource goes before the second copy.
                If Not primeiraVia AndAlso Me.parts.Count <= 1 Then
                    sbPaginas.Append(StringResources.GetCachedString(1276422680))
                End If

                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276422720), If(primeiraVia, StringResources.GetCachedString(1276423076), StringResources.GetCachedString(1276422738)), 1, -1, CompareMethod.Text)

                Dim enderecoEmit As String
                Dim avisos As String
                Dim erroQr As String
                Dim urlQr As String
                Dim imagemQr As String
                Dim descricaoPagamento As String
                Dim documentoAtual As FiscalTextWriter.Document

                Dim logoTemp As String = String.Empty
                ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1276422707), logoTemp)

                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276423093), StringResources.GetCachedString(1276423048) & logoSistema, 1, -1, CompareMethod.Text)
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276423141), StringResources.GetCachedString(1276647454) & extensaoLogo & StringResources.GetCachedString(1276647532) & logoEmitente, 1, -1, CompareMethod.Text)
                ' This replacement gives no compare argument, so Replace uses its default binary,
                ' case-sensitive comparison. The marker becomes a resource text only when there is
                ' no sender logo.
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276423156), If(logoEmitente = String.Empty, StringResources.GetCachedString(1276423113), String.Empty))
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276422949), EncodeHtml(Me.CurrentDocument.Sender.Email.ToUpper()), 1, -1, CompareMethod.Text)

                emitenteDoc = String.Empty
                If Me.CurrentDocument.Sender.IsCompany Then
                    emitenteDoc = StringResources.GetCachedString(1276681681) & EncodeHtml(Formatacao.Formata_CPF(Me.CurrentDocument.Sender.Name))
                Else
                    emitenteDoc = StringResources.GetCachedString(1276681517) & EncodeHtml(Formatacao.Formata_CNPJ(Me.CurrentDocument.Sender.Name))
                End If
                If Me.CurrentDocument.Sender.Complement <> String.Empty Then
                    emitenteDoc = emitenteDoc & StringResources.GetCachedString(1276422964) & EncodeHtml(Me.CurrentDocument.Sender.Complement)
                End If
                If Me.CurrentDocument.Sender.Phone <> String.Empty Then
                    emitenteDoc = emitenteDoc & StringResources.GetCachedString(1276422934) & EncodeHtml(Me.CurrentDocument.Sender.Phone)
                End If
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276423025), emitenteDoc, 1, -1, CompareMethod.Text)

                enderecoEmit = EncodeHtml(NORRARA.Enderecos.MontaEndereco(Me.CurrentDocument.Sender.Address.Street, Me.CurrentDocument.Sender.Address.StateRegistration, Me.CurrentDocument.Sender.Address.Complement, StringResources.GetCachedString(1276647805))) &
                               If(Trim(Me.CurrentDocument.Sender.Address.Neighborhood) = String.Empty, String.Empty, StringResources.GetCachedString(1276641789) & EncodeHtml(Me.CurrentDocument.Sender.Address.Neighborhood)) &
                               StringResources.GetCachedString(1276647805) & EncodeHtml(Me.CurrentDocument.Sender.Address.ZipCode) & StringResources.GetCachedString(1276651139) &
                               EncodeHtml(Me.CurrentDocument.Sender.Address.City) & StringResources.GetCachedString(1276422985) & EncodeHtml(Formatacao.Formata_CEP(Me.CurrentDocument.Sender.Address.State)) &
                               If(Trim(Me.CurrentDocument.Sender.Address.Phone) = String.Empty, String.Empty, StringResources.GetCachedString(1276421734) & EncodeHtml(Me.CurrentDocument.Sender.Address.Phone)) &
                               If(Trim(Me.CurrentDocument.Sender.Country) = String.Empty, String.Empty, StringResources.GetCachedString(1276421749) & EncodeHtml(LCase(Trim(Me.CurrentDocument.Sender.Country))))
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276423003), enderecoEmit, 1, -1, CompareMethod.Text)

                ' Notices are concatenated: one of two texts by Situation, then optional texts for
                ' Homologacao, Cancelamento and Inutilizacao.
                avisos = If(Me.CurrentDocument.Header.Situation = FiscalTextWriter.Situation.Normal, StringResources.GetCachedString(1276422381), StringResources.GetCachedString(1276422327)) &
                         If(Me.CurrentDocument.Header.DocumentModel = FiscalTextWriter.DocumentModelKind.Homologacao, StringResources.GetCachedString(1276422342), String.Empty) &
                         If(Me.CurrentDocument.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Cancelamento, StringResources.GetCachedString(1276422148), String.Empty) &
                         If(Me.CurrentDocument.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Inutilizacao, StringResources.GetCachedString(1276422222), String.Empty)
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276422547), avisos, 1, -1, CompareMethod.Text)

                sbItens = New System.Text.StringBuilder
                numItem = 1
                ' One table row per entry, numbered from 1. The description cell joins Ncm,
                ' FullDescription when not empty, and Code when details are on and it is not
                ' blank, all HTML-encoded.
                For Each item In Me.CurrentDocument.Entries
                    sbItens.Append(StringResources.GetCachedString(1276680178))
                    sbItens.Append(StringResources.GetCachedString(1276885811) & CStr(numItem) & StringResources.GetCachedString(1276679197))
                    sbItens.Append(StringResources.GetCachedString(1276885811) & EncodeHtml(item.Product.Number) & StringResources.GetCachedString(1276679197))
                    sbItens.Append(StringResources.GetCachedString(1276885811) & EncodeHtml(item.Product.Ncm) &
                                   If(item.Product.FullDescription = String.Empty, String.Empty, StringResources.GetCachedString(1276679749) & EncodeHtml(item.Product.FullDescription)) &
                                   If(Me.ShowDetails() AndAlso Not String.IsNullOrWhiteSpace(item.Product.Code), StringResources.GetCachedString(1276422629) & EncodeHtml(item.Product.Code), String.Empty) &
                                   StringResources.GetCachedString(1276679197))
                    sbItens.Append(StringResources.GetCachedString(1276422594) & Formatacao.Formata_Numeros(item.Product.Quantity, CShort(Me.settings.Port)) & StringResources.GetCachedString(1276679197))
                    sbItens.Append(StringResources.GetCachedString(1276422436) & EncodeHtml(item.Product.Name) & StringResources.GetCachedString(1276679197))
                    sbItens.Append(StringResources.GetCachedString(1276422594) & Formatacao.Formata_Numeros(item.Product.UnitValue, NfceUtilities.GetDecimalWidth(item.Product.UnitValue, Me.settings.TimeoutSeconds)) & StringResources.GetCachedString(1276679197))
                    sbItens.Append(StringResources.GetCachedString(1276422594) & Formatacao.Formata_Numeros(item.Product.Discount, 2) & StringResources.GetCachedString(1276679197))
                    sbItens.Append(StringResources.GetCachedString(1276680144))
                    numItem += 1
                Next

                ' Extra rows for IbsTotal and IcmsStValue follow the items when positive, with
                ' four empty cells before the amount.
                If Me.CurrentDocument.Totals.Reform.IbsTotal > 0 Then
                    sbItens.Append(StringResources.GetCachedString(1276680178))
                    sbItens.Append(StringResources.GetCachedString(1276422415))
                    sbItens.Append(StringResources.GetCachedString(1276422428))
                    sbItens.Append(StringResources.GetCachedString(1276885372))
                    sbItens.Append(StringResources.GetCachedString(1276885372))
                    sbItens.Append(StringResources.GetCachedString(1276885372))
                    sbItens.Append(StringResources.GetCachedString(1276885372))
                    sbItens.Append(StringResources.GetCachedString(1276422594) & Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Reform.IbsTotal, 2) & StringResources.GetCachedString(1276679197))
                    sbItens.Append(StringResources.GetCachedString(1276680144))
                End If

                If Me.CurrentDocument.Totals.Summary.IcmsStValue > 0 Then
                    sbItens.Append(StringResources.GetCachedString(1276680178))
                    sbItens.Append(StringResources.GetCachedString(1276422415))
                    sbItens.Append(StringResources.GetCachedString(1276422517))
                    sbItens.Append(StringResources.GetCachedString(1276885372))
                    sbItens.Append(StringResources.GetCachedString(1276885372))
                    sbItens.Append(StringResources.GetCachedString(1276885372))
                    sbItens.Append(StringResources.GetCachedString(1276885372))
                    sbItens.Append(StringResources.GetCachedString(1276422594) & Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.Summary.IcmsStValue, 2) & StringResources.GetCachedString(1276679197))
                    sbItens.Append(StringResources.GetCachedString(1276680144))
                End If

                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276422486), sbItens.ToString(), 1, -1, CompareMethod.Text)
                sbItens = Nothing

                ' The item count is Entries.Length, so the extra total rows are not counted.
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425893), CStr(Me.CurrentDocument.Entries.Length), 1, -1, CompareMethod.Text)
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425919), Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.ChangeTotal, 2), 1, -1, CompareMethod.Text)

                If Me.CurrentDocument.Totals.InsuranceTotal > 0 Then
                    modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425872), StringResources.GetCachedString(1276425956), 1, -1, CompareMethod.Text)
                    modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425981), Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.InsuranceTotal, 2), 1, -1, CompareMethod.Text)
                Else
                    modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425872), String.Empty, 1, -1, CompareMethod.Text)
                    modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425981), String.Empty, 1, -1, CompareMethod.Text)
                End If

                ' The discount, freight and other section appears only when their sum is positive,
                ' and each amount is listed only when it is positive itself.
                If Me.CurrentDocument.Totals.DiscountTotal + Me.CurrentDocument.Totals.FreightTotal + Me.CurrentDocument.Totals.OtherTotal > 0 Then
                    descontos = String.Empty
                    If Me.CurrentDocument.Totals.DiscountTotal > 0 Then
                        descontos = descontos & StringResources.GetCachedString(1276425946) & Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.DiscountTotal, 2)
                    End If
                    If Me.CurrentDocument.Totals.FreightTotal > 0 Then
                        descontos = descontos & StringResources.GetCachedString(1276425765) & Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.FreightTotal, 2)
                    End If
                    If Me.CurrentDocument.Totals.OtherTotal > 0 Then
                        descontos = descontos & StringResources.GetCachedString(1276425781) & Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.OtherTotal, 2)
                    End If
                    modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425737), StringResources.GetCachedString(1276425826), 1, -1, CompareMethod.Text)
                    modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425846), descontos, 1, -1, CompareMethod.Text)
                Else
                    modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425737), String.Empty, 1, -1, CompareMethod.Text)
                    modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425846), String.Empty, 1, -1, CompareMethod.Text)
                End If

                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425807), Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.PaidTotal, 2), 1, -1, CompareMethod.Text)

                pagamentos = String.Empty
                ' Without payment entries, one line with the total PaidTotal is shown. The change line
                ' is always added after it.
                If Me.CurrentDocument.Header.Payments IsNot Nothing AndAlso Me.CurrentDocument.Header.Payments.Length > 0 Then
                    For Each pagamento In Me.CurrentDocument.Header.Payments
                        ' Each payment Method is turned into a description by RetornaFormaPgtoNFCe
                        ' and listed with its Amount.
                        descricaoPagamento = QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util.EstruturaNFe.NFCeFormasPgto.RetornaFormaPgtoNFCe(pagamento.Method)
                        pagamentos = pagamentos & StringResources.GetCachedString(1276426144) & descricaoPagamento & StringResources.GetCachedString(1276426115) & Formatacao.Formata_Numeros(pagamento.Amount, 2) & StringResources.GetCachedString(1276681040)
                    Next
                Else
                    pagamentos = pagamentos & StringResources.GetCachedString(1276426222) & Formatacao.Formata_Numeros(Me.CurrentDocument.Totals.PaidTotal, 2) & StringResources.GetCachedString(1276681040)
                End If
                ' The change line uses GetChangeAmount, while the placeholder filled earlier uses
                ' Totals.ChangeTotal.
                pagamentos = pagamentos & StringResources.GetCachedString(1276426037) & Formatacao.Formata_Numeros(Me.CurrentDocument.GetChangeAmount(), 2) & StringResources.GetCachedString(1276681040)
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276426048), pagamentos, 1, -1, CompareMethod.Text)

                valorTag = String.Empty
                If Me.CurrentDocument.Totals.Discount.Amount > 0 Then
                    valorTag &= StringResources.GetCachedString(1276426068)
                    valorTag &= EncodeHtml(NfceUtilities.BuildValueTag(Me.CurrentDocument.Totals.Discount.Description, Me.CurrentDocument.Totals.Discount.Amount, Me.CurrentDocument.Totals.Discount.Reason, False))
                End If
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425445), valorTag, 1, -1, CompareMethod.Text)

                ' An Operator equal to the placeholder resource counts as empty. Contact is added
                ' only when it is neither blank nor that placeholder, with a separator only when
                ' text already precedes it.
                observacoes = Me.CurrentDocument.Header.Identity.Operator
                If observacoes = StringResources.GetCachedString(1276641373) Then
                    observacoes = String.Empty
                End If
                observacoes = EncodeHtml(observacoes)
                If Trim(Me.CurrentDocument.Header.Identity.Contact) <> String.Empty And Trim(Me.CurrentDocument.Header.Identity.Contact) <> StringResources.GetCachedString(1276641373) Then
                    observacoes = observacoes & If(observacoes = String.Empty, String.Empty, StringResources.GetCachedString(1276679749)) & StringResources.GetCachedString(1276425426) & EncodeHtml(Me.CurrentDocument.Header.Identity.Contact)
                End If
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425224), observacoes, 1, -1, CompareMethod.Text)

                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425242), If(Me.CurrentDocument.Header.DocumentModel = FiscalTextWriter.DocumentModelKind.Homologacao, StringResources.GetCachedString(1276425325), String.Empty), 1, -1, CompareMethod.Text)
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425653), CStr(Me.CurrentDocument.Header.Environment), 1, -1, CompareMethod.Text)
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425608), EncodeHtml(Me.CurrentDocument.Header.StateCode), 1, -1, CompareMethod.Text)
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425630), Formatacao.Formata_Data(Me.CurrentDocument.Header.IssueDate) & StringResources.GetCachedString(1276644595) & EncodeHtml(Me.CurrentDocument.Header.IssueTime), 1, -1, CompareMethod.Text)
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425711), EncodeHtml(Me.CurrentDocument.Sender.Address.City.ToLower()), 1, -1, CompareMethod.Text)
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425720), EncodeHtml(Me.FormatAccessKey()), 1, -1, CompareMethod.Text)

                ' Same Signature split as in DrawStandardPage. The protocol text appears only when
                ' Protocolo is not empty.
                vet_Protocolo = Split(Me.CurrentDocument.Header.Identity.Signature, StringResources.GetCachedString(1276871444), -1, CompareMethod.Text)
                ReDim Preserve vet_Protocolo(1)
                protocoloTexto = String.Empty
                If Me.CurrentDocument.Header.Identity.Protocolo <> String.Empty Then
                    protocoloTexto = StringResources.GetCachedString(1277155017) & EncodeHtml(Me.CurrentDocument.Header.Identity.Protocolo) & StringResources.GetCachedString(1276641789) & EncodeHtml(Formatacao.Formata_Data(vet_Protocolo(0))) & StringResources.GetCachedString(1276644595) & EncodeHtml(Formatacao.Formata_Hora(vet_Protocolo(1)))
                End If
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425678), protocoloTexto, 1, -1, CompareMethod.Text)

                destinatario = String.Empty
                ' The recipient is shown as Reference when present, otherwise as a CPF or CNPJ, followed
                ' by the name. When all of these are empty, a fixed text is used.
                If Me.CurrentDocument.Receiver.Reference <> String.Empty Then
                    destinatario = StringResources.GetCachedString(1276425506) & EncodeHtml(Me.CurrentDocument.Receiver.Reference)
                ElseIf Me.CurrentDocument.Receiver.Name <> String.Empty Then
                    If Me.CurrentDocument.Receiver.IsCompany Then
                        destinatario = StringResources.GetCachedString(1276681681) & EncodeHtml(Formatacao.Formata_CPF(Me.CurrentDocument.Receiver.Name))
                    Else
                        destinatario = StringResources.GetCachedString(1276681517) & EncodeHtml(Formatacao.Formata_CNPJ(Me.CurrentDocument.Receiver.Name))
                    End If
                End If
                destinatario = destinatario & If(destinatario = String.Empty, String.Empty, StringResources.GetCachedString(1276641789)) & EncodeHtml(Me.CurrentDocument.Receiver.Email)
                If destinatario = String.Empty Then
                    destinatario = StringResources.GetCachedString(1276425525)
                End If

                enderecoDest = EncodeHtml(NORRARA.Enderecos.MontaEndereco(Me.CurrentDocument.Receiver.Address.Street, Me.CurrentDocument.Receiver.Address.StateRegistration, Me.CurrentDocument.Receiver.Address.Complement, StringResources.GetCachedString(1276647805)))
                If Me.CurrentDocument.Receiver.Address.ZipCode <> String.Empty Then
                    enderecoDest = enderecoDest & If(enderecoDest = String.Empty, String.Empty, StringResources.GetCachedString(1276641789)) & EncodeHtml(Me.CurrentDocument.Receiver.Address.ZipCode) & StringResources.GetCachedString(1276685616) & EncodeHtml(Me.CurrentDocument.Receiver.Address.City) & StringResources.GetCachedString(1276681772) & EncodeHtml(Formatacao.Formata_CEP(Me.CurrentDocument.Receiver.Address.State))
                End If
                If Me.CurrentDocument.Receiver.Address.Phone <> String.Empty Then
                    enderecoDest = enderecoDest & If(enderecoDest = String.Empty, String.Empty, StringResources.GetCachedString(1276641789)) & StringResources.GetCachedString(1276681707) & EncodeHtml(Me.CurrentDocument.Receiver.Address.Phone)
                End If
                If enderecoDest <> String.Empty Then
                    enderecoDest = StringResources.GetCachedString(1276425499) & enderecoDest
                End If
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425586), destinatario & enderecoDest, 1, -1, CompareMethod.Text)

                erroQr = String.Empty
                urlQr = String.Empty
                imagemQr = String.Empty
                documentoAtual = Me.CurrentDocument
                ' The QR URL and image come from TryBuildQrCode with the certificate path,
                ' password and the part's CodeStart and CodeEnd. On failure the error is shown
                ' through ExibeErros, and the page is still built with whatever the call left in
                ' urlQr and imagemQr; both start empty.
                If Not NfceUtilities.TryBuildQrCode(documentoAtual, Me.settings.CertificatePath, Me.settings.Password, Me.parts(Contador).CodeStart, Me.parts(Contador).CodeEnd, urlQr, imagemQr, erroQr, False, String.Empty) Then
                    NORRARA.Geral.ExibeErros(erroQr)
                End If
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276425537), StringResources.GetCachedString(1276425558) & urlQr, 1, -1, CompareMethod.Text)
                modeloPagina = Replace(modeloPagina, StringResources.GetCachedString(1276424883), imagemQr, 1, -1, CompareMethod.Text)

                sbPaginas.Append(modeloPagina)
            Next
        Next

        ' The wrapper template receives the title and all pages in generation order.
        htmlFinal = ResourceLoader.LoadText(StringResources.GetCachedString(1276424836), True, Nothing)
        htmlFinal = Replace(htmlFinal, StringResources.GetCachedString(1276424856), titulo, 1, -1, CompareMethod.Text)
        htmlFinal = Replace(htmlFinal, StringResources.GetCachedString(1276424937), sbPaginas.ToString(), 1, -1, CompareMethod.Text)

        ' countingPages is False on this path, because GenerateFromFiles clears it before calling.
        ' The file is written here and passed to ExecutarCMD when preview mode is on.
        If Not Me.countingPages Then
            NORRARA.Arquivos.GravarArquivoTexto(Me.outputFile, htmlFinal)
            If Me.GetPreviewMode() Then
                NORRARA.Geral.ExecutarCMD(Me.outputFile)
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Encodes document values before they enter the templates. Resource texts and formatted
    ''' numbers are inserted without encoding.
    ''' </summary>
    Private Shared Function EncodeHtml(ByVal value As String) As String
        Return System.Net.WebUtility.HtmlEncode(value)
    End Function

    ''' <summary>
    ''' Per-input state shared by parsing and drawing. Each object lives for one GenerateFromFiles
    ''' call and is reused by both PDF runs.
    ''' </summary>
    Private NotInheritable Class DocumentPart
        Public Document As FiscalTextWriter.Document
        ''' <summary>
        ''' PDFPageNumber just before the part's first page, and 0 for the first part. Page numbers
        ''' within the part are PDFPageNumber minus this.
        ''' </summary>
        Public FirstPage As Integer
        ''' <summary>
        ''' Total pages of the part, filled in by the counting run and printed as the "of m" figure
        ''' in the writing run.
        ''' </summary>
        Public PageCount As Integer
        ''' <summary>
        ''' The input string exactly as given to GenerateFromFiles, a path or file content.
        ''' DrawLayoutPage reads its image and PDF tags from it.
        ''' </summary>
        Public SourceXml As String
        ''' <summary>
        ''' Defaults to Padrao and is overwritten from the parsed header. Only the first part's
        ''' value picks the generator.
        ''' </summary>
        Public Kind As OutputKind = OutputKind.Padrao
        ''' <summary>
        ''' Outputs of TryReadTagAndHash, passed on to TryBuildQrCode in GenerateHtml.
        ''' </summary>
        Public CodeStart As String
        Public CodeEnd As String
        ''' <summary>
        ''' Used only by GenerateLayout, and only for Layout parts.
        ''' </summary>
        Public Break As SectionKind
    End Class

    ''' <summary>
    ''' Enum for the Break field. IniciarPagina, the default 0, makes GenerateLayout end the current
    ''' page before the next part. NovaPagina makes it draw the next part with a direct
    ''' DrawLayoutPage call instead of PDFNewPage.
    ''' </summary>
    Private Enum SectionKind
        IniciarPagina = 0
        NovaPagina = 1
    End Enum

End Class
