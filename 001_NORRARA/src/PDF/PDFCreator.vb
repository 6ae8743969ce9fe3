' Builds a PDF file as text in memory and saves it to FileName. Drawing calls for text, cells,
' lines, shapes, JPEG images and links append content operators to _pageBuffer, multiplying user
' units by _scale and flipping Y against the current page height. PDFBeginDoc writes the header
' and the info object and opens the first content stream. PDFNewPage closes that stream, writes a
' separate length object and opens the next one. PDFEndDoc writes fonts, page tree, resources,
' images, pages, bookmarks, the catalog and the cross-reference table, then saves the file. Each
' object reports its length to AddOffset, and the xref table reads those running totals back.
Option Explicit On

Imports System.Security
Imports NORRARA.GenericValues

Namespace PDF
    ''' <summary>
    ''' All state for one document lives in fields. PDFBeginDoc does not clear _output, the
    ''' page-size slots, _mediaIndex or the bookmarks, so a reused instance carries them into its
    ''' next document.
    ''' </summary>
    <SecuritySafeCritical()> Public NotInheritable Class PDFCreator

#Region "Enumerações do Sistema"

        ''' <summary>
        ''' SetAlignment turns these into the one-letter codes R, C, F and L that WriteCellLine
        ''' reads. Every alias shares a value with an ALIGN_ member, so a Select Case on any name
        ''' reaches the same branch.
        ''' </summary>
        Public Enum PDFAlignValue As Byte
            ALIGN_CENTER = &H0
            ALIGN_LEFT = &H1
            ALIGN_RIGHT = &H2
            ALIGN_FJUSTIFY = &H3
            ' Names the other parts use for the same values.
            Center = ALIGN_CENTER
            Left = ALIGN_LEFT
            Right = ALIGN_RIGHT
            PDF_ALIGN_CENTER = ALIGN_CENTER
            PDF_ALIGN_LEFT = ALIGN_LEFT
            PDF_ALIGN_RIGHT = ALIGN_RIGHT
            alCenter = ALIGN_CENTER
            alLeft = ALIGN_LEFT
            alRight = ALIGN_RIGHT
            pdfalCenter = ALIGN_CENTER
            pdfalLeft = ALIGN_LEFT
            pdfalRight = ALIGN_RIGHT
        End Enum

        ''' <summary>
        ''' SetBorder maps these to the codes 0, 1, T, B, L and R held in _border. PDFCell and
        ''' CalculaAlturaTextoPDF also append the numeric values of BORDER_LEFT, BORDER_RIGHT and
        ''' BORDER_TOP as digit strings, for example "4" for left.
        ''' </summary>
        Public Enum PDFBorderValue As Byte
            BORDER_NONE = &H0
            BORDER_ALL = &H1
            BORDER_TOP = &H2
            BORDER_BOTTOM = &H3
            BORDER_LEFT = &H4
            BORDER_RIGHT = &H5
            ' Names the other parts use for the same values.
            None = BORDER_NONE
            NoBorder = BORDER_NONE
            Borda_Nenhum = BORDER_NONE
            Moldura = BORDER_ALL
            pdfbordBorda = BORDER_ALL
        End Enum

        ''' <summary>
        ''' Values are laid out as 0xBBGGRR, which PDFtoColorArgb splits with blue in the high byte.
        ''' COLOR_BLUE (&amp;HFF0000) gives blue 255 and COLOR_RED (&amp;HFF) gives red 255.
        ''' COLOR_NONE and COLOR_WHITE share one value, so both produce white.
        ''' </summary>
        Public Enum PDFColorValue As Integer
            COLOR_NONE = &HFFFFFF
            COLOR_BLACK = &H0
            COLOR_BLUE = &HFF0000
            COLOR_GREEN = &HFF00
            COLOR_CYAN = &HFFFF00
            COLOR_RED = &HFF
            COLOR_MAGENTA = &HFF00FF
            COLOR_YELLOW = &HFFFF
            COLOR_WHITE = &HFFFFFF
        End Enum

        ''' <summary>
        ''' SetDrawMode turns DRAW_DRAW into "D", DRAW_DRAWBORDER into "DB" and DRAW_NORMAL into an
        ''' empty string. The ellipse, polygon and rectangle methods pick their colors and paint
        ''' operator from that code.
        ''' </summary>
        Public Enum PDFDrawMd As Byte
            DRAW_NORMAL = &H0
            DRAW_DRAW = &H1
            DRAW_DRAWBORDER = &H2
            ' Names the other parts use for the same values.
            Outline = DRAW_NORMAL
            mdCopy = DRAW_NORMAL
            dmNormal = DRAW_NORMAL
            DesenharDrawMd = DRAW_NORMAL
            Interior = DRAW_DRAW
            mdNormal = DRAW_DRAW
            dmColor = DRAW_DRAW
            PreencherDrawMd = DRAW_DRAW
        End Enum

        ''' <summary>
        ''' The values are counted, not bit flags, so Bold and Italic cannot be combined by adding
        ''' them. BoldItalic is its own value, which NomeEstilo turns into both style names for
        ''' SetFont to find with Contains.
        ''' </summary>
        Public Enum PDFFontStl As Byte
            FONT_NORMAL = &H0
            FONT_ITALIC = &H1
            FONT_BOLD = &H2
            FONT_UNDERLINE = &H3
            ' Names the other parts use for the same values.
            Normal = FONT_NORMAL
            Regular = FONT_NORMAL
            flRegular = FONT_NORMAL
            Bold = FONT_BOLD
            PDF_STL_BOLD = FONT_BOLD
            flBold = FONT_BOLD
            pdffstBold = FONT_BOLD
            ' Bold and italic together (SetFont gives it both names).
            BoldItalic = &H4
        End Enum

        ''' <summary>
        ''' SetFormatPage turns each format into a width and height in points. Any value other than
        ''' A3, A5, Letter and Legal falls to the Else branch and gives A4.
        ''' </summary>
        Public Enum PDFFormatPage As Byte
            FORMAT_A4 = &H0
            FORMAT_A3 = &H1
            FORMAT_A5 = &H2
            FORMAT_LETTER = &H3
            FORMAT_LEGAL = &H4
            ' Names the other parts use for the same values.
            A4 = FORMAT_A4
            Letter = FORMAT_LETTER
        End Enum

        ''' <summary>
        ''' WriteCatalog writes a PageLayout entry for the first three values only. LAYOUT_DEFAULT
        ''' leaves the entry out, so the viewer chooses the layout.
        ''' </summary>
        Public Enum PDFLayoutMode As Byte
            LAYOUT_SINGLE = &H0
            LAYOUT_CONTINOUS = &H1
            LAYOUT_TWO = &H2
            LAYOUT_DEFAULT = &H3
            ' Names the other parts use for the same values.
            SinglePage = LAYOUT_SINGLE
            SingleColumn = LAYOUT_CONTINOUS
            ContinuousPages = LAYOUT_CONTINOUS
            Continuo = LAYOUT_CONTINOUS
        End Enum

        ''' <summary>
        ''' SetOrientation swaps the stored width and height for ORIENT_PAYSAGE and keeps them for
        ''' ORIENT_PORTRAIT, marking the slot "L" or "P".
        ''' </summary>
        Public Enum PDFOrientation As Byte
            ORIENT_PAYSAGE = &H0
            ORIENT_PORTRAIT = &H1
            ' Names the other parts use for the same values.
            Landscape = ORIENT_PAYSAGE
            Portrait = ORIENT_PORTRAIT
        End Enum

        ''' <summary>
        ''' SetLineStyle turns each style into a PDF dash array scaled by _scale. SOLID and any
        ''' unknown value give the empty array "[] 0 d".
        ''' </summary>
        Public Enum PDFStyleLgn As Byte
            pPDF_SOLID = &H0
            pPDF_DASH = &H1
            pPDF_DASHDOT = &H2
            pPDF_DASHDOTDOT = &H3
            pPDF_DOT = &H4
            ' Names the other parts use for the same values.
            Solid = pPDF_SOLID
            Normal = pPDF_SOLID
            Continuous = pPDF_SOLID
            PDF_STL_LINE_SOLID = pPDF_SOLID
            PDF_Style_Solid = pPDF_SOLID
            SolidoDrawMd = pPDF_SOLID
            Trace_continuo = pPDF_SOLID
            flNext = pPDF_SOLID
            TraceSingle = pPDF_DASH
            TracejadoDrawMd = pPDF_DASH
            DashDot = pPDF_DASHDOT
            Dasdotdot = pPDF_DASHDOTDOT
            PDF_STL_LINE_DOT = pPDF_DOT
            flDot = pPDF_DOT
        End Enum

        ''' <summary>
        ''' SetUnit derives _scale from these: 1 for points, 72/25.4 for millimetres, and 720/25.4
        ''' for UNIT_CM and any other value.
        ''' </summary>
        Public Enum PDFUnitStr As Byte
            UNIT_PT = &H0
            UNIT_MM = &H1
            UNIT_CM = &H2
            ' Names the other parts use for the same values.
            MM = UNIT_MM
            Millimeter = UNIT_MM
            MilimetrosMm = UNIT_MM
        End Enum

        ''' <summary>
        ''' WriteCatalog turns the first three values into an OpenAction on the first page (Fit,
        ''' FitH, or XYZ at zoom 1). ZOOM_DEFAULT writes no OpenAction.
        ''' </summary>
        Public Enum PDFZoomMode As Byte
            ZOOM_FULLPAGE = &H0
            ZOOM_FULLWIDTH = &H1
            ZOOM_REAL = &H2
            ZOOM_DEFAULT = &H3
            ' Names the other parts use for the same values.
            Inteiro = ZOOM_FULLPAGE
            Real = ZOOM_REAL
            ZoomDefault = ZOOM_DEFAULT
            Unknown = ZOOM_DEFAULT
        End Enum

#End Region

#Region "Estruturas"

        ''' <summary>
        ''' AddLink stores one of these per link, at index _linkCount. _text holds the link target,
        ''' not the visible text.
        ''' </summary>
        Private Structure TextItem
            Public _pageNumber As Integer
            Public _yPosition As Double
            Public _text As String
        End Structure

        ''' <summary>
        ''' Channels run from 0 to 255. ColorToPdf divides each by 255 to get the 0 to 1 values that
        ''' PDF color operators take.
        ''' </summary>
        Private Structure RgbColor
            Public _red As Integer
            Public _green As Integer
            Public _blue As Integer
        End Structure

        ''' <summary>
        ''' Held in PDF points with Y already flipped. _y is the top edge, and WritePage writes the
        ''' annotation rectangle down to _y minus _height.
        ''' </summary>
        Private Structure LinkArea
            Public _x As Double
            Public _y As Double
            Public _width As Double
            Public _height As Double
            Public _url As String
        End Structure

        ''' <summary>
        ''' WriteBookmarks fills the index fields. Each index is a position in _bookmarks, and the
        ''' object number written for it is the first bookmark object's number plus that index.
        ''' </summary>
        Private Structure BookmarkItem
            Public _title As String
            Public _level As Integer
            Public _yPosition As Double
            Public _pageIndex As Integer
            Public _hasPrev As Boolean
            Public _hasNext As Boolean
            Public _hasLastChild As Boolean
            Public _hasFirstChild As Boolean
            Public _lastChildIndex As Integer
            Public _nextIndex As Integer
            Public _prevIndex As Integer
            Public _firstChildIndex As Integer
            Public _parentIndex As Integer
        End Structure

        ''' <summary>
        ''' ReadImageInfo fills one of these per image slot. WriteImage writes _fileContent, the
        ''' whole file read as text, as the image stream and uses its length for /Length.
        ''' </summary>
        Private Structure ImageInfo
            Public _width As Integer
            Public _height As Integer
            Public _colorSpace As String
            Public _bitsPerComponent As Integer
            Public _filterName As String
            Public _fileContent As String
            Public _colorTypeName As String
            Public _fileLength As Integer
            Public _decodeBits As Integer
            Public _isValid As Boolean
        End Structure

#End Region

#Region "Campos"

        ''' <summary>
        ''' Bookmarks in the order SetBookmark added them. WriteBookmarks links them into a tree
        ''' when the document ends.
        ''' </summary>
        Private _bookmarks() As BookmarkItem
        ''' <summary>
        ''' Holds the count of bookmarks until WriteBookmarks runs, then the object number of the
        ''' outline root. WriteCatalog writes that number under /Outlines, so it must run after
        ''' WriteBookmarks.
        ''' </summary>
        Private _bookmarkCount As Integer
        ''' <summary>
        ''' Object number of each page object, indexed by page number from 1. WritePage fills it,
        ''' and WriteCatalog and WriteBookmarks read it, so pages have to be written before either
        ''' of them.
        ''' </summary>
        Private _pageObjects() As Integer
        ''' <summary>
        ''' Every object is appended here. Nothing reaches disk until PDFEndDoc saves the whole text
        ''' in one call.
        ''' </summary>
        Private _output As System.Text.StringBuilder
        Private _filePath As String
        ''' <summary>
        ''' Font base names in the order the font library supplies them. Position i becomes resource
        ''' /F(i+1), matching the order in which WriteFonts writes one font object per entry.
        ''' </summary>
        Private _fontNames() As String
        ''' <summary>
        ''' Next free slot in _offsets. It starts at 1, so slot 1 receives the header length.
        ''' </summary>
        Private _offsetIndex As Integer
        ''' <summary>
        ''' Next free slot in _annotationObjects, starting at 1. WriteFontObject advances it once
        ''' per font object.
        ''' </summary>
        Private _annotationIndex As Integer
        ''' <summary>
        ''' Next page slot that WritePages fills in the media-size arrays and _pageContents. It
        ''' starts at 1 in PDFInit, and PDFBeginDoc does not reset it.
        ''' </summary>
        Private _mediaIndex As Integer
        ''' <summary>
        ''' Points per user unit; every coordinate and size a caller passes is multiplied by it.
        ''' PDFInit sets points per centimetre (28.35), so X = 2 becomes 56.69 points.
        ''' </summary>
        Private _scale As Double
        ''' <summary>
        ''' Slot in the page-size arrays for the page being drawn. Every Y flip reads _pageHeights
        ''' at this index, and PDFEndPage advances it.
        ''' </summary>
        Private _formatIndex As Integer
        ''' <summary>
        ''' Extra space per gap, set by WriteCellLine for justified lines. UnderlineCommand widens
        ''' underlines by it, and PDFCell sets it back to 0 after each justified cell.
        ''' </summary>
        Private _wordSpacing As Double
        ''' <summary>
        ''' Current position in user units, moved by each drawing call. PDFTextOut falls back to it
        ''' when X or Y is passed as 0.
        ''' </summary>
        Private _currentX As Double
        Private _currentY As Double
        ''' <summary>
        ''' Size in user units of the last image placed. PDFLink uses it as the link size when the
        ''' link belongs to an image.
        ''' </summary>
        Private _imageWidth As Double
        Private _imageHeight As Double
        ''' <summary>
        ''' Top-left corner of the last cell line written. WriteCellLine passes it on as the link
        ''' position.
        ''' </summary>
        Private _lastCellX As Double
        Private _lastCellY As Double
        ''' <summary>
        ''' Text whose width PDFLink measures for the link modes "1" and "0". AddTextLink clears it
        ''' after each link.
        ''' </summary>
        Private _linkText As String
        ''' <summary>
        ''' Tells PDFLink how to size a link: "1" for ellipses, "-1" for rectangles (width from
        ''' _linkWidth), "0" for cell lines, and empty for plain text, which PDFLink also draws.
        ''' </summary>
        Private _linkMode As String
        Private _linkWidth As Integer
        Private _fontFamily As String
        ''' <summary>
        ''' Color operator strings built by ColorToPdf or set in PDFInit. They are written unchanged
        ''' into the content stream before text, lines and fills.
        ''' </summary>
        Private _textColor As String
        Private _lineColor As String
        Private _drawColor As String
        Private _textColorText As String
        Private _lineColorText As String
        Private _drawColorText As String
        ''' <summary>
        ''' One-letter code from SetAlignment. WriteCellLine treats an empty value as "L".
        ''' </summary>
        Private _alignment As String
        ''' <summary>
        ''' Border code read by WriteCellLine: "0" for none, "1" for a full frame, otherwise the
        ''' letters L, T, R and B for single sides. WriteCellLine sets it back to "0" after each
        ''' line.
        ''' </summary>
        Private _border As String
        Private _linkIndent As Double
        Private _fillBackground As Boolean
        ''' <summary>
        ''' Dash operator text from SetLineStyle, written before each path.
        ''' </summary>
        Private _lineStyle As String
        ''' <summary>
        ''' Line width in user units. Each writer multiplies it by _scale before the w operator.
        ''' </summary>
        Private _lineWidth As Double
        ''' <summary>
        ''' Code from SetDrawMode ("D", "DB" or empty) that picks the colors and paint operator for
        ''' ellipses, polygons and rectangles.
        ''' </summary>
        Private _drawMode As String
        ''' <summary>
        ''' Pending text rotation in degrees, stored negated by SetRotation. PDFTextOut applies it
        ''' to the next text only and then sets it back to 0.
        ''' </summary>
        Private _rotation As Double
        Private _rotationActive As Boolean
        ''' <summary>
        ''' Base font name from SetFont, such as Helvetica-Bold. PDFTextOut and WriteCellLine look
        ''' it up in _fontNames, ignoring case, to pick the /F resource.
        ''' </summary>
        Private _fontName As String
        ''' <summary>
        ''' Family and style file passed to PDFGetStringWidth. Together they pick the metrics used
        ''' for every width measurement.
        ''' </summary>
        Private _fontType As PDFCreatorFonts.PDFFontTypeName
        Private _fontFile As PDFCreatorFonts.PDFFontesArquivos
        ''' <summary>
        ''' Font size in points. PDFTextOut and WriteCellLine replace a value of 0 with 10.
        ''' </summary>
        Private _fontSize As Integer
        Private _fontIndex As Integer
        ''' <summary>
        ''' Set by SetFont from the style names. _underline is also switched on by PDFLink and
        ''' switched off after each text output.
        ''' </summary>
        Private _underline As Boolean
        Private _italic As Boolean
        Private _bold As Boolean
        ''' <summary>
        ''' Set by AddTextLink when the mode tag is the one PDFImage passes, so PDFLink sizes the
        ''' link from _imageWidth and _imageHeight.
        ''' </summary>
        Private _isImageLink As Boolean
        Private _defaultMargin As Integer
        Private _fileName As String
        ''' <summary>
        ''' Number of the page being drawn, counting from 1. PDFNewPage increments it, and
        ''' WritePages writes that many pages.
        ''' </summary>
        Private _pageNumber As Integer
        ''' <summary>
        ''' Links on the current page so far. It indexes the second dimension of _links, and
        ''' PDFNewPage resets it to 0.
        ''' </summary>
        Private _linkCount As Integer
        ''' <summary>
        ''' Images placed so far. Image n is resource /In, is stored in _images(n) and is written by
        ''' WriteImage(n).
        ''' </summary>
        Private _imageCount As Integer
        ''' <summary>
        ''' Font objects written so far. Each one's count becomes the /F number of that font.
        ''' </summary>
        Private _annotationCount As Integer
        Private _fontCounter As Integer
        ''' <summary>
        ''' Object number just before the current page's content stream, updated as pages open and
        ''' close.
        ''' </summary>
        Private _contentObject As Integer
        Private _pagesObject As Integer
        Private _resourcesObject As Integer
        Private _catalogObject As Integer
        ''' <summary>
        ''' Pages already written by WritePage. The media arrays and _pageContents are read at
        ''' _pageCursor + 1, which equals the page number when pages are written from 1 upward.
        ''' </summary>
        Private _pageCursor As Integer
        Private _outlinesFirst As Integer
        ''' <summary>
        ''' Page sizes in points and "P"/"L" marks, one slot per page. Slot 1 is the first page, and
        ''' PDFEndPage adds one slot per call.
        ''' </summary>
        Private _pageWidths() As Double
        Private _pageHeights() As Double
        Private _pageOrientations() As String
        ''' <summary>
        ''' Last object number handed out. Each writer increments it before writing its object.
        ''' </summary>
        Private _objectNumber As Integer
        ''' <summary>
        ''' Running total of characters written, which AddOffset stores. These equal byte positions
        ''' only while each character is saved as one byte.
        ''' </summary>
        Private _byteOffset As Integer
        ''' <summary>
        ''' Running totals after each write. Slot 1 is the header, so slot n is where object n
        ''' begins, and the last slot is where the xref table begins.
        ''' </summary>
        Private _offsets() As Integer
        ''' <summary>
        ''' Content stream object number of each page, filled by WritePages.
        ''' </summary>
        Private _pageContents() As Integer
        ''' <summary>
        ''' Link rectangles by page and link number. The constructor sizes it 0 to 1000 in each
        ''' dimension, and it is never resized.
        ''' </summary>
        Private _links(,) As LinkArea
        ''' <summary>
        ''' Link targets in the order AddLink receives them. The array grows with each link.
        ''' </summary>
        Private _linkTexts() As TextItem
        ''' <summary>
        ''' Page sizes copied from the format slots by WritePages and written as each page's
        ''' MediaBox.
        ''' </summary>
        Private _mediaWidths() As Double
        Private _mediaHeights() As Double
        ''' <summary>
        ''' Object number of each font object; slot k belongs to resource /Fk.
        ''' </summary>
        Private _annotationObjects() As Integer
        Private _images() As ImageInfo
        ''' <summary>
        ''' Per-page flag and final link count. AddLink writes them, and WritePage reads them to
        ''' write the link annotations.
        ''' </summary>
        Private _pageHasLinks() As Boolean
        Private _pageLinkCounts() As Integer
        Private _bufferLines As Integer
        Private _imageBuffer As String
        ''' <summary>
        ''' Text of the object being written. Each writer fills it and then passes it to AddOffset
        ''' and WriteOutput.
        ''' </summary>
        Private _objectBuffer As String
        ''' <summary>
        ''' Content operators of the current page. PDFNewPage and EndLastPage move them into the
        ''' page's stream object.
        ''' </summary>
        Private _pageBuffer As String
        Private _auxBuffer As String
        Private _auxBuffer2 As String
        ''' <summary>
        ''' Extra content appended after _pageBuffer, inside the same stream, when a page closes.
        ''' </summary>
        Private _pendingBuffer As String
        ''' <summary>
        ''' Length of the content object's text, measured just before its last header line is
        ''' appended. The page-closing code subtracts it to get the stream data length.
        ''' </summary>
        Private _streamStart As Integer
        ''' <summary>
        ''' Fixed allowance subtracted in the stream-length calculation. Both page-closing methods
        ''' set it to 6.
        ''' </summary>
        Private _streamTrailer As Integer
        Private _fontsLoaded As Boolean
        ''' <summary>
        ''' Source of the font metrics behind PDFGetStringWidth and of the names in _fontNames.
        ''' </summary>
        Private _fonts As PDFCreatorFonts

#End Region

#Region "Métodos Públicos"
        ''' <summary>
        ''' Raised at the end of PDFNewPage, after the new content stream is open, so handlers can
        ''' draw headers or footers onto the new page.
        ''' </summary>
        Public Event StartNewPage()  'When a new page is going to be created
        ''' <summary>
        ''' Read by WriteCatalog to choose the OpenAction entry; LayoutMode below chooses PageLayout
        ''' the same way.
        ''' </summary>
        Public Property ZoomMode As PDFZoomMode = PDFZoomMode.ZOOM_FULLPAGE  'Zoom mode
        Public Property LayoutMode As PDFLayoutMode = PDFLayoutMode.LAYOUT_SINGLE  'Layout mode

        ''' <summary>
        ''' _links gets its fixed 1001 × 1001 size here. PDFInit then sets all the defaults, so
        ''' property values set before construction do not exist.
        ''' </summary>
        Public Sub New()
            _links = New LinkArea(1000, 1000) {}
            _output = New System.Text.StringBuilder
            PDFInit()
        End Sub

        Public Property PDFConfirm As Boolean  'Display confirmation when file is created
        Public Property PDFView As Boolean  'Open the file when it is created
        Public Property PDFUseThumbs As Boolean  'Display thumbnails
        Public Property PDFUseOutlines As Boolean  'Document contains bookmarks
        ''' <summary>
        ''' Margins are in user units. PDFTextOut and UnderlineCommand add PDFLeftMargin to X, while
        ''' cells, shapes and images place X as given.
        ''' </summary>
        Public Property PDFLeftMargin As Integer  'Set the page left margin
        Public Property PDFTopMargin As Integer  'Set the page top margin
        Public Property PDFRightMargin As Integer  'Set the page right margin
        Public Property PDFBottomMargin As Integer  'Set the page bottom margin
        ''' <summary>
        ''' Padding in points, never scaled. Cells use it for the text offset, the usable width and
        ''' justification.
        ''' </summary>
        Public Property PDFCellMargin As Integer  'Set the page cell margin
        Public Property PDFTitle As String  'Set the Title property
        Public Property PDFAuthor As String  'Set the Author property
        Public Property PDFCreatorName As String  'Set the Creator property
        Public Property PDFKeywords As String  'Set the Kewords property
        Public Property PDFSubject As String  'Set the Subject property
        Public Property PDFProducer As String  'Set the Producer property
        ''' <summary>
        ''' Changes only the factor used by later calls. Margins, line width and positions stored as
        ''' numbers are read in the new unit from then on: with UNIT_MM, X = 10 becomes 28.35
        ''' points. The dash array from SetLineStyle is not rebuilt.
        ''' </summary>
        Public Sub SetUnit(ByVal Value As PDFUnitStr)
            '/// Set the user control unit
            Select Case Value
                Case PDFUnitStr.UNIT_PT
                    _scale = 1
                Case PDFUnitStr.UNIT_MM
                    _scale = 72 / 25.4
                Case Else
                    _scale = 720 / 25.4
            End Select
        End Sub
        Public ReadOnly Property PDFUnit As String  'Get the Unit in PDF file
            Get
                Dim unitText As String
                ' Compares _scale exactly against the three factors SetUnit assigns; any other
                ' value takes the last branch.
                Select Case _scale
                    Case 1
                        unitText = StringLookup.nw(-1217725284)
                    Case 72 / 25.4
                        unitText = StringLookup.nw(-1217750646)
                    Case 720 / 25.4
                        unitText = StringLookup.nw(-1217725289)
                    Case Else
                        unitText = StringLookup.nw(-1217725266)
                End Select
                Return unitText
            End Get
        End Property
        ''' <summary>
        ''' Swaps whatever the current slot holds, so calling it twice with ORIENT_PAYSAGE restores
        ''' the first shape. CShort rounds the sizes: A4 at 595.28 × 841.89 becomes 842 × 595 in
        ''' landscape.
        ''' </summary>
        Public Sub SetOrientation(ByVal Value As PDFOrientation)
            '/// Set the page orientation
            Dim x As Integer
            Dim y As Integer

            ' Grows the arrays to the current slot while keeping earlier pages' sizes. A new slot
            ' starts at 0.
            ReDim Preserve _pageWidths(_formatIndex)
            ReDim Preserve _pageHeights(_formatIndex)
            ReDim Preserve _pageOrientations(_formatIndex)

            x = CShort(_pageWidths(_formatIndex))
            y = CShort(_pageHeights(_formatIndex))

            If Value = PDFOrientation.ORIENT_PAYSAGE Then
                _pageWidths(_formatIndex) = y
                _pageHeights(_formatIndex) = x
                _pageOrientations(_formatIndex) = "L"
            Else
                _pageWidths(_formatIndex) = x
                _pageHeights(_formatIndex) = y
                _pageOrientations(_formatIndex) = "P"
            End If

            ReDim Preserve _pageWidths(_formatIndex)
            ReDim Preserve _pageHeights(_formatIndex)
            ReDim Preserve _pageOrientations(_formatIndex)

        End Sub
        ''' <summary>
        ''' Converts millimetres to points: 210 × 72/25.4 = 595.28 and 297 gives 841.89, so A4 given
        ''' in millimetres matches the PDFInit default.
        ''' </summary>
        Public Sub SetFormatPageMM(ByVal mmPageWidth As Integer, ByVal mmPageHeight As Integer)
            '/// Set the format size of the page in MM
            SetFormatPage(mmPageWidth * (72 / 25.4), mmPageHeight * (72 / 25.4))
        End Sub
        ''' <summary>
        ''' Takes points, whatever _scale is, and sets only the current slot. The orientation mark
        ''' is left as it was.
        ''' </summary>
        Public Sub SetFormatPage(ByVal Width As Double, ByVal Height As Double)
            '/// Set format size of the page * by default A4 size page
            ReDim Preserve _pageWidths(_formatIndex)
            ReDim Preserve _pageHeights(_formatIndex)
            ReDim Preserve _pageOrientations(_formatIndex)
            _pageWidths(_formatIndex) = Width
            _pageHeights(_formatIndex) = Height
        End Sub
        ''' <summary>
        ''' The A4 branch gives 595 × 842, rounded, while PDFInit uses 595.28 × 841.89.
        ''' </summary>
        Public Sub SetFormatPage(Optional ByVal PageFormat As PDFFormatPage = PDFFormatPage.FORMAT_A4)
            ReDim Preserve _pageWidths(_formatIndex)
            ReDim Preserve _pageHeights(_formatIndex)
            ReDim Preserve _pageOrientations(_formatIndex)
            Select Case PageFormat
                Case PDFFormatPage.FORMAT_A3
                    _pageWidths(_formatIndex) = 841.89
                    _pageHeights(_formatIndex) = 1190.55
                Case PDFFormatPage.FORMAT_A5
                    _pageWidths(_formatIndex) = 420.94
                    _pageHeights(_formatIndex) = 595.28
                Case PDFFormatPage.FORMAT_LETTER
                    _pageWidths(_formatIndex) = 612
                    _pageHeights(_formatIndex) = 792
                Case PDFFormatPage.FORMAT_LEGAL
                    _pageWidths(_formatIndex) = 612
                    _pageHeights(_formatIndex) = 1008
                Case Else
                    _pageWidths(_formatIndex) = 595
                    _pageHeights(_formatIndex) = 842
            End Select
        End Sub
        Public ReadOnly Property PDFPageNumber As Integer
            Get
                Return _pageNumber
            End Get
        End Property
        ''' <summary>
        ''' The count includes the unused slot 0, hence the −1. WritePages grows _pageContents to
        ''' one slot per page, so after PDFEndDoc this is the page count; before that, the array
        ''' still has the size PDFBeginDoc gave it.
        ''' </summary>
        Public ReadOnly Property PDFNbPage As Integer
            Get
                '/// Get the number of page in document *use only after ::PDFEndDoc
                Return _pageContents.Count - 1
            End Get
        End Property
        ''' <summary>
        ''' Sets both the name and the path that PDFEndDoc writes to. PDFEndDoc opens the file by
        ''' FileName when PDFView is set.
        ''' </summary>
        Public Property FileName As String  'Set the name file
            Get
                Return _fileName
            End Get
            Set(Value As String)
                _fileName = Value
                _filePath = Value
            End Set
        End Property
        ''' <summary>
        ''' In points, for the current format slot. Setting it changes only that slot.
        ''' </summary>
        Public Property PDFPageHeight As Double  'Get Page Height whitout scale
            Get
                '/// Get the height page of the current page
                Return _pageHeights(_formatIndex)
            End Get
            Set(Value As Double)
                _pageHeights(_formatIndex) = Value
            End Set
        End Property
        Public Property PDFPageWidth As Double  'Get Page Width whitout scale
            Get
                '/// Get the width page of the current page
                Return _pageWidths(_formatIndex)
            End Get
            Set(Value As Double)
                _pageWidths(_formatIndex) = Value
            End Set
        End Property
        ''' <summary>
        ''' Page width in user units, rounded to 4 places: 595.28 / 28.3465 = 21.0 for A4 in
        ''' centimetres.
        ''' </summary>
        Public ReadOnly Property PDFGetPageWidth_OnScale As Double
            Get
                '/// Get the width page of the current page "ON SCALE"
                Return Math.Round(_pageWidths(_formatIndex) / _scale, 4)
            End Get
        End Property
        Public ReadOnly Property PDFGetPageHeight_OnScale As Double
            Get
                '/// Get the height page of the current page "ON SCALE"
                Return Math.Round(_pageHeights(_formatIndex) / _scale, 4)
            End Get
        End Property
        ''' <summary>
        ''' CInt rounds to the nearest whole unit, with halves going to the even number, so 2.5
        ''' reads as 2.
        ''' </summary>
        Public ReadOnly Property PDFGetX As Integer
            Get
                '/// Get current X sizing.
                Return CInt(_currentX)
            End Get
        End Property
        Public ReadOnly Property PDFGetY As Integer
            Get
                '/// Get current Y sizing.
                Return CInt(_currentY)
            End Get
        End Property
        Public Sub SetDrawMode(ByVal Value As PDFDrawMd)
            '/// Set the actual drawing mode
            Select Case Value
                Case PDFDrawMd.DRAW_DRAW
                    _drawMode = "D"
                Case PDFDrawMd.DRAW_DRAWBORDER
                    _drawMode = "DB"
                Case Else
                    _drawMode = String.Empty
            End Select
        End Sub
        ''' <summary>
        ''' An empty string gives black; otherwise HtmlToColor reads six characters as red, green
        ''' and blue pairs. The tag passed to ColorToPdf shares a branch with SetDrawColor's tag, so
        ''' text and draw colors get the same operator suffix.
        ''' </summary>
        Public Sub SetTextColor(ByVal ColorHtml As String)
            '/// Set Text color argument  Ex: ColorHtml = "FFFFFF"
            Dim Color As RgbColor

            If ColorHtml.Length = 0 Then
                Color = PDFtoColorArgb(0)
            Else
                Color = HtmlToColor(ColorHtml)
            End If

            _textColor = ColorToPdf(Color, StringLookup.nw(-1217740818))
        End Sub
        ''' <summary>
        ''' Expects 0 to &amp;HFFFFFF in the 0xBBGGRR layout of PDFColorValue. PDFtoColorArgb
        ''' converts with CByte, which throws when a channel computes above 255 or below 0, as it
        ''' does for negative values.
        ''' </summary>
        Public Sub SetTextColor(ByVal ColorArgb As Integer)
            '/// Set Text color argument  Ex: ColorArgb = Color.Black.ToArgb
            Dim Color As RgbColor = PDFtoColorArgb(ColorArgb)
            _textColor = ColorToPdf(Color, StringLookup.nw(-1217740818))
        End Sub
        ''' <summary>
        ''' Channels are expected from 0 to 255. ColorToPdf writes each one over 255 with three
        ''' decimals, so 255, 128, 0 becomes 1, 0.502, 0.
        ''' </summary>
        Public Sub SetTextColor(ByVal R As Integer, ByVal G As Integer, ByVal B As Integer)
            '/// Set Text color argument  Ex: R = 255  G = 255  B = 255
            Dim Color As RgbColor

            Color._red = R
            Color._green = G
            Color._blue = B
            _textColor = ColorToPdf(Color, StringLookup.nw(-1217740818))
        End Sub

        Public ReadOnly Property TextColor As String
            Get
                '/// Get Text color argument
                Return _textColorText
            End Get
        End Property

        ''' <summary>
        ''' Same conversion as SetTextColor, but the line tag selects ColorToPdf's other branch and
        ''' its different operator suffix.
        ''' </summary>
        Public Sub SetLineColor(ByVal ColorHtml As String)
            '/// Set Line color argument  Ex: ColorHtml = "FFFFFF"
            Dim Color As RgbColor

            If ColorHtml = String.Empty Then
                Color = PDFtoColorArgb(0)
            Else
                Color = HtmlToColor(ColorHtml)
            End If

            _lineColor = ColorToPdf(Color, StringLookup.nw(-1217725264))
        End Sub
        Public Sub SetLineColor(ByVal ColorArgb As Integer)
            '/// Set Line color argument  Ex: ColorArgb = Color.Black.ToArgb
            Dim Color As RgbColor = PDFtoColorArgb(ColorArgb)
            _lineColor = ColorToPdf(Color, StringLookup.nw(-1217725264))
        End Sub
        Public Sub SetLineColor(ByVal R As Integer, ByVal G As Integer, ByVal B As Integer)
            '/// Set Line color argument  Ex: R = 255  G = 255  B = 255
            Dim Color As RgbColor

            Color._red = R
            Color._green = G
            Color._blue = B
            _lineColor = ColorToPdf(Color, StringLookup.nw(-1217725264))
        End Sub

        Public ReadOnly Property PDFGetLineColor As String
            Get
                '/// Get Line color argument
                Return _lineColorText
            End Get
        End Property

        ''' <summary>
        ''' Draw color shares the text color's branch in ColorToPdf. PDFDrawLineHor and
        ''' PDFDrawLineVer also overwrite _drawColor from _lineColor.
        ''' </summary>
        Public Sub SetDrawColor(ByVal ColorHtml As String)
            '/// Set the drawing color Argument  Ex: ColorHtml = "FFFFFF"
            Dim Color As RgbColor

            If ColorHtml = String.Empty Then
                Color = PDFtoColorArgb(0)
            Else
                Color = HtmlToColor(ColorHtml)
            End If

            _drawColor = ColorToPdf(Color, StringLookup.nw(-1217725235))
        End Sub
        Public Sub SetDrawColor(ByVal ColorArgb As Integer)
            '/// Set the drawing color Argument  Ex: ColorArgb = Color.Black.ToArgb
            Dim Color As RgbColor = PDFtoColorArgb(ColorArgb)
            _drawColor = ColorToPdf(Color, StringLookup.nw(-1217725235))
        End Sub
        Public Sub SetDrawColor(ByVal R As Integer, ByVal G As Integer, ByVal B As Integer)
            '/// Set the drawing color Argument  Ex: R = 255  G = 255  B = 255
            Dim Color As RgbColor

            Color._red = R
            Color._green = G
            Color._blue = B
            _drawColor = ColorToPdf(Color, StringLookup.nw(-1217725235))
        End Sub

        Public ReadOnly Property DrawColor As String
            Get
                '/// Get the drawing color Argument
                Return _drawColorText
            End Get
        End Property

        ''' <summary>
        ''' Any value other than right, center and justified gives "L". "F" makes WriteCellLine
        ''' spread the words of each line with Tw.
        ''' </summary>
        Public Sub SetAlignment(ByVal Value As PDFAlignValue)
            '/// Set the text alignment
            Select Case Value
                Case PDFAlignValue.ALIGN_RIGHT
                    _alignment = "R"
                Case PDFAlignValue.ALIGN_CENTER
                    _alignment = "C"
                Case PDFAlignValue.ALIGN_FJUSTIFY
                    _alignment = "F"
                Case Else
                    _alignment = "L"
            End Select
        End Sub
        ''' <summary>
        ''' Only C, R and L pass through; justified ("F") and anything else read back as "L".
        ''' </summary>
        Public ReadOnly Property Alignment As String
            Get
                '/// Get the text alignment value
                Dim x As String
                Select Case _alignment
                    Case "C" : x = "C"
                    Case "R" : x = "R"
                    Case "L" : x = "L"
                    Case Else : x = "L"
                End Select
                Return x
            End Get
        End Property
        ''' <summary>
        ''' Converts _fontSize from points: 12 pt gives 4.233 mm or 0.4233 cm. PDFCell and
        ''' CalculaAlturaTextoPDF call it with UNIT_PT to get their line height.
        ''' </summary>
        Public ReadOnly Property PDFTextHeight(Optional ByVal str_Unite As PDFUnitStr = PDFUnitStr.UNIT_PT) As Double
            Get
                '/// Get the Text font size
                Dim k As Double
                Select Case str_Unite
                    Case PDFUnitStr.UNIT_PT : k = _fontSize
                    Case PDFUnitStr.UNIT_MM : k = _fontSize * 25.4 / 72
                    Case PDFUnitStr.UNIT_CM : k = _fontSize * 2.54 / 72
                    Case Else : k = _fontSize
                End Select
                Return k
            End Get
        End Property
        ''' <summary>
        ''' Stores the angle negated. PDFTextOut applies it through StartRotation to the next text
        ''' only and then clears it.
        ''' </summary>
        Public Sub SetRotation(ByVal Angle As Double)

            _rotation = -1 * Angle

        End Sub
        ''' <summary>
        ''' Each listed enum value maps to one code; the Else branch handles numeric values outside
        ''' the enum.
        ''' </summary>
        Public Sub SetBorder(ByVal Value As PDFBorderValue)
            '/// Set the border aspect of the cell
            _border = String.Empty
            Select Case Value
                Case PDFBorderValue.BORDER_ALL : _border = "1"
                Case PDFBorderValue.BORDER_NONE : _border = "0"
                Case PDFBorderValue.BORDER_TOP : _border = "T"
                Case PDFBorderValue.BORDER_BOTTOM : _border = "B"
                Case PDFBorderValue.BORDER_LEFT : _border = "L"
                Case PDFBorderValue.BORDER_RIGHT : _border = "R"
                Case Else
                    If InStr(1, CStr(Value), CStr(PDFBorderValue.BORDER_LEFT), CompareMethod.Text) Then _border = _border + "L"
                    If InStr(1, CStr(Value), CStr(PDFBorderValue.BORDER_RIGHT), CompareMethod.Text) Then _border = _border + "R"
                    If InStr(1, CStr(Value), CStr(PDFBorderValue.BORDER_TOP), CompareMethod.Text) Then _border = _border + "T"
                    If InStr(1, CStr(Value), CStr(PDFBorderValue.BORDER_BOTTOM), CompareMethod.Text) Then _border = _border + "B"
            End Select
        End Sub
        Public Property FillBackground As Boolean  'Fill the cell background
            Get
                Return _fillBackground
            End Get
            Set(value As Boolean)
                _fillBackground = value
            End Set
        End Property
        ''' <summary>
        ''' Gives the standard base font name for a family and style. Families other than Courier,
        ''' Symbol, Times and ZapfDingbats are treated as Helvetica.
        ''' </summary>
        Public ReadOnly Property ArquivoFonte(Optional ByVal vPDFFontTypeName As PDFCreatorFonts.PDFFontTypeName = PDFCreatorFonts.PDFFontTypeName.FONT_ARIAL, Optional ByVal vPDFFontStl As PDFFontStl = PDFFontStl.FONT_NORMAL) As String
            Get
                Dim fontFile As String
                If vPDFFontTypeName = PDFCreatorFonts.PDFFontTypeName.FONT_COURIER Then
                    If vPDFFontStl = PDFFontStl.FONT_ITALIC And vPDFFontStl = PDFFontStl.FONT_BOLD Then
                        fontFile = StringLookup.nw(-1217724641)
                    ElseIf vPDFFontStl = PDFFontStl.FONT_BOLD Then
                        fontFile = StringLookup.nw(-1217724615)
                    ElseIf vPDFFontStl = PDFFontStl.FONT_ITALIC Then
                        fontFile = StringLookup.nw(-1217724598)
                    Else
                        fontFile = "Courier"
                    End If
                ElseIf vPDFFontTypeName = PDFCreatorFonts.PDFFontTypeName.FONT_SYMBOL Then
                    fontFile = "Symbol"
                ElseIf vPDFFontTypeName = PDFCreatorFonts.PDFFontTypeName.FONT_TIMES Then
                    If vPDFFontStl = PDFFontStl.FONT_ITALIC And vPDFFontStl = PDFFontStl.FONT_BOLD Then
                        fontFile = StringLookup.nw(-1217724547)
                    ElseIf vPDFFontStl = PDFFontStl.FONT_BOLD Then
                        fontFile = StringLookup.nw(-1217724542)
                    ElseIf vPDFFontStl = PDFFontStl.FONT_ITALIC Then
                        fontFile = StringLookup.nw(-1217724523)
                    Else
                        fontFile = StringLookup.nw(-1217724506)
                    End If
                ElseIf vPDFFontTypeName = PDFCreatorFonts.PDFFontTypeName.FONT_ZAPFDINGBATS Then
                    fontFile = "ZapfDingbats"
                ElseIf vPDFFontStl = PDFFontStl.FONT_ITALIC And vPDFFontStl = PDFFontStl.FONT_BOLD Then
                    fontFile = StringLookup.nw(-1217724451)
                ElseIf vPDFFontStl = PDFFontStl.FONT_BOLD Then
                    fontFile = StringLookup.nw(-1217724423)
                ElseIf vPDFFontStl = PDFFontStl.FONT_ITALIC Then
                    fontFile = StringLookup.nw(-1217724916)
                Else
                    fontFile = "Helvetica"
                End If
                Return fontFile
            End Get
        End Property
        ''' <summary>
        ''' Points to user units: at the centimetre scale, 28.35 points gives 1.
        ''' </summary>
        Public Function CalcOnScale(ByVal Value As Double) As Double
            Return Value / _scale
        End Function
        ''' <summary>
        ''' User units to points: at the centimetre scale, 2 gives 56.69.
        ''' </summary>
        Public Function CalcOnScaleMM(ByVal Value As Double) As Double
            Return Value * _scale
        End Function
        ''' <summary>
        ''' A value of −1 for right or bottom copies left or top, so SetMargins(2, 3) gives right 2
        ''' and bottom 3.
        ''' </summary>
        Public Sub SetMargins(ByVal in_left As Integer, ByVal in_top As Integer, Optional in_right As Integer = -1, Optional in_bottom As Integer = -1)
            '/// Set page margin
            PDFLeftMargin() = in_left
            PDFTopMargin() = in_top
            If in_right = -1 Then in_right = in_left
            If in_bottom = -1 Then in_bottom = in_top
            PDFRightMargin() = in_right
            PDFBottomMargin() = in_bottom
        End Sub
        ''' <summary>
        ''' The argument is an Integer, so a fractional Y is rounded before it is stored.
        ''' </summary>
        Public Sub SetY(ByVal NewY As Integer)
            '/// Set current Y page sizing.
            _currentY = NewY
        End Sub
        Public ReadOnly Property DrawMode As String
            Get
                '/// Get the actual drawing mode
                Return _drawMode
            End Get
        End Property
        Public Sub SetLineWidth(ByVal Size As Double)
            _lineWidth = Size
        End Sub

        Public ReadOnly Property LineStyle As String
            Get
                Return _lineStyle
            End Get
        End Property
        Public ReadOnly Property LineWidth As Double
            Get
                Return _lineWidth
            End Get
        End Property

        ''' <summary>
        ''' Builds the dash array from lengths multiplied by _scale and truncated by Int, using the
        ''' scale in force at this call. At the centimetre scale DASH gives "[453 226] 0 d", since
        ''' 16 × 28.35 = 453.5 and 8 × 28.35 = 226.8.
        ''' </summary>
        Public Sub SetLineStyle(ByVal pLineStyle As PDFStyleLgn)
            ' *** *** *** Definir o Tipo de Linha Trassado *** *** ***
            _lineStyle = String.Empty
            Select Case pLineStyle
                Case PDFStyleLgn.pPDF_DASH
                    '16 * _scale = pontos
                    '8 * _scale = Espaçamento
                    _lineStyle = "[" & Int(16 * _scale) & " " & Int(8 * _scale) & "] 0 d"
                Case PDFStyleLgn.pPDF_DASHDOT
                    _lineStyle = "[" & Int(8 * _scale) & " " & Int(7 * _scale) & " " & Int(2 * _scale) & " " & Int(7 * _scale) & "] 0 d"
                Case PDFStyleLgn.pPDF_DASHDOTDOT
                    _lineStyle = "[" & Int(4 * _scale) & " " & Int(4 * _scale) & " " & Int(2 * _scale) & " " & Int(4 * _scale) & " " & Int(2 * _scale) & " " & Int(4 * _scale) & "] 0 d"
                Case PDFStyleLgn.pPDF_DOT
                    ' DOT uses on and off lengths of one unit each, giving "[28 28] 0 d" at the
                    ' centimetre scale.
                    _lineStyle = "[" & Int(_scale) & " " & Int(_scale) & "] 0 d"
                Case Else
                    _lineStyle = "[] 0 d"
            End Select
        End Sub
        ''' <summary>
        ''' Style name(s) matched by SetFont. Taken from the value, since the style values have several
        ''' names; BoldItalic gives both names.
        ''' </summary>
        Private Shared Function NomeEstilo(ByVal Estilo As PDFFontStl) As String
            Select Case Estilo
                Case PDFFontStl.FONT_ITALIC : Return "FONT_ITALIC"
                Case PDFFontStl.FONT_BOLD : Return "FONT_BOLD"
                Case PDFFontStl.FONT_UNDERLINE : Return "FONT_UNDERLINE"
                Case PDFFontStl.BoldItalic : Return "FONT_BOLD FONT_ITALIC"
                Case Else : Return "FONT_NORMAL"
            End Select
        End Function
        ''' <summary>
        ''' Builds the standard base font name from family and style, and remembers the family and
        ''' style file for width measurement. Style names are found with Contains, so a string
        ''' holding both bold and italic names sets both. Helvetica in italic gives
        ''' Helvetica-Oblique; Times in bold italic gives Times-BoldItalic. An empty FontStyleStr is
        ''' filled from FontStyle.
        ''' </summary>
        Public Sub SetFont(ByVal FontTypeName As PDFCreatorFonts.PDFFontTypeName, ByVal FontSize As Integer, Optional ByVal FontStyle As PDFFontStl = PDFFontStl.FONT_NORMAL, Optional ByVal FontStyleStr As String = "")
            '/// Set the font parameter * POSSIBLE COMBINATION = U, I, B, UI, UBI etc
            Dim ok As String

            If Trim(FontStyleStr) = String.Empty Then FontStyleStr = NomeEstilo(FontStyle)
            ok = String.Empty
            Select Case FontTypeName
                Case PDFCreatorFonts.PDFFontTypeName.FONT_COURIER
                    ok = "Courier"
                Case PDFCreatorFonts.PDFFontTypeName.FONT_TIMES
                    ok = "Times"
                Case PDFCreatorFonts.PDFFontTypeName.FONT_SYMBOL
                    ok = "Symbol"
                Case PDFCreatorFonts.PDFFontTypeName.FONT_ZAPFDINGBATS
                    ok = "ZapfDingbats"
                Case Else
                    ok = "Helvetica"
            End Select
            _italic = FontStyleStr.Contains(NomeEstilo(PDFFontStl.FONT_ITALIC))
            _bold = FontStyleStr.Contains(NomeEstilo(PDFFontStl.FONT_BOLD))
            _fontFamily = ok
            _underline = FontStyleStr.Contains(NomeEstilo(PDFFontStl.FONT_UNDERLINE))
            ' Italic only: Times takes the Italic suffix and every other family the Oblique one,
            ' Symbol and ZapfDingbats included, since only Times is tested.
            If _italic AndAlso Not _bold Then
                If ok = "Times" Then
                    ok = "Times-Italic"
                Else
                    ok = ok & "-Oblique"
                End If
            End If
            If _italic AndAlso _bold Then
                If ok = "Times" Then
                    ok = ok & "-BoldItalic"
                Else
                    ok = ok & "-BoldOblique"
                End If
            End If
            If Not _italic AndAlso _bold Then
                ok = ok & "-Bold"
            End If
            ' Plain Times needs its own suffix; the other families keep the bare family name.
            If Not _italic AndAlso Not _bold AndAlso ok = "Times" Then
                ok = ok & StringLookup.nw(-1217724742)
            End If
            _fontName = ok
            _fontType = FontTypeName
            _fontIndex = _fontCounter
            _fontSize = FontSize
            '// Ajusta o arquivo das fontes
            If FontStyleStr = NomeEstilo(PDFFontStl.FONT_UNDERLINE) Then
                ' Only an exact single style name selects the italic or bold metrics file.
                ' Combinations and underline are measured with the normal file.
                _fontFile = PDFCreatorFonts.PDFFontesArquivos.PDF_FONT_NORMAL
            ElseIf FontStyleStr = NomeEstilo(PDFFontStl.FONT_ITALIC) Then
                _fontFile = PDFCreatorFonts.PDFFontesArquivos.PDF_FONT_ITALIC
            ElseIf FontStyleStr = NomeEstilo(PDFFontStl.FONT_BOLD) Then
                _fontFile = PDFCreatorFonts.PDFFontesArquivos.PDF_FONT_BOLD
            Else
                _fontFile = PDFCreatorFonts.PDFFontesArquivos.PDF_FONT_NORMAL
            End If

            ' Counts SetFont calls; _fontIndex keeps the value from before the increment.
            _fontCounter += 1
        End Sub
        ''' <summary>
        ''' The shape spans X to X + rx and Y to Y + ry, a bounding box whose top-left corner is X,
        ''' Y. It is drawn as four Bézier arcs starting at the left midpoint, and ry = 0 makes it
        ''' round.
        ''' </summary>
        Public Sub PDFDrawEllipse(ByVal X As Double, ByVal Y As Double, ByVal rx As Double, Optional ByVal ry As Double = 0, Optional ByVal URLLink As String = "")
            '// draws an ellipse  centered at point (x0, y0), having two radii rx (horizontal) and ry (vertical). The style borders can be drawn, filled or both.
            Dim Str As String = String.Empty
            If ry = 0 Then ry = rx
            ' "D" strokes with the draw color (S), "DB" fills and strokes with the draw and line
            ' colors (B), and empty writes the line color with "n", which ends the path unpainted.
            Select Case _drawMode
                Case "D"
                    AppendLine(_pageBuffer, _drawColor)
                    Str = "S"
                Case "DB"
                    AppendLine(_pageBuffer, _drawColor)
                    AppendLine(_pageBuffer, _lineColor)
                    Str = "B"
                Case String.Empty
                    AppendLine(_pageBuffer, _lineColor)
                    Str = "n"
            End Select
            ' In the arcs below, the 11/20 factor puts each control point 0.55 of a half-axis from
            ' the arc end, close to the usual Bézier circle factor of about 0.5523. For X = 0, Y =
            ' 0, rx = 4, ry = 2 the path starts at (0, 1) and passes (2, 0), (4, 1) and (2, 2) in
            ' user units before the flip.
            AppendLine(_pageBuffer, LineStyle)
            '/// first point
            AppendLine(_pageBuffer, FormatValue(X * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - (Y + ry / 2) * _scale, 2) & " m ")
            '/// first arc
            AppendLine(_pageBuffer, FormatCurve(X * _scale, _pageHeights(_formatIndex) - (Y + ry / 2 - ry / 2 * 11 / 20) * _scale, (X + rx / 2 - rx / 2 * 11 / 20) * _scale, _pageHeights(_formatIndex) - Y * _scale, (X + rx / 2) * _scale, _pageHeights(_formatIndex) - Y * _scale))
            '/// second arc
            AppendLine(_pageBuffer, FormatCurve((X + rx / 2 + rx / 2 * 11 / 20) * _scale, _pageHeights(_formatIndex) - Y * _scale, (X + rx) * _scale, _pageHeights(_formatIndex) - (Y + ry / 2 - ry / 2 * 11 / 20) * _scale, (X + rx) * _scale, _pageHeights(_formatIndex) - (Y + ry / 2) * _scale))
            '/// third arc
            AppendLine(_pageBuffer, FormatCurve((X + rx) * _scale, _pageHeights(_formatIndex) - (Y + ry / 2 + ry / 2 * 11 / 20) * _scale, (X + rx / 2 + rx / 2 * 11 / 20) * _scale, _pageHeights(_formatIndex) - (Y + ry) * _scale, (X + rx / 2) * _scale, _pageHeights(_formatIndex) - (Y + ry) * _scale))
            '/// fourth arc
            AppendLine(_pageBuffer, FormatCurve((X + rx / 2 - rx / 2 * 11 / 20) * _scale, _pageHeights(_formatIndex) - (Y + ry) * _scale, X * _scale, _pageHeights(_formatIndex) - (Y + ry / 2 + ry / 2 * 11 / 20) * _scale, X * _scale, _pageHeights(_formatIndex) - (Y + ry / 2) * _scale))
            '/// Draws
            AppendLine(_pageBuffer, FormatValue(LineWidth * _scale, 2) & " w " & " " & Str)
            '/// Add a link in the text if there is any one
            SetTextColor(PDFColorValue.COLOR_WHITE)
            '/// * Enabled Wite color 
            _linkText = StringLookup.nw(-1217724716)
            ' The text color has just been set to white, and the ellipse does not set it back, so
            ' later text stays white until SetTextColor is called again. A link is added only when
            ' URLLink is not empty.
            _linkMode = "1"
            AddTextLink(URLLink, "1", Int(X - rx / 2), Int(Y + ry / 2 - ry / 2 * 11 / 20))
            _linkMode = String.Empty
            '/// Display the last position of X and Y
            _currentX = X
            ' Leaves the current position at the left edge, at the vertical middle.
            _currentY = (Y + ry / 2)

        End Sub
        ''' <summary>
        ''' Six numbers and "c": two control points and the end point of a cubic Bézier from the
        ''' current point, each written with two decimals.
        ''' </summary>
        Private Function FormatCurve(ByVal p1 As Double, ByVal p2 As Double, ByVal p3 As Double, ByVal p4 As Double, ByVal p5 As Double, ByVal p6 As Double) As String
            Dim x As String
            x = FormatValue(p1, 2) & " " & FormatValue(p2, 2) & " " & FormatValue(p3, 2) & " " & FormatValue(p4, 2) & " " & FormatValue(p5, 2) & " " & FormatValue(p6, 2) & " c"
            Return x
        End Function
        ''' <summary>
        ''' Only the first array is read, as x, y pairs, and the path returns to the first point to
        ''' close the shape. {0, 0, 10, 0, 10, 5} gives 3 points: lines to (10, 0) and (10, 5), then
        ''' back to (0, 0). Unlike the other shapes, it leaves the current position unchanged.
        ''' </summary>
        Public Sub PDFDrawPolygon(ByVal ParamArray pParam As Double()())
            ' parameter--> x ,  y ,   x1 ,  y1 ,   x2 ,  x2 etc
            '// draws a polygon whose edges are described by an array of points
            Dim i As Integer
            Dim Str As String = String.Empty
            Dim points As Double = (UBound(pParam(0)) + 1) / 2
            Select Case _drawMode
                Case "D"
                    AppendLine(_pageBuffer, _drawColor)
                    Str = "S"
                Case "DB"
                    AppendLine(_pageBuffer, _drawColor)
                    AppendLine(_pageBuffer, _lineColor)
                    Str = "B"
                Case String.Empty
                    AppendLine(_pageBuffer, _lineColor)
                    Str = "n"
            End Select
            ' q and Q save and restore the graphics state, so the dash pattern and colors set
            ' inside do not carry into later drawing.
            AppendLine(_pageBuffer, "q")
            AppendLine(_pageBuffer, LineStyle)
            '/// Start PolyLine
            MoveTo(pParam(0)(0), pParam(0)(1))
            ' Steps over the even indexes from 2; each is the x of one pair.
            For i = 2 To (points * 2 - 1)
                If (i Mod 2 = 0) Then
                    LineTo(pParam(0)(i), pParam(0)(i + 1))
                End If
            Next
            LineTo(pParam(0)(0), pParam(0)(1))
            '/// Draws
            AppendLine(_pageBuffer, FormatValue(LineWidth * _scale, 2) & " w " & " " & Str)
            '/// End sequence serie
            AppendLine(_pageBuffer, "Q")
        End Sub
        ''' <summary>
        ''' Both helpers flip Y: a point Y units below the top edge sits at page height − Y × _scale
        ''' points.
        ''' </summary>
        Private Sub MoveTo(ByVal X As Double, ByVal Y As Double)
            AppendLine(_pageBuffer, FormatValue((X) * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - Y * _scale, 2) & " m ")
        End Sub
        Private Sub LineTo(ByVal X As Double, ByVal Y As Double)
            AppendLine(_pageBuffer, FormatValue((X) * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - (Y) * _scale, 2) & " l ")
        End Sub

        ''' <summary>
        ''' Sets _drawColor from _lineColor by swapping its final operator letters for the stroke
        ''' form, so "0 0 1 rg" becomes "0 0 1  RG". The stroke here still uses _lineColor; the new
        ''' _drawColor is what later shapes and cells use.
        ''' </summary>
        Public Sub PDFDrawLineHor(ByVal X As Double, ByVal Y As Double, ByVal W As Double)
            '// draw a Horizontal Line with width equal the length.
            If Right(_lineColor, 3) = " rg" Then
                _drawColor = Left(_lineColor, Len(_lineColor) - 2) & " RG"
            Else
                _drawColor = Left(_lineColor, Len(_lineColor) - 1) & " G"
            End If
            AppendLine(_pageBuffer, "q")
            AppendLine(_pageBuffer, LineStyle)
            AppendLine(_pageBuffer, FormatValue(X * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - Y * _scale, 2) & " m ")
            AppendLine(_pageBuffer, FormatValue((X + W) * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - Y * _scale, 2) & " l ")
            AppendLine(_pageBuffer, _lineColor)
            AppendLine(_pageBuffer, FormatValue(LineWidth * _scale, 2) & " w S")
            AppendLine(_pageBuffer, "Q")
            '/// Display the last position of X and Y
            _currentX = X + W
            ' The current position ends at the right end of the line.
            _currentY = Y
        End Sub
        Public Sub PDFDrawLineVer(ByVal X As Double, ByVal Y As Double, ByVal h As Double)
            '// draw a vertical Line with height equal the length.
            If Right(_lineColor, 3) = " rg" Then
                _drawColor = Left(_lineColor, Len(_lineColor) - 2) & " RG"
            Else
                _drawColor = Left(_lineColor, Len(_lineColor) - 1) & " G"
            End If
            AppendLine(_pageBuffer, "q")
            AppendLine(_pageBuffer, LineStyle)
            AppendLine(_pageBuffer, FormatValue(X * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - Y * _scale, 2) & " m ")
            AppendLine(_pageBuffer, FormatValue(X * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - (Y + h) * _scale, 2) & " l ")
            AppendLine(_pageBuffer, _lineColor)
            AppendLine(_pageBuffer, FormatValue(LineWidth * _scale, 2) & " w S")
            AppendLine(_pageBuffer, "Q")
            '/// Display the last position of X and Y
            _currentX = X
            _currentY = Y + h
        End Sub

        Public Sub PDFDrawLine(ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double)
            AppendLine(_pageBuffer, "q")
            AppendLine(_pageBuffer, LineStyle)
            AppendLine(_pageBuffer, FormatValue(X1 * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - Y1 * _scale, 2) & " m ")
            AppendLine(_pageBuffer, FormatValue(X2 * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - Y2 * _scale, 2) & " l ")
            AppendLine(_pageBuffer, _lineColor)
            AppendLine(_pageBuffer, FormatValue(LineWidth * _scale, 2) & " w S")
            AppendLine(_pageBuffer, "Q")
            '/// Display the last position of X and Y
            If X1 > X2 Then
                _currentX = X1
            Else
                _currentX = X2
            End If
            If Y1 > Y2 Then
                _currentY = Y1
            Else
                _currentY = Y2
            End If
        End Sub
        ''' <summary>
        ''' X, Y is the top-left corner. "re" gets a negative height because PDF Y grows upward: at
        ''' the centimetre scale on A4, X = 1, Y = 2, W = 3, h = 1 gives 28.35 785.2 85.04 -28.35.
        ''' </summary>
        Public Sub PDFDrawRectangle(ByVal X As Double, ByVal Y As Double, ByVal W As Double, ByVal h As Double, Optional ByVal URLLink As String = "")
            ' draws a rectangle whose upper-left corner is at point (x, y) and lower-right corner is at point (x+w, y+h). 
            Dim Str As String = String.Empty
            AppendLine(_pageBuffer, "q")
            ' Same color and paint choice as the ellipse, except that "D" uses its own operator
            ' string.
            Select Case _drawMode
                Case "D"
                    AppendLine(_pageBuffer, _drawColor)
                    Str = StringLookup.nw(-1217725992)
                Case "DB"
                    AppendLine(_pageBuffer, _drawColor)
                    AppendLine(_pageBuffer, _lineColor)
                    Str = "B"
                Case String.Empty
                    AppendLine(_pageBuffer, _lineColor)
                    Str = "n"
            End Select
            AppendLine(_pageBuffer, LineStyle)
            AppendLine(_pageBuffer, FormatValue(LineWidth * _scale, 2) & " w S")
            AppendLine(_pageBuffer, FormatValue(X * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - Y * _scale, 2) & " " & FormatValue(W * _scale, 2) & " " & FormatValue(-1 * h * _scale, 2) & " re " & Str)
            '/// Add a link in the text if there is any one
            With TextColor
                SetTextColor(PDFColorValue.COLOR_WHITE)
                '/// * Enabled Wite color 
                _linkText = StringLookup.nw(-1217724716)
                ' Link mode "-1" sizes the link by the rectangle's width and places it 5 units in
                ' from the left edge, at the vertical middle. A link is added only when URLLink is
                ' not empty.
                _linkMode = "-1"
                _linkWidth = CInt(W)
                AddTextLink(URLLink, "-1", Int(X + 5), Int(Y + h / 2))
                AppendLine(_pageBuffer, " Q")
            End With
            _linkMode = String.Empty
            '/// Display the last position of X and Y
            _currentX = X
            _currentY = (Y + h)
            ' The text color ends as black, whatever it was before the call.
            SetTextColor(PDFColorValue.COLOR_BLACK)
        End Sub
        ''' <summary>
        ''' Pads the input on the left and keeps its last six characters. CByte then converts
        ''' characters 1–2, 3–4 and 5–6 into red, green and blue, and throws on a pair it cannot
        ''' read. For "FF8000" the pairs are FF, 80 and 00.
        ''' </summary>
        Private Function HtmlToColor(ByVal sHtmlColor As String) As RgbColor
            '/// Convert color Html to Color Argb
            Dim z2 As String = Right(StringLookup.nw(-1217726449) & sHtmlColor, 6)
            HtmlToColor._red = CByte(StringLookup.nw(-1217726438) & Mid(z2, 1, 2))
            HtmlToColor._green = CByte(StringLookup.nw(-1217726438) & Mid(z2, 3, 2))
            HtmlToColor._blue = CByte(StringLookup.nw(-1217726438) & Mid(z2, 5, 2))
        End Function
        ''' <summary>
        ''' Divides each channel by 255, formats it to three decimals and replaces commas in the
        ''' result. The tag picks the suffix: the text and draw tags share one branch, and the line
        ''' tag has the other. Any other tag returns an empty string, and an empty _textColor makes
        ''' PDFTextOut write no color.
        ''' </summary>
        Private Function ColorToPdf(ByVal Color As RgbColor, ByVal m_type As String) As String
            '/// Convert Color Argb to the PDF color command
            Dim retval As String
            Dim R As Integer = Color._red, G As Integer = Color._green, B As Integer = Color._blue
            retval = String.Empty
            Select Case m_type
                Case StringLookup.nw(-1217740818), StringLookup.nw(-1217725235)   'Fore color & Draw color
                    retval = Replace(Formatacao.Formata_Numeros((R / 255).ToString, 3, False, String.Empty), ",", StringLookup.nw(-1217745651)) & " " & Replace(Formatacao.Formata_Numeros((G / 255).ToString, 3, False, String.Empty), ",", StringLookup.nw(-1217745651)) & " " & Replace(Formatacao.Formata_Numeros((B / 255).ToString, 3, False, String.Empty), ",", StringLookup.nw(-1217745651)) & StringLookup.nw(-1217726443)
                Case StringLookup.nw(-1217725264)  'Back color
                    retval = Replace(Formatacao.Formata_Numeros((R / 255).ToString, 3, False, String.Empty), ",", StringLookup.nw(-1217745651)) & " " & Replace(Formatacao.Formata_Numeros((G / 255).ToString, 3, False, String.Empty), ",", StringLookup.nw(-1217745651)) & " " & Replace(Formatacao.Formata_Numeros((B / 255).ToString, 3, False, String.Empty), ",", StringLookup.nw(-1217745651)) & StringLookup.nw(-1217726417)
            End Select
            Return retval
        End Function
        ''' <summary>
        ''' Draws the link text and registers a clickable rectangle for it. For image, ellipse,
        ''' rectangle and cell links, PDFTextOut is given an empty string, so only the surrounding
        ''' operators are written; plain links draw str_Text. The target defaults to the text.
        ''' </summary>
        Public Sub PDFLink(ByVal X As Double, ByVal Y As Double, ByVal str_Text As String, Optional ByVal str_Link As String = "")
            _linkIndent = 0
            AppendLine(_pageBuffer, "q")
            ' Turns underlining on for this PDFTextOut call; PDFTextOut clears it again.
            _underline = True
            Dim StrW As Integer, StrH As Integer
            If _isImageLink Then
                SetTextColor(PDFColorValue.COLOR_BLUE)
                '/// Draw the text and get width and height of the text 
                StrW = CInt(_imageWidth)
                StrH = CInt(_imageHeight)
                PDFTextOut(String.Empty, X, Y)
            Else
                Select Case _linkMode
                    Case "1"
                        '/// Get width and height of the string 
                        StrW = PDFGetStringWidth(_linkText, _fontType, _fontFile, _fontSize)
                        StrH = _fontSize
                        '/// Draw the text 
                        PDFTextOut(String.Empty, X, Y)
                    Case "-1"
                        '/// Get width and height of the string 
                        StrW = _linkWidth
                        StrH = Int(_fontSize)
                        '/// Draw the text 
                        PDFTextOut(String.Empty, X, Y)
                    Case "0"
                        '/// Get width and height of the string 
                        StrW = PDFGetStringWidth(_linkText, _fontType, _fontFile, _fontSize)
                        StrH = _fontSize
                        '/// Draw the text 
                        PDFTextOut(String.Empty, X, Y)
                    Case Else
                        '/// Get width and height of the string 
                        StrW = PDFGetStringWidth(str_Text, _fontType, _fontFile, _fontSize)
                        StrH = _fontSize
                        '/// Draw the text 
                        PDFTextOut(str_Text, X, Y)
                End Select
            End If
            ' Reset so that the next PDFTextOut is not treated as part of a link.
            _isImageLink = False
            _underline = False
            _linkMode = String.Empty
            '/// Test if this is an external file or an internal link ====>
            If str_Link = String.Empty Then str_Link = str_Text
            AddLink(X, Y, StrW, StrH, str_Text, str_Link)
            AppendLine(_pageBuffer, "Q")
        End Sub
        ''' <summary>
        ''' Stores the target and a rectangle in PDF points for the current page. At the centimetre
        ''' scale on A4, X = 2, Y = 3 gives x = 56.69 and top y = 841.89 − 85.04 = 756.85.
        ''' _pageLinkCounts keeps the latest _linkCount, which is the page total because PDFNewPage
        ''' resets the counter.
        ''' </summary>
        Private Sub AddLink(ByVal X As Double, ByVal Y As Double, ByVal W As Integer, ByVal h As Integer, ByVal txt As String, ByVal link As String)
            '/// Put a link on the page
            _linkCount += 1
            ReDim Preserve _linkTexts(_linkCount)
            Dim pl As TextItem
            pl._pageNumber = _pageNumber
            pl._yPosition = Y
            pl._text = link
            _linkTexts(_linkCount) = pl

            Dim pa As LinkArea
            pa._x = X * _scale
            pa._y = _pageHeights(_formatIndex) - Y * _scale
            pa._width = W * _scale
            pa._height = h * _scale
            If link.Length > 0 Then
                pa._url = link
            Else
                pa._url = txt
            End If

            ' The page and link indexes must stay within the 0 to 1000 bounds that _links was
            ' created with.
            _links(_pageNumber, _linkCount) = pa
            ' Grows the per-page arrays to the current page while keeping earlier pages' values.
            ReDim Preserve _pageHasLinks(_pageNumber)
            ReDim Preserve _pageLinkCounts(_pageNumber)
            _pageHasLinks(_pageNumber) = True
            _pageLinkCounts(_pageNumber) = _linkCount
        End Sub
        ''' <summary>
        ''' Writes a cm matrix that rotates by Angle and moves the origin to X, Y in points.
        ''' PDFTextOut writes no Td in this case, so the text starts at that origin. For
        ''' SetRotation(90), the stored −90° rounds cos to 0 and sin to −1, so the matrix is 0 1 −1
        ''' 0 cx cy.
        ''' </summary>
        Private Sub StartRotation(ByVal Angle As Double, ByVal X As Double, ByVal Y As Double)
            ' Start a rotation
            If Angle <> 0 Then
                ' Convert degre to radiant (rad = deg*2*PI/360 )
                Angle = Angle * 3.1416 / 180
                Dim s As Double
                ' Init angle values. Rounded to the five places written below, so a value next to
                ' zero, such as the cosine of 90 degrees, is not passed on in E notation.
                Dim c As Double = Math.Round(Math.Cos(Angle), 5)
                s = Math.Round(Math.Sin(Angle), 5)
                ' Prepare XY points of Rotation
                Dim cx As Double = X * _scale
                Dim cy As Double = _pageHeights(_formatIndex) - Y * _scale
                ' Prepare parameters of angle .
                AppendLine(_pageBuffer, FormatValue(c, 5) & " " & FormatValue(-1 * s, 5) & " " & FormatValue(s, 5) & " " & FormatValue(c, 5) & " " & FormatValue(cx, 2) & " " & FormatValue(cy, 2) & " cm")
            End If
            ' Set even when Angle is 0.
            _rotationActive = True
        End Sub

        ''' <summary>
        ''' Writes one line of text at X, Y (user units, Y from the top) in the current font, size
        ''' and color, with an optional underline and the pending rotation. It then moves the
        ''' current position past the text.
        ''' </summary>
        Public Sub PDFTextOut(ByVal str_Text As String, Optional ByVal X As Double = 0, Optional ByVal Y As Double = 0)
            Dim ZFontCount As Integer
            Dim currenFont As String
            ' The four Replace calls rewrite characters before the text goes inside the "( … )"
            ' string literal; ")" is one of them, since it would end the literal. The first two
            ' run in sequence, so the second also rewrites what the first produced.
            Dim str_TextOUT As String = Replace(str_Text, StringLookup.nw(-1217745893), StringLookup.nw(-1217742960))
            str_TextOUT = Replace(str_TextOUT, StringLookup.nw(-1217742960), StringLookup.nw(-1217756205))
            str_TextOUT = Replace(str_TextOUT, StringLookup.nw(-1217748318), StringLookup.nw(-1217726366))
            str_TextOUT = Replace(str_TextOUT, ")", StringLookup.nw(-1217726339))
            currenFont = String.Empty
            '/// Verify the paramter used 
            If X = 0 Then X = _currentX
            ' A 0 for X or Y means "use the current position", so 0 itself cannot be requested.
            If Y = 0 Then Y = _currentY
            ' get Font selected or base Font if it is the same
            If _fontName = String.Empty Then
                '// Si pas de fonts select, chosir la police de base
                ZFontCount = 1
            Else
                ' The resource number is the matching position in _fontNames plus one. If no name
                ' matches, ZFontCount keeps its default of 0.
                For i As Integer = 0 To UBound(_fontNames)
                    If LCase(_fontNames(i)) = LCase(_fontName) Then
                        ZFontCount = i + 1
                        Exit For
                    End If
                Next
            End If
            ' A size of 0 is replaced by 10, and the 10 is kept for later calls.
            If _fontSize = 0 Then _fontSize = 10
            If _textColor <> String.Empty Then AppendLine(_pageBuffer, "" & _textColor & " ")
            ' The underline command is built now, before any text operators, and written after the
            ' text.
            If _underline = True Then currenFont = UnderlineCommand(False, str_Text, CDbl(X * _scale), CDbl(Y * _scale))
            AppendLine(_pageBuffer, StringLookup.nw(-1217726321))
            AppendLine(_pageBuffer, "BT ")
            ' Without rotation, Td places the start of the baseline at (X + left margin) × _scale
            ' and at page height − Y × _scale. X = 2, Y = 3 with a 1 cm margin gives 85.04 and
            ' 756.85 on A4.
            If _rotation = 0 Then
                '/// Write the text If no rotation is used
                AppendLine(_pageBuffer, FormatValue((X + PDFLeftMargin) * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - Y * _scale, 2) & " Td ")
            Else
                '/// Now it is possible to start rotation
                StartRotation(_rotation, X, Y)
                ' The rotation applies once; the next text is upright unless SetRotation is called
                ' again.
                _rotation = 0
            End If
            '/// Selected for the current font and Font Size 
            AppendLine(_pageBuffer, "/F" & ZFontCount & " " & FormatValue(_fontSize, 2) & " Tf ")
            '/// Write the text
            AppendLine(_pageBuffer, StringLookup.nw(-1217748318) & str_TextOUT & ") ] TJ ET")
            ' In both branches the underline is written after Q; only the colored branch opens a
            ' new q afterwards.
            If _textColor <> String.Empty Then
                AppendLine(_pageBuffer, "Q")
                If _underline = True Then AppendLine(_pageBuffer, currenFont)
                AppendLine(_pageBuffer, "q")
            Else
                AppendLine(_pageBuffer, "Q")
                If _underline = True Then AppendLine(_pageBuffer, currenFont)
            End If
            AppendLine(_pageBuffer, StringLookup.nw(-1217726251))
            _underline = False
            '/// Display the last position of X and Y
            _currentX = X + PDFGetStringWidth(str_Text, _fontType, _fontFile, _fontSize)
            ' X advances by the measured width and Y by the font size, each added to the user-unit
            ' position as it is.
            _currentY = (Y + _fontSize)
        End Sub
        ''' <summary>
        ''' Width of one reference string, rounded to 4 places. The wrap tests add it to the running
        ''' width, so lines break one character early.
        ''' </summary>
        Public Function Largura1Caracter() As Double
            Return Math.Round(PDFGetStringWidth(StringLookup.nw(-1217745651), _fontType, _fontFile, _fontSize), 4)
        End Function
        ''' <summary>
        ''' Writes text into a cell of width W at X, Y, wrapping on explicit breaks and on width,
        ''' and sends each line with its share of the border to WriteCellLine. Each line is dLargLin
        ''' high; h is reduced by the cell margin but not used for the layout.
        ''' </summary>
        Public Sub PDFCell(ByVal str_Text As String, ByVal X As Double, ByVal Y As Double, ByVal W As Double, ByVal h As Double, Optional ByVal URLLink As String = "", Optional ByVal dLineTextHeight As Double = 0)
            '/// Writes text in a rectangle area and breaks automatically.
            Dim PrevNbWordInString As Boolean, m As Boolean

            ' Empty text becomes a single space, so an empty cell still draws its frame and takes
            ' one line.
            If str_Text = String.Empty Then
                str_Text = " " 'the default sizing of a empty cell is 1 Column.
            Else
                ' Replaces the string that AppendLine ends lines with by the character the loop
                ' treats as an explicit break.
                str_Text = Replace(str_Text, StringLookup.nw(-1217746913), StringLookup.nw(-1217746922))
            End If
            Dim si As Integer, sl As Integer
            Dim ColorBack As String, StrFraction As String
            Dim oldY As Double
            Dim sep As Integer, sb As Integer
            Dim dLargLin As Double, cw As Double
            Dim strLenght As Integer
            Dim OldW As Double
            Dim currenFont As Boolean = True
            ' Line height in points: the caller's value if given, otherwise the font size.
            If dLineTextHeight > 0 Then
                dLargLin = dLineTextHeight
            Else
                dLargLin = PDFTextHeight(PDFUnitStr.UNIT_PT)
            End If
            OldW = W
            '// Init Y position
            oldY = Y + PDFCellMargin
            h = h - PDFCellMargin
            Dim c As String, StrFractionBK As String

            '///********************************************
            '/// Calculate temp width of the sentence
            '///********************************************
            Dim TailTEXT As Double = Math.Round(W * _scale - PDFCellMargin * 2, 4)
            ' TailTEXT, set just above, is the usable width in points: W × _scale less the cell
            ' margin on both sides. W = 5 cm with a margin of 3 gives 141.73 − 6 = 135.73.
            strLenght = Len(str_Text)
            If strLenght > 0 And Right(str_Text, strLenght - 1) = StringLookup.nw(-1217746913) Then strLenght -= 1

            StrFraction = String.Empty
            ' StrFractionBK keeps the caller's border. StrFraction is the border for the first
            ' line, and ColorBack the border for the lines after it.
            StrFractionBK = _border
            ' A full frame gives "1" for the first line and "S" for later lines; the bottom is
            ' added to the last line after the loop.
            If _border = "1" Or Val(_border) = 1 Then
                StrFraction = "1"
                ColorBack = "S"
            Else
                ColorBack = String.Empty
                If InStr(1, _border, "L", CompareMethod.Text) Then
                    ColorBack &= CStr(PDFBorderValue.BORDER_LEFT)
                End If
                If InStr(1, _border, "R", CompareMethod.Text) Then
                    ColorBack &= CStr(PDFBorderValue.BORDER_RIGHT)
                End If
                If InStr(1, _border, "T", CompareMethod.Text) Then
                    ColorBack &= CStr(PDFBorderValue.BORDER_TOP)
                End If
                StrFraction = ColorBack
            End If
            ' sb is the last space on the line (−1 for none), si the character being measured, sl
            ' the start of the line, cw the width measured so far, and sep the number of the line
            ' being built.
            sb = -1
            si = 1
            sl = 1
            cw = 0
            sep = 1
            AppendLine(_pageBuffer, "BT ")
            While si <= strLenght
                c = Mid(str_Text, si, 1)
                ' Explicit break: writes the text before it, steps past the break character and
                ' starts a new line at the Y the last line left.
                If c = StringLookup.nw(-1217746922) Then
                    '/// Explicit line break
                    _border = StrFraction
                    WriteCellLine(Mid(str_Text, sl, si - sl), X, oldY, OldW, dLargLin, String.Empty, currenFont, PrevNbWordInString)
                    oldY = _currentY
                    m = True
                    si += 1
                    sb = -1
                    sl = si
                    cw = 0
                    sep += 1
                    ' From the second line on, the side borders replace the first line's border.
                    If (sep = 2) Then
                        StrFraction = ColorBack
                    End If
                ElseIf c = " " Then
                    sb = si
                End If
                ' Widths are added one character at a time, each rounded to 4 places, so the total
                ' can differ slightly from measuring the whole line at once.
                cw = cw + Math.Round(PDFGetStringWidth(c, _fontType, _fontFile, _fontSize), 4)

                ' Wrap test. With a usable width of 100 and every character 6 wide: after 15
                ' characters 90 + 6 < 100, after 16 characters 96 + 6 ≥ 100, so the 16th character
                ' triggers the break.
                If ((cw + Largura1Caracter() >= TailTEXT)) Then
                    '/// Text is to wide print it
                    _border = StrFraction
                    ' No space on the line: the line ends before the current character, which
                    ' starts the next line. If that character is the first on the line, it is
                    ' taken anyway, so the loop always advances.
                    If (sb = -1) Then
                        If (si = sl) Then si += 1
                        WriteCellLine(Mid(str_Text, sl, si - sl), X, oldY, OldW, dLargLin, String.Empty, currenFont, PrevNbWordInString)
                    Else
                        ' Breaks at the last space; the space is dropped and the next line starts
                        ' after it.
                        WriteCellLine(Mid(str_Text, sl, sb - sl), X, oldY, OldW, dLargLin, String.Empty, currenFont, PrevNbWordInString)
                        si = sb + 1
                    End If
                    oldY = _currentY
                    m = True
                    sb = -1
                    sl = si
                    cw = 0
                    sep += 1
                    If (sep = 2) Then StrFraction = ColorBack
                Else
                    si += 1
                End If
            End While
            ' The bottom side goes on the last line only, and only when the original border asked
            ' for a bottom or a full frame.
            If InStr(1, StrFractionBK, "B", CompareMethod.Text) <> 0 Or Val(StrFractionBK) = 1 Then
                StrFraction = StrFraction + "B"
                _border = StrFraction
            End If
            ' True only for the last line; earlier lines subtract one more point from the frame
            ' height in WriteCellLine.
            PrevNbWordInString = True
            ' If a line was already written, the last one goes at the Y the previous line left;
            ' otherwise it goes at the first line's Y.
            oldY = If(m, _currentY, oldY)
            '/// TEXTE AND CADRE ////
            WriteCellLine(Mid(str_Text, sl, si - sl), X, oldY, OldW, dLargLin, String.Empty, currenFont, PrevNbWordInString)
            _underline = False
            ' Resets word spacing so that text written after a justified cell is not stretched.
            If _alignment = "F" Then
                AppendLine(_pageBuffer, "0 Tw")
                _wordSpacing = 0
            End If
            '/// Fin normal du sequence
            AppendLine(_pageBuffer, "ET ")
        End Sub
        ''' <summary>
        ''' Counts matches, restarting one character after each hit, so overlapping matches count:
        ''' "aaa" holds "aa" twice, and "a b c" holds two spaces. No match gives 0.
        ''' </summary>
        Private Function CountOccurrences(ByVal Str As String, ByVal SubStr As String) As Integer
            Dim n As Integer = 0
            Dim pos As Integer = InStr(1, Str, SubStr, CompareMethod.Binary)

            If pos <> 0 Then n = 1
            Do While pos <> 0
                pos = InStr(pos + 1, Str, SubStr, CompareMethod.Binary)
                If (pos <> 0) Then n = (n + 1)
            Loop
            Return n
        End Function
        ''' <summary>
        ''' Writes one cell line: an optional filled or framed rectangle, single border sides, the
        ''' text placed by alignment, and an optional underline and link. It resets _border to "0",
        ''' so each line draws only the border that PDFCell sets for it.
        ''' </summary>
        Private Sub WriteCellLine(ByVal str_Text As String, ByVal X As Double, ByVal Y As Double, ByVal W As Double, ByVal h As Double, ByVal str_link As String, ByVal currenfont As Boolean, ByVal PrevNbWordInString As Boolean)
            '/// PrevNbWordInString allows to avoid the empty line when double space at the end of sentence.
            Dim ZFontCount As Integer
            Dim s As String, StrLen As String
            Dim Delta As Integer
            '/// should I fill the background or Underline ?
            Dim StrDrawBack As String = String.Empty
            s = String.Empty
            StrLen = StringLookup.nw(-1217748465)
            ' StrLen gets the same four replacements as PDFTextOut, applied in the same order.
            StrLen = Replace(str_Text, StringLookup.nw(-1217745893), StringLookup.nw(-1217742960))
            StrLen = Replace(StrLen, StringLookup.nw(-1217742960), StringLookup.nw(-1217756205))
            StrLen = Replace(StrLen, StringLookup.nw(-1217748318), StringLookup.nw(-1217726366))
            StrLen = Replace(StrLen, ")", StringLookup.nw(-1217726339))
            Dim Coordonnee As Integer
            Dim underlineCmd As String = String.Empty
            Delta = 0
            Dim TailleEspace As Double
            '/// Get current font selected or the Base Font if it is the same
            If _fontName = String.Empty Then
                '/// Si pas de fonts selectionnée, chosir la police de base
                ZFontCount = 1
            Else
                For nb As Integer = 0 To UBound(_fontNames)
                    If LCase(_fontNames(nb)) = LCase(_fontName) Then
                        ZFontCount = nb + 1
                        Exit For
                    End If
                Next
            End If
            If _fontSize = 0 Then _fontSize = 10
            If _lineColor <> String.Empty Then AppendLine(_pageBuffer, Trim(_lineColor))
            If _drawColor <> String.Empty Then AppendLine(_pageBuffer, _drawColor)
            ' Fill with a full frame gives B (fill and stroke), fill alone its own operator, and a
            ' frame alone S.
            If _fillBackground Or _border = "1" Then
                If _fillBackground Then
                    '/// FILL THE BACKGROUD 
                    If _border = "1" Then
                        StrDrawBack = "B"
                    Else
                        '/// With or without Borders
                        StrDrawBack = StringLookup.nw(-1217725992)
                    End If
                Else
                    '/// only the borders
                    StrDrawBack = "S"
                End If
                ' The rectangle starts at X and page height − Y × _scale, raised by the cell
                ' margin when currenfont is set, and is W × _scale wide. It runs downward by h ×
                ' _scale plus the margin, plus one more point unless PrevNbWordInString is set.
                s = FormatValue(X * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - Y * _scale + If(currenfont, PDFCellMargin, 0), 2) & " " & FormatValue(W * _scale, 2) & " " & FormatValue(-h * _scale - If(PrevNbWordInString, 0, 1) - If(PrevNbWordInString Or currenfont, PDFCellMargin, 0), 2) & " re " & StrDrawBack & " "
            End If
            ' Any code other than "0" and "1" is read letter by letter. Each side is a separate
            ' moveto, lineto and stroke running from Y to Y + h.
            If _border <> "0" And _border <> "1" Then
                '/// reset the width of the line
                AppendLine(_pageBuffer, FormatValue(LineWidth * _scale, 2) & " w")
                '/// Should it draw lines borders ?
                If InStr(1, _border, "L", CompareMethod.Text) Then
                    s = s + FormatValue(X * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - Y * _scale, 2) & " m " & FormatValue(X * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - (Y + h) * _scale, 2) & " l S "
                End If
                If InStr(1, _border, "T", CompareMethod.Text) Then
                    s = s + FormatValue(X * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - Y * _scale, 2) & " m " & FormatValue(X * _scale + W * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - Y * _scale, 2) & " l S "
                End If
                If InStr(1, _border, "R", CompareMethod.Text) Then
                    s = s + FormatValue(X * _scale + W * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - Y * _scale, 2) & " m " & FormatValue(X * _scale + W * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - (Y + h) * _scale, 2) & " l S "
                End If
                If InStr(1, _border, "B", CompareMethod.Text) Then
                    s = s + FormatValue(X * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - (Y + h) * _scale, 2) & " m " & FormatValue(X * _scale + W * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - (Y + h) * _scale, 2) & " l S "
                End If
            End If
            ' Reset so that a later call draws no border unless the caller sets one again.
            _border = "0"
            If _alignment = String.Empty Then _alignment = "L"
            '/// Print the text 
            Select Case _alignment
                Case "R"
                    ' Right: offset = cell width in points − cell margin − text width. Coordonnee
                    ' is an Integer, so the text width is rounded.
                    Coordonnee = PDFGetStringWidth(str_Text, _fontType, _fontFile, _fontSize)
                    Delta = CInt((W * _scale) - PDFCellMargin - Coordonnee)
                Case "C" 'Centrer
                    ' Center: offset = (cell width − text width) / 2, so a 200-point cell with
                    ' 50-point text gives 75.
                    Coordonnee = PDFGetStringWidth(str_Text, _fontType, _fontFile, _fontSize)
                    Delta = CInt(((W * _scale) - Coordonnee) / 2)
                Case "F"
                    ' Justify: the usable width is the cell width less one cell margin per word,
                    ' and the spare space is shared among the gaps. A 200-point cell, margin 2 and
                    ' text "a b c" 50 wide give 200 − 3 × 2 = 194 and (194 − 50) / 2 = 72 per gap.
                    ' With no spaces the divisor is 1.
                    TailleEspace = (W * _scale) - (CountOccurrences(str_Text, " ") + 1) * PDFCellMargin
                    _wordSpacing = (TailleEspace - PDFGetStringWidth(str_Text, _fontType, _fontFile, _fontSize)) / If(CountOccurrences(str_Text, " ") <> 0, CountOccurrences(str_Text, " "), 1)
                    AppendLine(_pageBuffer, FormatValue(_wordSpacing * _scale, 3) & " Tw")
                    Delta = PDFCellMargin
                Case Else
                    Delta = PDFCellMargin
            End Select
            If s <> String.Empty Then AppendLine(_pageBuffer, s)
            ' Only when str_link is not empty; PDFCell always passes an empty string.
            If str_link <> String.Empty Then
                _underline = True
                AddLink(X + Delta, Y + 0.5 * h - 0.5 * _fontSize, CInt(PDFGetStringWidth(str_Text, _fontType, _fontFile, _fontSize)), _fontSize, str_Text, str_link)
            End If
            ' The underline is placed from the flipped top of the line, half the line height down
            ' and a further 0.3 × font size.
            If _underline Then underlineCmd = UnderlineCommand(True, str_Text, CDbl(X * _scale + Delta), _pageHeights(_formatIndex) - (Y * _scale + 0.5 * h * _scale + 0.3 * _fontSize))
            If _textColor <> String.Empty Then
                AppendLine(_pageBuffer, "" & _textColor & " ")
                If _underline Then AppendLine(_pageBuffer, underlineCmd)
            End If
            _lastCellX = 0
            _lastCellX = X
            _lastCellY = 0
            _lastCellY = Y
            AppendLine(_pageBuffer, "BT ")
            AppendLine(_pageBuffer, "/F" & ZFontCount & " " & _fontSize & " Tf ")
            ' The baseline sits at page height − (Y + h) × _scale plus half the cell margin, which
            ' puts the text near the bottom of the line box.
            AppendLine(_pageBuffer, FormatValue(X * _scale + Delta, 2) & " " & FormatValue(_pageHeights(_formatIndex) - Y * _scale - h * _scale + PDFCellMargin / 2, 2) & " Td ")
            AppendLine(_pageBuffer, StringLookup.nw(-1217748318) & StrLen & ") ] TJ" & " ET")
            If _textColor <> String.Empty Then
                AppendLine(_pageBuffer, "Q")
                AppendLine(_pageBuffer, "q")
            Else
                AppendLine(_pageBuffer, "Q")
            End If
            '/// Add a link in the text is there is one
            _linkText = str_Text
            ' Mode "0" makes PDFLink measure _linkText. AddTextLink does nothing when str_link is
            ' empty.
            _linkMode = "0"
            AddTextLink(str_link, "0", _lastCellX, _lastCellY)
            _linkMode = String.Empty
            '/// Display the last position of X and Y
            _currentX = X + W
            ' Leaves the position at the right edge, at the bottom of this line: X + W and Y + h.
            _currentY = Y + h
            currenfont = False
        End Sub
        ''' <summary>
        ''' Callers pass the link target as str_Text and a mode tag as URL. The tag that PDFImage
        ''' passes marks an image link. A non-empty target goes to PDFLink with the target itself as
        ''' the link, and the link state is cleared afterwards.
        ''' </summary>
        Private Sub AddTextLink(ByVal str_Text As String, ByVal URL As String, ByVal X As Double, ByVal Y As Double)
            If URL = StringLookup.nw(-1217754783) Then
                _isImageLink = True
            Else
                _isImageLink = False
            End If
            If Not str_Text Is Nothing Then
                If str_Text <> String.Empty Then PDFLink(X, Y, str_Text, String.Empty)
            End If
            _linkText = String.Empty
            _isImageLink = False
        End Sub
        ''' <summary>
        ''' Pixel width from the file header, or 0 with an error message for an unsupported
        ''' extension or an unreadable file. ReadImageInfo also fills the slot after the last image
        ''' placed, which the next PDFImage call reads again.
        ''' </summary>
        Public Function PDFImageWidth(ByVal pFileName As String) As Double
            Dim realWidth As Double = 0
            Select Case Arquivos.RetornaExtensaoArquivo(pFileName, String.Empty)
                Case StringLookup.nw(-1217745634), StringLookup.nw(-1217745659)
                    Dim pJpg1 As ImageInfo = ReadImageInfo(pFileName)
                    If pJpg1._isValid Then
                        realWidth = pJpg1._width
                    Else
                        realWidth = 0
                    End If
                Case Else
                    Geral.ExibeErros("Format non conforme")
                    realWidth = 0
            End Select
            PDFImageWidth = realWidth
        End Function
        ''' <summary>
        ''' Pixel height, read the same way as in PDFImageWidth.
        ''' </summary>
        Public Function PDFImageHeight(ByVal pFileName As String) As Double
            Dim realHeight As Double = 0
            Select Case Arquivos.RetornaExtensaoArquivo(pFileName, String.Empty)
                Case StringLookup.nw(-1217745634), StringLookup.nw(-1217745659)
                    Dim pJpg1 As ImageInfo = ReadImageInfo(pFileName)
                    If pJpg1._isValid Then
                        realHeight = pJpg1._height
                    Else
                        realHeight = 0
                    End If
                Case Else
                    Geral.ExibeErros("Format non conforme")
                    realHeight = 0
            End Select
            PDFImageHeight = realHeight
        End Function
        ''' <summary>
        ''' Places a JPEG with its top-left corner at X, Y and queues it as resource /In. The image
        ''' data itself is written by WriteImage when PDFEndDoc runs.
        ''' </summary>
        Public Sub PDFImage(ByVal pFileName As String, ByVal X As Double, ByVal Y As Double, Optional ByVal W As Double = 0, Optional ByVal h As Double = 0, Optional ByVal URLLink As String = "")
            '/// Put an image on the page The size is automaticaly calculated  
            '1 pixel = 1 / 96 inch
            '1 inch = 2,54 cm
            Dim pImage As ImageInfo
            ' Only the extensions in the first Case are read. Anything else shows an error and
            ' places nothing, without using an image number.
            Select Case Arquivos.RetornaExtensaoArquivo(pFileName, String.Empty)
                Case StringLookup.nw(-1217745634), StringLookup.nw(-1217745659)
                    pImage = ReadImageInfo(pFileName)
                    If pImage._isValid = False Then Return
                Case Else
                    Geral.ExibeErros("Format non conforme")
                    Return
            End Select
            ' With no size given, each pixel becomes one point: 300 × 200 pixels at the centimetre
            ' scale gives 10.58 × 7.06. With one side given, the other keeps the aspect ratio: W =
            ' 5 gives h = 3.33.
            If (W = 0 And h = 0) Then
                W = pImage._width / _scale
                h = pImage._height / _scale
            End If
            If (W = 0) Then
                W = h * pImage._width / pImage._height
            End If
            If (h = 0) Then
                h = W * pImage._height / pImage._width
            End If
            ' Incremented only after a valid read, so image n here is the slot that ReadImageInfo
            ' just filled at _imageCount + 1.
            _imageCount += 1
            ' *** Inserer l'image dans la page PDF
            AppendLine(_pageBuffer, "q")
            ' The cm matrix scales the unit-square image to W × h points and moves its lower-left
            ' corner to X, page height − (Y + h) × _scale.
            AppendLine(_pageBuffer, FormatValue(W * _scale, 2) & " 0 0 " & FormatValue(h * _scale, 2) & " " & FormatValue(X * _scale, 2) & " " & FormatValue(_pageHeights(_formatIndex) - (Y + h) * _scale, 2) & " cm" & " /I" & CStr(_imageCount) & " Do" & " Q")
            '/// Display the last position of X and Y
            _imageWidth = W
            _imageHeight = h
            ' The tag marks this as an image link, so PDFLink sizes it from _imageWidth and
            ' _imageHeight.
            AddTextLink(URLLink, StringLookup.nw(-1217754783), X, Y)
            _currentX = X + W
            _currentY = Y + h
        End Sub
        ' *** Fonction pour retirer Width et Height d'une Image JPEG ***
        Private Function ReadImageInfo(ByVal pFileName As String) As ImageInfo
            ' Reads size and color layout from a JPEG by walking its marker segments, and keeps
            ' the whole file as text in slot _imageCount + 1.
            Dim pCount As Integer = _imageCount + 1
            Dim pIndex As Integer
            Dim pFileData() As Byte
            Dim pString As String
            Dim pCommand As Integer
            Dim pEnd As Integer
            Dim pColorType As Byte
            Dim pLen As Integer

            ' Grows _images to the slot while keeping earlier entries. A repeated call before
            ' PDFImage overwrites the same slot.
            ReDim Preserve _images(pCount)

            ' *** Retirer Width / Height de l'image
            pLen = CInt(FileLen(pFileName))
            ' Files under 250 bytes are rejected before anything is read.
            If (pLen < 250) Then
                Geral.ExibeErros(StringLookup.nw(-1217725453))
                _images(pCount)._isValid = False
                Return _images(pCount)
            Else
                _images(pCount)._fileLength = pLen
                pFileData = Arquivos.LerArquivoBinario(pFileName, True, String.Empty, False)
                ' pEnd is the index of the last two bytes, which are checked together with the
                ' first two against the signature strings.
                pEnd = UBound(pFileData) - 1
                'Signature
                If retorna(pFileData, 0) <> StringLookup.nw(-1217725932) OrElse (retorna(pFileData, pEnd) <> StringLookup.nw(-1217725919) AndAlso retorna(pFileData, pEnd) <> StringLookup.nw(-1217725894)) Then
                    Geral.ExibeErros(StringLookup.nw(-1217725897))
                    _images(pCount)._isValid = False
                    Return _images(pCount)
                End If
                ' Segments start after the two signature bytes. Each step reads a two-byte marker
                ' as four hex characters and a big-endian length, then jumps past marker and
                ' segment to index + length + 2.
                pIndex = 2
                While (pIndex < pEnd)
                    pString = retorna(pFileData, pIndex)
                    pLen = Ajuste(pFileData, pIndex + 2)
                    ' After the FFDA marker, repeated 255 bytes are skipped and the length is read
                    ' again from the new position.
                    If (pString = "FFDA") Then

                        While (pFileData(pIndex + 1) = 255)
                            pIndex += 1
                        End While
                        pLen = Ajuste(pFileData, pIndex + 2)

                    End If
                    Select Case pString

                        Case StringLookup.nw(-1217725780)
                            ' For the marker in the first Case, the byte at offset 11 picks the
                            ' color type name for 0, 1 or 2; any other value marks the image
                            ' invalid.
                            pColorType = pFileData(pIndex + 11)
                            If (pColorType = 0) Then
                                _images(pCount)._colorTypeName = "DeviceGray"
                            ElseIf (pColorType = 1) Then
                                _images(pCount)._colorTypeName = "DeviceRGB"
                            ElseIf (pColorType = 2) Then
                                _images(pCount)._colorTypeName = "DeviceCMYK"
                            Else
                                Geral.ExibeErros("Espace JPG/JPEG Couleur Incorrect")
                                _images(pCount)._isValid = False
                                Return _images(pCount)
                            End If
                        Case StringLookup.nw(-1217725767), StringLookup.nw(-1217725774), StringLookup.nw(-1217725745), StringLookup.nw(-1217725736), StringLookup.nw(-1217725739), StringLookup.nw(-1217725714), StringLookup.nw(-1217725701)
                            ' For the markers in this Case, height sits at offset 5 and width at
                            ' offset 7, each two bytes big-endian. The byte at offset 9 times 8
                            ' gives 8, 24 or 32 for gray, RGB or CMYK; any other product is kept
                            ' in _bitsPerComponent.
                            _images(pCount)._width = Ajuste(pFileData, pIndex + 7)
                            _images(pCount)._height = Ajuste(pFileData, pIndex + 5)
                            pCommand = pFileData(pIndex + 9) * 8
                            If (pCommand = 8) Then
                                _images(pCount)._colorSpace = "DeviceGray"
                            ElseIf (pCommand = 24) Then
                                _images(pCount)._colorSpace = "DeviceRGB"
                            ElseIf (pCommand = 32) Then
                                _images(pCount)._colorSpace = "DeviceCMYK"
                            Else
                                _images(pCount)._bitsPerComponent = pCommand
                            End If
                    End Select
                    pIndex = pIndex + pLen + 2
                End While
                ' When no other product was found, 8 bits per component are used.
                If (_images(pCount)._bitsPerComponent <> 0) Then
                    _images(pCount)._decodeBits = _images(pCount)._bitsPerComponent
                Else
                    _images(pCount)._decodeBits = 8
                    _images(pCount)._bitsPerComponent = 8
                End If
                _images(pCount)._filterName = "DCTDecode"
                _images(pCount)._fileContent = Arquivos.LerArquivoTexto(pFileName, True, Nothing, String.Empty, False)
                _images(pCount)._isValid = True
                ' Same slot as pCount, since _imageCount does not change during the read.
                Return _images(_imageCount + 1)
            End If
        End Function
        ''' <summary>
        ''' Two bytes as four hex characters, each padded to two: bytes 255 and 216 give "FFD8".
        ''' </summary>
        Private Function retorna(ByVal b As Byte(), ByVal position As Integer) As String
            Dim m_String As String = Right(StringLookup.nw(-1217725054) & Hex(b(position)), 2) & Right(StringLookup.nw(-1217725054) & Hex(b(position + 1)), 2)
            Return m_String
        End Function
        ''' <summary>
        ''' Big-endian 16-bit value: bytes 1 and 44 give 256 + 44 = 300.
        ''' </summary>
        Private Function Ajuste(ByVal b As Byte(), ByVal position As Integer) As Integer
            Dim m_Int As Integer = b(position) * 256 + b(position + 1)
            Return m_Int
        End Function
        ''' <summary>
        ''' Writes image slot pindex as an XObject with its pixel size, color space and bits, and
        ''' the file text as its stream. WriteResources names it /I{pindex} and expects it right
        ''' after the resources object, so PDFEndDoc writes images 1 to _imageCount immediately
        ''' after WriteResources.
        ''' </summary>
        Private Sub WriteImage(ByVal pindex As Integer)
            '/// *** Inclure les images dans un fichier PDF
            Dim pCompressed As String = _images(pindex)._fileContent
            _objectNumber += 1
            _objectBuffer = String.Empty
            AppendLine(_pageBuffer, StringLookup.nw(-1217727046))
            AppendLine(_objectBuffer, CStr(_objectNumber) & StringLookup.nw(-1217727025))
            _imageBuffer = String.Empty
            AppendLine(_imageBuffer, "/Type /XObject")
            AppendLine(_imageBuffer, "/Subtype /Image")
            AppendLine(_imageBuffer, StringLookup.nw(-1217727479))
            AppendLine(_imageBuffer, "/Width " & CStr(_images(pindex)._width))
            AppendLine(_imageBuffer, "/Height " & CStr(_images(pindex)._height))
            AppendLine(_imageBuffer, "/ColorSpace /" & _images(pindex)._colorSpace)
            AppendLine(_imageBuffer, "/BitsPerComponent " & CStr(_images(pindex)._bitsPerComponent))
            ' Length counts the characters of the file text, which matches the saved bytes only
            ' while each character is saved as one byte.
            AppendLine(_imageBuffer, "/Length " & CStr(Len(_images(pindex)._fileContent)))
            AppendLine(_imageBuffer, StringLookup.nw(-1217727364) & CStr(pindex) & StringLookup.nw(-1217727357))
            AppendLine(_imageBuffer, StringLookup.nw(-1217727334))
            AppendLine(_imageBuffer, pCompressed)
            AppendLine(_imageBuffer, "endstream")
            AppendLine(_imageBuffer, "endobj")
            AppendLine(_pageBuffer, "endobj")
            _objectBuffer &= _imageBuffer
            AddOffset(Len(_objectBuffer))
            WriteOutput(_objectBuffer)
        End Sub
        ''' <summary>
        ''' Starts a document: resets the counters and link arrays, writes the header and the info
        ''' object (object 1), and opens page 1's content stream as object 2, with its length in
        ''' object 3. Title, author and the other properties must be set before this call, since
        ''' WriteInfo writes them here.
        ''' </summary>
        Public Sub PDFBeginDoc()
            '/// Begin a new document : Set properties, Init parameter, Create Object
            '/// Initialization of general parameters of the document
            _pageNumber = 1
            _offsetIndex = 1
            _imageCount = 0
            _objectNumber = 0
            _byteOffset = 0
            _pageCursor = 0
            _bufferLines = 0
            _annotationCount = 0

            ' Fresh two-slot arrays. Slot 0 stays unused, and later code grows the arrays with
            ' ReDim Preserve.
            ReDim _offsets(1)
            ReDim _pageContents(1)
            ReDim _mediaHeights(1)
            ReDim _mediaWidths(1)
            ReDim _pageHasLinks(1)
            ReDim _pageLinkCounts(1)
            ReDim _linkTexts(1)
            ReDim _annotationObjects(1)

            _objectBuffer = String.Empty
            _imageBuffer = String.Empty

            '/// Write the file header
            WriteHeader()

            '/// Initialization of all the property of the document
            WriteInfo()

            '/// Initialization of the first page 
            BeginContent()
        End Sub
        ''' <summary>
        ''' Order matters because objects are numbered as they are written. WritePages computes page
        ''' object numbers as if the resources, then the images, then the pages follow it directly.
        ''' WriteBookmarks needs the page objects, WriteCatalog needs the outline root from
        ''' WriteBookmarks, and WriteXref must come last.
        ''' </summary>
        Public Sub PDFEndDoc()
            '/// End of the document
            '// Close the last page
            EndLastPage()
            '/// Print the fonts
            WriteFonts()
            '/// Print the pages tree
            WritePages()
            '/// Print the resources
            WriteResources()
            '// Print the objects

            For n As Integer = 1 To _imageCount
                WriteImage(n)
            Next

            For n As Integer = 1 To _pageNumber
                WritePage(n)
            Next n

            '/// Put the bookmarks
            WriteBookmarks()
            '/// Print the catalogue
            WriteCatalog()
            '// Print the cross-reference table
            WriteXref()
            ' The xref ends with the last offset, and "%%EOF" closes the file text.
            WriteOutput("%%EOF")
            'Write the file
            If Arquivos.ArquivoExiste(_filePath, False) Then
                ' An existing file is deleted first, then the whole output string is written in
                ' one call.
                Arquivos.ApagarArquivo(_filePath, False, False, String.Empty)
                NORRARA.Visual.Forms.DoEvents()
            End If

            Arquivos.GravarArquivoTexto(_filePath, _output.ToString, False, True, Nothing, String.Empty)
            NORRARA.Visual.Forms.DoEvents()

            '/// Request to option 
            If PDFConfirm Then
                Geral.MsgBox(StringLookup.nw(-1217727277), MsgBoxStyle.Information, String.Empty)
            End If
            ' Opens the file through FileName, which the FileName setter keeps equal to the path
            ' just written.
            If PDFView Then
                Geral.ExecutarCMD(FileName, String.Empty, False, True)
            End If
        End Sub
        ''' <summary>
        ''' Moves to the next format slot, copying the previous page's size and orientation if that
        ''' slot is still empty. WritePages reads one slot per page, so each page after the first
        ''' needs a PDFEndPage. Drawing and SetFormatPage calls made between this and PDFNewPage
        ''' already use the new slot.
        ''' </summary>
        Public Sub PDFEndPage()
            _formatIndex += 1
            ReDim Preserve _pageWidths(_formatIndex)
            ReDim Preserve _pageHeights(_formatIndex)
            ReDim Preserve _pageOrientations(_formatIndex)

            If _pageWidths(_formatIndex) = 0 Then
                _pageWidths(_formatIndex) = _pageWidths(_formatIndex - 1)
                _pageHeights(_formatIndex) = _pageHeights(_formatIndex - 1)
                _pageOrientations(_formatIndex) = _pageOrientations(_formatIndex - 1)
            End If
        End Sub
        ''' <summary>
        ''' Closes the current page's content stream, writes its length object, opens the next
        ''' stream and raises StartNewPage. Each page uses two object numbers, so page n's stream is
        ''' object 2n and its length object 2n + 1.
        ''' </summary>
        Public Sub PDFNewPage()
            '/// When new page
            Dim pPageSize As Integer
            _currentX = PDFLeftMargin
            _currentY = PDFTopMargin

            ' Link counting restarts, since link indexes are kept per page.
            _pageNumber += 1
            _linkCount = 0

            '/// Close and Begin a new page
            _objectBuffer = _objectBuffer & _pageBuffer
            ' Pending content goes after the page's own operators, inside the same stream.
            If _pendingBuffer <> String.Empty Then _objectBuffer = _objectBuffer & _pendingBuffer
            _pageBuffer = String.Empty
            _pendingBuffer = String.Empty
            AppendLine(_objectBuffer, "endstream")
            AppendLine(_objectBuffer, "endobj")
            AppendLine(_pageBuffer, "endobj")
            _streamTrailer = 6
            ' Records the end of the stream object; the next object starts there.
            AddOffset(Len(_objectBuffer))

            WriteOutput(_objectBuffer)

            ' Stream data length in characters: the object's text less what came before
            ' _streamStart, less the trailer allowance and the fixed lengths of the closing text.
            pPageSize = Len(_objectBuffer) - _streamStart - _streamTrailer - Len(StringLookup.nw(-1217727235)) - Len("endstream") - 6
            _contentObject = _objectNumber
            _objectNumber += 1
            _objectBuffer = String.Empty
            AppendLine(_pageBuffer, StringLookup.nw(-1217727046))
            AppendLine(_objectBuffer, CStr(_objectNumber) & StringLookup.nw(-1217727025))
            AppendLine(_objectBuffer, CStr(pPageSize))
            AppendLine(_objectBuffer, "endobj")
            AppendLine(_pageBuffer, "endobj")
            AddOffset(Len(_objectBuffer))

            WriteOutput(_objectBuffer)

            _contentObject = _objectNumber
            _objectNumber += 1
            _objectBuffer = String.Empty
            AppendLine(_pageBuffer, StringLookup.nw(-1217727046))
            AppendLine(_objectBuffer, CStr(_objectNumber) & StringLookup.nw(-1217727025))
            ' The new stream's dictionary points its length at the object number after its own,
            ' which is the object written when this page closes.
            AppendLine(_objectBuffer, StringLookup.nw(-1217726712) & CStr(_objectNumber + 1) & StringLookup.nw(-1217726694))
            AppendLine(_objectBuffer, StringLookup.nw(-1217726697))
            ' Taken before the next line is appended, as the length calculation at page close
            ' expects.
            _streamStart = Len(_objectBuffer)
            AppendLine(_objectBuffer, StringLookup.nw(-1217727334))

            ' Clears the page buffer, including the lines the object writers above appended to it,
            ' so the new page starts empty.
            _pageBuffer = String.Empty
            '/// Maybe there is something to add on the new page
            RaiseEvent StartNewPage()
        End Sub
#End Region

#Region "Méthodes Privées"

        ''' <summary>
        ''' The header is the first write, so _offsets(1) is its length and object 1 begins right
        ''' after it.
        ''' </summary>
        Private Sub WriteHeader()
            '/// *** PDF file Init
            _objectNumber = 0
            WriteOutput(StringLookup.nw(-1217726687))
            AddOffset(Len(StringLookup.nw(-1217726687)))
        End Sub
        ''' <summary>
        ''' Writes object 1 with the document properties as they are at this moment and a creation
        ''' date from the current time.
        ''' </summary>
        Private Sub WriteInfo()
            '/// *** Initialize all the properties of the document
            _objectNumber += 1
            _objectBuffer = String.Empty
            AppendLine(_pageBuffer, StringLookup.nw(-1217727046))
            AppendLine(_objectBuffer, CStr(_objectNumber) & StringLookup.nw(-1217727025))
            AppendLine(_objectBuffer, StringLookup.nw(-1217726658))
            AppendLine(_objectBuffer, "/Producer " & "(" & PDFProducer & ")")
            AppendLine(_objectBuffer, "/Author " & "(" & PDFAuthor & ")")
            AppendLine(_objectBuffer, "/CreationDate " & "(D:" & Format(Now, StringLookup.nw(-1217726605)) & ")")
            AppendLine(_objectBuffer, "/Creator " & "(" & PDFCreatorName & ")")
            AppendLine(_objectBuffer, "/Keywords " & "(" & PDFKeywords & ")")
            AppendLine(_objectBuffer, "/Subject " & "(" & PDFSubject & ")")
            AppendLine(_objectBuffer, "/Title " & "(" & PDFTitle & ")")
            AppendLine(_objectBuffer, ">>")
            AppendLine(_objectBuffer, StringLookup.nw(-1217727357))
            AppendLine(_objectBuffer, "endobj")
            AppendLine(_pageBuffer, "endobj")
            AddOffset(Len(_objectBuffer))
            WriteOutput(_objectBuffer)
        End Sub
        ''' <summary>
        ''' Maps /I1 onward to the object numbers right after this one, and /F1 onward to the font
        ''' object numbers recorded by WriteFontObject. With resources as object 20 and two images,
        ''' this gives /I1 21 and /I2 22.
        ''' </summary>
        Private Sub WriteResources()
            ' *** Ajouter les ressources (images et polices) ***
            _objectNumber += 1
            _resourcesObject = _objectNumber
            _objectBuffer = String.Empty
            AppendLine(_pageBuffer, StringLookup.nw(-1217727046))
            AppendLine(_objectBuffer, CStr(_objectNumber) & StringLookup.nw(-1217727025))
            AppendLine(_objectBuffer, StringLookup.nw(-1217726483))
            AppendLine(_objectBuffer, StringLookup.nw(-1217726971))
            For b As Integer = 1 To _imageCount
                AppendLine(_objectBuffer, StringLookup.nw(-1217726954) & CStr(b) & " " & CStr(_objectNumber + b) & StringLookup.nw(-1217726694))
            Next
            AppendLine(_objectBuffer, StringLookup.nw(-1217727357))
            AppendLine(_objectBuffer, StringLookup.nw(-1217726937))
            For e As Integer = 1 To _annotationCount
                AppendLine(_objectBuffer, "/F" & CStr(e) & " " & CStr(_annotationObjects(e)) & StringLookup.nw(-1217726921))
            Next
            AppendLine(_objectBuffer, StringLookup.nw(-1217727357))
            AppendLine(_objectBuffer, StringLookup.nw(-1217727357))
            AppendLine(_objectBuffer, "endobj")
            AppendLine(_pageBuffer, "endobj")
            AddOffset(Len(_objectBuffer))
            WriteOutput(_objectBuffer)
        End Sub
        ''' <summary>
        ''' Writes one font object for every name in _fontNames, whether used or not, so the /F
        ''' numbers follow the list order.
        ''' </summary>
        Private Sub WriteFonts()
            '/// Add all used fonts
            For k As Integer = 0 To _fontNames.Count - 1
                WriteFontObject(StringLookup.nw(-1217726909), _fontNames(k), StringLookup.nw(-1217726881))
            Next
        End Sub

        ''' <summary>
        ''' Writes the page tree. Each kid is this object's number + page index + 1 + image count:
        ''' with pages as 20, resources 21 and two images at 22–23, page 1 becomes 24. Page i's
        ''' content stream is object 2i, because each page adds two objects: 2, 4, 6.
        ''' </summary>
        Private Sub WritePages()
            Dim intFontCount As Integer
            ' *** Ajouter l'arbre des pages ***
            _objectNumber += 1
            _pagesObject = _objectNumber
            _objectBuffer = String.Empty

            AppendLine(_pageBuffer, StringLookup.nw(-1217727046))
            AppendLine(_objectBuffer, CStr(_objectNumber) & StringLookup.nw(-1217727025))
            AppendLine(_objectBuffer, StringLookup.nw(-1217726875))
            AppendLine(_objectBuffer, StringLookup.nw(-1217726837))

            intFontCount = 2
            ' The same pass copies each page's size from its format slot into the media arrays.
            For i As Integer = 1 To _pageNumber
                AppendLine(_objectBuffer, CStr(_objectNumber + i + 1 + _imageCount) & StringLookup.nw(-1217726694))
                ReDim Preserve _pageContents(_mediaIndex)
                ReDim Preserve _mediaHeights(_mediaIndex)
                ReDim Preserve _mediaWidths(_mediaIndex)
                ReDim Preserve _pageHasLinks(_pageNumber)
                ReDim Preserve _pageLinkCounts(_pageNumber)
                ' *** Stocker les Objets ***
                _mediaHeights(_mediaIndex) = _pageHeights(_mediaIndex)
                _mediaWidths(_mediaIndex) = _pageWidths(_mediaIndex)
                _pageContents(_mediaIndex) = intFontCount
                _mediaIndex += 1
                intFontCount = intFontCount + 2
            Next

            AppendLine(_objectBuffer, StringLookup.nw(-1217745885))
            AppendLine(_objectBuffer, StringLookup.nw(-1217726823) & CStr(_pageNumber))
            AppendLine(_objectBuffer, StringLookup.nw(-1217727357))
            AppendLine(_objectBuffer, "endobj")
            AppendLine(_pageBuffer, "endobj")
            AddOffset(Len(_objectBuffer))
            WriteOutput(_objectBuffer)
        End Sub

        ''' <summary>
        ''' Writes page n with its parent, MediaBox, resources, link annotations and content stream.
        ''' It reads the media slot at _pageCursor + 1, which equals n only when pages are written
        ''' in order from 1.
        ''' </summary>
        Private Sub WritePage(ByVal n As Integer)
            ' *** Ajouter les Rubriques de la page ***
            Dim strTmpTexte As String
            Dim strTmpOut As String
            _contentObject += 1
            _objectNumber += 1
            _objectBuffer = String.Empty
            ReDim Preserve _pageObjects(n)
            _pageObjects(n) = _objectNumber

            AppendLine(_pageBuffer, StringLookup.nw(-1217727046))
            AppendLine(_objectBuffer, CStr(_objectNumber) & StringLookup.nw(-1217727025))
            AppendLine(_objectBuffer, StringLookup.nw(-1217726825))
            AppendLine(_objectBuffer, "/Parent " & CStr(_pagesObject) & StringLookup.nw(-1217726694))
            AppendLine(_objectBuffer, StringLookup.nw(-1217726773) & CStr(_mediaWidths(_pageCursor + 1)) & " " & CStr(_mediaHeights(_pageCursor + 1)) & StringLookup.nw(-1217745885))
            AppendLine(_objectBuffer, StringLookup.nw(-1217726768) & CStr(_resourcesObject) & StringLookup.nw(-1217726694))

            If _pageHasLinks(n) Then
                strTmpOut = StringLookup.nw(-1217726750)

                ' *** Lier avec la Rubrique si Besoins ***
                For k As Integer = 1 To _pageLinkCounts(n)
                    ' *** Obtenir les dimensions des Couches ***
                    strTmpTexte = CStr(_links(n, k)._x) & " " & CStr(_links(n, k)._y) & " " & CStr(_links(n, k)._x + _links(n, k)._width) & " " & CStr(_links(n, k)._y - _links(n, k)._height)

                    ' Rect is left, top, right, bottom in points: x, y, x + width, y − height.
                    strTmpOut = strTmpOut & StringLookup.nw(-1217726734) & strTmpTexte & StringLookup.nw(-1217728210)
                    If (_links(n, k)._url <> String.Empty) Then
                        ' *** Traiter les Requetes ***
                        strTmpTexte = _links(n, k)._url
                        ' The target gets the same four replacements as text, so it can sit inside
                        ' a string literal.
                        strTmpTexte = Replace(strTmpTexte, StringLookup.nw(-1217745893), StringLookup.nw(-1217742960))
                        strTmpTexte = Replace(strTmpTexte, StringLookup.nw(-1217742960), StringLookup.nw(-1217756205))
                        strTmpTexte = Replace(strTmpTexte, StringLookup.nw(-1217748318), StringLookup.nw(-1217726366))
                        strTmpTexte = Replace(strTmpTexte, ")", StringLookup.nw(-1217726339))
                        strTmpOut = strTmpOut & StringLookup.nw(-1217728183) & strTmpTexte & StringLookup.nw(-1217728173)
                    End If
                Next

                AppendLine(_objectBuffer, strTmpOut & StringLookup.nw(-1217745885))
            End If

            AppendLine(_objectBuffer, StringLookup.nw(-1217728159) & CStr(_pageContents(_pageCursor + 1)) & StringLookup.nw(-1217726694))
            AppendLine(_objectBuffer, StringLookup.nw(-1217727357))
            AppendLine(_objectBuffer, "endobj")
            AppendLine(_pageBuffer, "endobj")
            AddOffset(Len(_objectBuffer))
            WriteOutput(_objectBuffer)

            _pageCursor += 1
        End Sub
        ''' <summary>
        ''' Writes the catalog: the page tree, the opening view and layout from ZoomMode and
        ''' LayoutMode, and the outline root when PDFUseOutlines is set. It reads _pageObjects(1),
        ''' so at least one page must be written first.
        ''' </summary>
        Private Sub WriteCatalog()
            ' *** Faire le Catalogue du Document ***
            _objectNumber += 1
            _catalogObject = _objectNumber
            _objectBuffer = String.Empty

            AppendLine(_pageBuffer, StringLookup.nw(-1217727046))
            AppendLine(_objectBuffer, CStr(_objectNumber) & StringLookup.nw(-1217727025))
            AppendLine(_objectBuffer, StringLookup.nw(-1217726658))
            AppendLine(_objectBuffer, StringLookup.nw(-1217728144))
            AppendLine(_objectBuffer, "/Pages " & CStr(_pagesObject) & StringLookup.nw(-1217726694))

            ' *** PDFView ***
            If (ZoomMode = PDFZoomMode.ZOOM_FULLPAGE) Then
                AppendLine(_objectBuffer, "/OpenAction [" & CStr(_pageObjects(1)) & " 0 R /Fit]")
            ElseIf (ZoomMode = PDFZoomMode.ZOOM_FULLWIDTH) Then
                AppendLine(_objectBuffer, "/OpenAction [" & CStr(_pageObjects(1)) & " 0 R /FitH null]")
            ElseIf (ZoomMode = PDFZoomMode.ZOOM_REAL) Then
                AppendLine(_objectBuffer, "/OpenAction [" & CStr(_pageObjects(1)) & " 0 R /XYZ null null 1]")
            End If

            ' *** PDFLayout ***
            If (LayoutMode = PDFLayoutMode.LAYOUT_SINGLE) Then
                AppendLine(_objectBuffer, "/PageLayout /SinglePage")
            ElseIf (LayoutMode = PDFLayoutMode.LAYOUT_CONTINOUS) Then
                AppendLine(_objectBuffer, "/PageLayout /OneColumn")
            ElseIf (LayoutMode = PDFLayoutMode.LAYOUT_TWO) Then
                AppendLine(_objectBuffer, "/PageLayout /TwoColumnLeft")
            End If

            ' *** PDFBookmarks ***
            If PDFUseThumbs Then
                AppendLine(_objectBuffer, "/PageMode /UseThumbs")
            End If

            If PDFUseOutlines Then
                ' At this point _bookmarkCount holds the outline root's object number, put there
                ' by WriteBookmarks.
                AppendLine(_objectBuffer, "/Outlines " & CStr(_bookmarkCount) & StringLookup.nw(-1217726694))
                AppendLine(_objectBuffer, "/PageMode /UseOutlines")
            End If

            AppendLine(_objectBuffer, StringLookup.nw(-1217727357))
            AppendLine(_objectBuffer, "endobj")
            AppendLine(_pageBuffer, "endobj")
            AddOffset(Len(_objectBuffer))
            WriteOutput(_objectBuffer)
        End Sub
        ''' <summary>
        ''' Opens the first page's content stream. _contentObject takes the number before it, and
        ''' the stream's dictionary names the next number as its length object.
        ''' </summary>
        Private Sub BeginContent()
            ' *** Debuter le Document ***
            _contentObject = _objectNumber
            _objectNumber += 1
            _objectBuffer = String.Empty

            AppendLine(_pageBuffer, StringLookup.nw(-1217727046))
            AppendLine(_objectBuffer, CStr(_objectNumber) & StringLookup.nw(-1217727025))
            AppendLine(_objectBuffer, StringLookup.nw(-1217726712) & CStr(_objectNumber + 1) & StringLookup.nw(-1217726694))
            AppendLine(_objectBuffer, StringLookup.nw(-1217726697))
            _streamStart = Len(_objectBuffer)
            AppendLine(_objectBuffer, StringLookup.nw(-1217727334))

            ' Also drops the "endobj" line written into the page buffer above.
            _pageBuffer = String.Empty
            _pendingBuffer = String.Empty
        End Sub
        ''' <summary>
        ''' Closes the last page the same way PDFNewPage does, without opening another stream.
        ''' </summary>
        Private Sub EndLastPage()
            ' *** Refermer la derniere Page ***
            _objectBuffer = _objectBuffer & _pageBuffer
            If _pendingBuffer <> String.Empty Then _objectBuffer = _objectBuffer & _pendingBuffer
            _pageBuffer = String.Empty
            _pendingBuffer = String.Empty

            AppendLine(_objectBuffer, "endstream")
            AppendLine(_objectBuffer, "endobj")
            AppendLine(_pageBuffer, "endobj")
            _streamTrailer = 6
            AddOffset(Len(_objectBuffer))

            WriteOutput(_objectBuffer)

            ' *** Fin page ***
            Dim pPageSize As Integer = Len(_objectBuffer) - _streamStart - _streamTrailer - Len(StringLookup.nw(-1217727235)) - Len("endstream") - 6
            _contentObject = _objectNumber
            _objectNumber += 1
            _objectBuffer = String.Empty

            AppendLine(_pageBuffer, StringLookup.nw(-1217727046))
            AppendLine(_objectBuffer, CStr(_objectNumber) & StringLookup.nw(-1217727025))
            AppendLine(_objectBuffer, CStr(pPageSize))
            AppendLine(_objectBuffer, "endobj")
            AppendLine(_pageBuffer, "endobj")
            AddOffset(Len(_objectBuffer))

            WriteOutput(_objectBuffer)

        End Sub
        ''' <summary>
        ''' Writes the cross-reference table. Entry 0 is free and entry n is _offsets(n), where
        ''' object n begins. _objectNumber is raised first, so the count includes the free entry,
        ''' and _offsets(_objectNumber), the total after the last object, is where this table
        ''' starts.
        ''' </summary>
        Private Sub WriteXref()
            ' *** Mettre a jour la Table des Objets ***
            _objectNumber += 1
            _objectBuffer = String.Empty

            AppendLine(_objectBuffer, "xref")
            AppendLine(_objectBuffer, "0 " & CStr(_objectNumber))
            AppendLine(_objectBuffer, "0000000000 65535 f")

            For n As Integer = 1 To _objectNumber - 1
                ' Each offset is zero-padded to 10 digits.
                AppendLine(_objectBuffer, Formatacao.ImpZeros(_offsets(n).ToString, 10, False, True, False) & " 00000 n")
            Next
            AppendLine(_objectBuffer, StringLookup.nw(-1217728289))
            AppendLine(_objectBuffer, "/Size " & CStr(_objectNumber))
            AppendLine(_objectBuffer, "/Root " & CStr(_catalogObject) & StringLookup.nw(-1217726694))
            AppendLine(_objectBuffer, StringLookup.nw(-1217727736))
            AppendLine(_objectBuffer, StringLookup.nw(-1217727357))
            AppendLine(_objectBuffer, StringLookup.nw(-1217727718))
            AppendLine(_objectBuffer, Trim(CStr(_offsets(_objectNumber))))

            ' *** Ecrire output Buffer ***
            WriteOutput(_objectBuffer)
        End Sub


        ''' <summary>
        ''' Builds a filled rectangle under the text. Width = text width + spaces × space width +
        ''' word spacing × spaces, less one cell margin per word when spacing is set; height is
        ''' −2/1000 of that width. For plain text, X gets the left margin added and Y is flipped
        ''' here; for cells, the caller passes flipped values and Y moves 3 points down.
        ''' </summary>
        Private Function UnderlineCommand(ByVal bCell As Boolean, ByVal str_Text As String, ByVal xPos As Double, ByVal yPos As Double) As String
            Dim l As String
            Dim currFont As String = String.Empty
            Dim X As String, Y As String, W As String, up As String
            Dim dx As Integer
            Dim lw As Integer = PDFGetStringWidth("Earth Rocks", _fontType, _fontFile, _fontSize)
            Dim pdxi As Integer = 2
            dx = CountOccurrences(str_Text, " ")
            l = PDFGetStringWidth(str_Text, _fontType, _fontFile, _fontSize) + dx * PDFGetStringWidth(" ", _fontType, _fontFile, _fontSize) + _wordSpacing * dx - If(_wordSpacing <> 0, (dx + 1) * PDFCellMargin, 0)
            Dim baseX As Integer = CInt(xPos + PDFLeftMargin * _scale)
            Dim baseY As Double = _pageHeights(_formatIndex) - (yPos - lw / 1000 * _fontSize) - 2
            Dim H As Double = (0 - pdxi) / 1000 * CDbl(l)
            up = FormatValue(H, 2)
            If bCell = False Then
                W = FormatValue(CDbl(l), 2)
                X = FormatValue(CDbl(baseX), 2)
                Y = FormatValue(baseY, 2)
                currFont = X & " " & Y & " " & W & " " & up & StringLookup.nw(-1217727707)
            Else
                W = FormatValue(CDbl(l) - PDFCellMargin, 2)
                X = FormatValue(xPos, 2)
                Y = FormatValue(yPos - 3, 2)
                currFont = X & " " & Y & " " & W & " " & up & StringLookup.nw(-1217727707)
            End If
            Return currFont
        End Function
        ''' <summary>
        ''' Writes one font object and records its number in the next _annotationObjects slot. Its
        ''' /F name uses _annotationCount, the same index that WriteResources uses.
        ''' </summary>
        Private Sub WriteFontObject(ByVal typeValue As String, ByVal baseFont As String, ByVal encodingValue As String)
            ' *** Ajouter un objet police ***
            _annotationCount += 1
            _objectNumber += 1
            ReDim Preserve _annotationObjects(_annotationIndex)
            _annotationObjects(_annotationIndex) = _objectNumber
            _annotationIndex += 1
            _objectBuffer = String.Empty
            AppendLine(_pageBuffer, StringLookup.nw(-1217727046))
            AppendLine(_objectBuffer, CStr(_objectNumber) & StringLookup.nw(-1217727025))
            AppendLine(_objectBuffer, StringLookup.nw(-1217727695))
            AppendLine(_objectBuffer, StringLookup.nw(-1217727676) & typeValue)
            AppendLine(_objectBuffer, StringLookup.nw(-1217727657) & CStr(_annotationCount))
            AppendLine(_objectBuffer, StringLookup.nw(-1217727644) & baseFont)
            AppendLine(_objectBuffer, StringLookup.nw(-1217727626) & encodingValue)
            AppendLine(_objectBuffer, StringLookup.nw(-1217727357))
            AppendLine(_objectBuffer, "endobj")
            AppendLine(_pageBuffer, "endobj")
            AddOffset(Len(_objectBuffer))
            WriteOutput(_objectBuffer)
        End Sub
        ''' <summary>
        ''' Appends newstr and the line terminator to the caller's buffer in place.
        ''' </summary>
        Private Sub AppendLine(ByRef s As String, ByVal newstr As String)
            ' *** Add a new String inside the Buffer ***
            _bufferLines += 2
            s = s & newstr & StringLookup.nw(-1217746913)
        End Sub

        ''' <summary>
        ''' Adds length to the running total and stores the total in the next slot. After a header
        ''' of length H and an object of length L, slots 1 and 2 hold H and H + L, which are where
        ''' objects 1 and 2 begin.
        ''' </summary>
        Private Sub AddOffset(ByVal length As Integer)
            '/// *** Increase the Taille of Object ***
            ReDim Preserve _offsets(_offsetIndex)
            _byteOffset = _byteOffset + length
            _offsets(_offsetIndex) = _byteOffset
            _offsetIndex = _offsetIndex + 1
            '/// the output buffer is empty again
            _bufferLines = 0
        End Sub

#End Region

#Region "Fonctions Insérées à la place de la DLL"

        ''' <summary>
        ''' Loads the metrics for the family and style file, then measures the text at fontSize. The
        ''' cell code compares the result with widths in points.
        ''' </summary>
        Public Function PDFGetStringWidth(ByVal text As String, Optional ByVal fontName As PDFCreatorFonts.PDFFontTypeName = PDFCreatorFonts.PDFFontTypeName.FONT_ARIAL, Optional ByVal fontStyle As PDFCreatorFonts.PDFFontesArquivos = PDFCreatorFonts.PDFFontesArquivos.PDF_FONT_NORMAL, Optional ByVal fontSize As Integer = 8) As Double
            '/// To extract the total width of a String
            _fonts.CarregaFonte(fontName, fontStyle)
            Return _fonts.TextWidth(text, fontSize)
        End Function
        ''' <summary>
        ''' Same measurement divided by _scale, giving the width in the current user unit: 56.69 at
        ''' the centimetre scale gives 2.
        ''' </summary>
        Public Function PDFGetStringWidthMM(ByVal text As String, Optional ByVal fontName As PDFCreatorFonts.PDFFontTypeName = PDFCreatorFonts.PDFFontTypeName.FONT_ARIAL, Optional ByVal fontStyle As PDFCreatorFonts.PDFFontesArquivos = PDFCreatorFonts.PDFFontesArquivos.PDF_FONT_NORMAL, Optional ByVal fontSize As Integer = 8) As Double
            '/// To extract the total width of a String
            _fonts.CarregaFonte(fontName, fontStyle)
            Return _fonts.TextWidth(text, fontSize) / _scale
        End Function
        ''' <summary>
        ''' Same split as PDFtoColorArgb, applied to a KnownColor value.
        ''' </summary>
        Private Function KnownColorToRgb(ByVal Color As System.Drawing.KnownColor) As RgbColor
            '/// Convert Known Color To RGB
            KnownColorToRgb._blue = CByte(Int(Color / 65536))
            KnownColorToRgb._green = CByte(Int((Color - KnownColorToRgb._blue * 65536) / 256))
            KnownColorToRgb._red = CByte(Color - KnownColorToRgb._blue * 65536 - KnownColorToRgb._green * 256)
        End Function
        ''' <summary>
        ''' Splits 0xBBGGRR with whole-number division: &amp;H8040FF gives blue 128, green 64 and
        ''' red 255. CByte throws if a part falls outside 0 to 255.
        ''' </summary>
        Private Function PDFtoColorArgb(ByVal Color As Integer) As RgbColor
            PDFtoColorArgb._blue = CByte(Int(Color / 65536))
            PDFtoColorArgb._green = CByte(Int((Color - PDFtoColorArgb._blue * 65536) / 256))
            PDFtoColorArgb._red = CByte(Color - PDFtoColorArgb._blue * 65536 - PDFtoColorArgb._green * 256)
        End Function
        ''' <summary>
        ''' Formats to the given number of decimals and turns commas into dots, so numbers reach the
        ''' PDF text with a dot as the decimal separator.
        ''' </summary>
        Private Function FormatValue(ByVal value As Double, ByVal decimalPlaces As Integer) As String
            Return Formatacao.Formata_Numeros(value.ToString(), CType(decimalPlaces, Short), False, String.Empty).Replace(","c, "."c)
        End Function
        ''' <summary>
        ''' Sets every default: the font list, empty arrays, indexes at 1, the centimetre scale,
        ''' margins, cell margin, line width and style, colors, and an A4 portrait first page.
        ''' Called from the constructor.
        ''' </summary>
        Public Sub PDFInit()
            '/// Init all ! 
            ' * Iniciando os valores
            _fonts = New PDFCreatorFonts
            _fontsLoaded = False

            _fonts.CopyFontNames(_fontNames)

            ' A bound of −1 gives empty arrays that later ReDim Preserve calls can grow.
            ReDim _offsets(-1)
            ReDim _pageContents(-1)
            ReDim _mediaWidths(-1)
            ReDim _mediaHeights(-1)
            ReDim _pageHasLinks(-1)
            ReDim _pageLinkCounts(-1)
            ReDim _linkTexts(-1)
            ReDim _annotationObjects(-1)

            _offsetIndex = 1
            _annotationIndex = 1
            _mediaIndex = 1
            _formatIndex = 1
            _linkCount = 0
            _underline = False
            _bold = False
            _italic = False
            'Global Scale, such that 1 cm = _scale points
            _scale = 28.346456692913385
            ' _defaultMargin = CInt(28.3465 / 28.35) = 1, so every margin is 1 unit; the cell
            ' margin becomes CInt(28.35 × 0.1) = 3 points.
            _defaultMargin = CInt(_scale / 28.35)
            SetMargins(_defaultMargin, _defaultMargin)
            PDFCellMargin = CInt(_scale * (_defaultMargin / 10))
            ' Stored in user units, so each w operator writes 0.567 × 28.35 ≈ 16.07 points.
            SetLineWidth(0.567)
            ' Called after _scale is set, because the dash lengths are scaled here.
            SetLineStyle(PDFStyleLgn.pPDF_SOLID)
            _currentX = PDFLeftMargin
            _currentY = PDFTopMargin
            _objectBuffer = String.Empty
            _imageBuffer = String.Empty
            _auxBuffer = String.Empty
            _pageBuffer = String.Empty
            _auxBuffer2 = String.Empty
            _pendingBuffer = String.Empty
            _fontCounter = 1
            ' *** Initialiser les Couleurs de la Police / Trait / Fond
            _lineColor = " 0 G 0 g"
            _drawColor = StringLookup.nw(-1217727598)
            _textColor = StringLookup.nw(-1217727598)
            ' *** Retirer les Sizes du Papier / Marges ***
            ReDim Preserve _pageWidths(_formatIndex)
            ReDim Preserve _pageHeights(_formatIndex)
            ReDim Preserve _pageOrientations(_formatIndex)

            _pageWidths(_formatIndex) = 595.28
            _pageHeights(_formatIndex) = 841.89
            _pageOrientations(_formatIndex) = "P"
            PDFProducer = String.Empty
            PDFAuthor = String.Empty
            PDFCreatorName = String.Empty
            PDFKeywords = String.Empty
            PDFSubject = String.Empty

        End Sub
        ''' <summary>
        ''' Records a bookmark for the current page; a Y of −1 means the current Y. Y stays in user
        ''' units until WriteBookmarks converts it for the destination.
        ''' </summary>
        Public Sub SetBookmark(ByVal str_Text As String, Optional ByVal iLevel As Integer = 0, Optional ByVal Y As Double = -1)
            'Marque page ordre Ascendant
            If Y = -1 Then Y = _currentY

            ReDim Preserve _bookmarks(_bookmarkCount)
            _bookmarks(_bookmarkCount)._title = str_Text
            _bookmarks(_bookmarkCount)._level = iLevel
            _bookmarks(_bookmarkCount)._yPosition = Y
            _bookmarks(_bookmarkCount)._pageIndex = PDFPageNumber
            _bookmarkCount += 1

        End Sub
        ''' <summary>
        ''' Links the bookmarks into a tree, writes one object each, then the outline root.
        ''' Top-level entries get the bookmark count as parent index, which maps to the root written
        ''' last. With A(0), B(1), C(1), D(0): A's next is D, B's next is C, and the root's First is
        ''' A and Last is D.
        ''' </summary>
        Private Sub WriteBookmarks()
            ' *** Information to describe the Bookmarks ***
            Dim i As Integer, firstObject As Integer
            Dim lastLevel() As Integer = Nothing
            Dim parent As Integer
            Dim bookmarkTop As Integer = If(_bookmarks Is Nothing, -1, UBound(_bookmarks))
            ' *** Determiner Hierarchy of Bookmarks ***
            If bookmarkTop >= 0 Then
                Dim oldLevel As Integer = 0
                Dim prevIndex As Integer, pageObject As Integer
                ' *** Enregistrer Information Parent ***
                For i = 0 To bookmarkTop
                    ' lastLevel(k) is the most recent bookmark at level k, and a child's parent is
                    ' the latest entry one level up.
                    If _bookmarks(i)._level > 0 Then
                        parent = lastLevel(_bookmarks(i)._level - 1)
                        ' *** Inserer Information Parent ***
                        _bookmarks(i)._parentIndex = parent
                        _bookmarks(parent)._firstChildIndex = i
                        _bookmarks(parent)._hasFirstChild = True
                        ' *** Verifier Enfants ***
                        If _bookmarks(i)._level > oldLevel Then
                            ' _lastChildIndex is set when the level rises, at the first child, and
                            ' is written as /First. _firstChildIndex is overwritten by each child,
                            ' so it ends on the last one and is written as /Last. In the example,
                            ' A gets 1 and 2.
                            _bookmarks(parent)._lastChildIndex = i
                            _bookmarks(parent)._hasLastChild = True
                        End If
                    Else
                        'Outline level 0 added to the last Parameter
                        _bookmarks(i)._parentIndex = bookmarkTop + 1
                    End If
                    ' An entry at the same or a lower level than the previous one is linked after
                    ' the latest entry at its own level.
                    If _bookmarks(i)._level <= oldLevel And i > 0 Then
                        ' *** Ajouter une Suite ***
                        prevIndex = lastLevel(_bookmarks(i)._level)
                        _bookmarks(prevIndex)._nextIndex = i
                        _bookmarks(prevIndex)._hasNext = True
                        ' *** Regarder l'enfant prev
                        _bookmarks(i)._prevIndex = prevIndex
                        _bookmarks(i)._hasPrev = True
                    End If
                    ReDim Preserve lastLevel(_bookmarks(i)._level)
                    lastLevel(_bookmarks(i)._level) = i
                    oldLevel = _bookmarks(i)._level
                Next

                ' *** Grouper les Sorties d'Informations ***
                firstObject = _objectNumber + 1
                ' Bookmark i becomes object firstObject + i, so every index stored above turns
                ' into an object number by adding firstObject.
                _outlinesFirst = firstObject
                For i = 0 To bookmarkTop
                    ' *** Information Objet PDF ***
                    _objectNumber += 1
                    _objectBuffer = String.Empty
                    AppendLine(_pageBuffer, StringLookup.nw(-1217727046))
                    AppendLine(_objectBuffer, CStr(_objectNumber) & StringLookup.nw(-1217727025))
                    AppendLine(_objectBuffer, "<</Title " & "(" & _bookmarks(i)._title & ")")
                    AppendLine(_objectBuffer, "/Parent " & CStr(firstObject + _bookmarks(i)._parentIndex) & StringLookup.nw(-1217726694))

                    If _bookmarks(i)._hasPrev Then AppendLine(_objectBuffer, "/Prev " & CStr(firstObject + _bookmarks(i)._prevIndex) & StringLookup.nw(-1217726694))
                    If _bookmarks(i)._hasNext Then AppendLine(_objectBuffer, "/Next " & CStr(firstObject + _bookmarks(i)._nextIndex) & StringLookup.nw(-1217726694))
                    If _bookmarks(i)._hasLastChild Then AppendLine(_objectBuffer, "/First " & CStr(firstObject + _bookmarks(i)._lastChildIndex) & StringLookup.nw(-1217726694))
                    If _bookmarks(i)._hasFirstChild Then AppendLine(_objectBuffer, "/Last " & CStr(firstObject + _bookmarks(i)._firstChildIndex) & StringLookup.nw(-1217726694))
                    pageObject = _pageObjects(_bookmarks(i)._pageIndex)
                    ' Destination top in points: the page's height minus Y × _scale, with the
                    ' height taken from the format slot numbered like the page.
                    AppendLine(_objectBuffer, "/Dest" & " [" & CStr(pageObject) & StringLookup.nw(-1217727504) & FormatValue(_pageHeights(_bookmarks(i)._pageIndex) - _bookmarks(i)._yPosition * _scale, 2) & " /FitH null]")
                    AppendLine(_objectBuffer, ">>")
                    AppendLine(_objectBuffer, "endobj")
                    AppendLine(_pageBuffer, "endobj")
                    AddOffset(Len(_objectBuffer))
                    WriteOutput(_objectBuffer)
                Next i

                _objectNumber += 1
                _objectBuffer = String.Empty
                ' From here on _bookmarkCount holds the outline root's object number, which
                ' WriteCatalog reads.
                _bookmarkCount = _objectNumber
                ' *** INFORMATION OUTLINE 
                AppendLine(_pageBuffer, StringLookup.nw(-1217727046))
                AppendLine(_objectBuffer, CStr(_objectNumber) & StringLookup.nw(-1217727025))
                AppendLine(_objectBuffer, "<</Type/Outlines/First " & CStr(firstObject) & StringLookup.nw(-1217726694))
                ' Last is the latest top-level entry.
                AppendLine(_objectBuffer, "/Last " & CStr(firstObject + Val(lastLevel(0))) & " 0 R>>")
                AppendLine(_objectBuffer, "endobj")
                AppendLine(_pageBuffer, "endobj")
                AddOffset(Len(_objectBuffer))
                WriteOutput(_objectBuffer)
            End If
            ' *** FIN CREATION BOOK MARK
        End Sub
        ''' <summary>
        ''' Predicts the height of text wrapped to dLarguraDesejada points, using the same measuring
        ''' loop as PDFCell, and returns line height × number of lines. Three lines at font size 10
        ''' give 30.
        ''' </summary>
        Public Function CalculaAlturaTextoPDF(ByVal sTexto As String, ByVal dLarguraDesejada As Double, ByVal iSizeFont As Integer, Optional ByVal bCelula As Boolean = True, Optional ByVal dLineTextHeight As Double = 0) As Double
            Dim si As Integer
            Dim iLinhas As Integer = 1
            Dim StrFraction As String
            Dim sb As Integer
            Dim cw As Double
            Dim sep As Integer
            Dim dLargLin As Double
            If dLineTextHeight > 0 Then
                dLargLin = dLineTextHeight
            Else
                dLargLin = PDFTextHeight(PDFUnitStr.UNIT_PT)
            End If
            ' Trimmed first, so leading and trailing spaces never force an extra line.
            sTexto = Trim(sTexto)
            If sTexto.Contains(StringLookup.nw(-1217746913)) Then
                sTexto = Replace(sTexto, StringLookup.nw(-1217746913), StringLookup.nw(-1217746922))
            End If
            Dim strLenght As Integer
            Dim dAltura As Double
            ' Usable width less the cell margin on both sides; a width of zero or less returns one
            ' line.
            Dim TailTEXT As Double = Math.Round(dLarguraDesejada - PDFCellMargin * 2, 4)
            If TailTEXT <= 0 Then
                dAltura = dLargLin
            ElseIf sTexto = String.Empty Then
                dAltura = dLargLin
            ElseIf InStr(1, sTexto, StringLookup.nw(-1217746922), CompareMethod.Binary) <= 0 AndAlso Math.Round(PDFGetStringWidth(sTexto, _fontType, _fontFile, iSizeFont) + Largura1Caracter(), 4) <= Math.Round(TailTEXT, 4) Then
                dAltura = dLargLin
            Else
                strLenght = Len(sTexto)
                If strLenght > 0 And Right(sTexto, strLenght - 1) = StringLookup.nw(-1217746913) Then strLenght -= 1
                If _border = "1" Or Val(_border) = 1 Then
                    StrFraction = "S"
                Else
                    StrFraction = String.Empty
                    If InStr(1, _border, "L", CompareMethod.Text) <> 0 Then
                        StrFraction &= CStr(PDFBorderValue.BORDER_LEFT)
                    End If
                    If InStr(1, _border, "R", CompareMethod.Text) <> 0 Then
                        StrFraction &= CStr(PDFBorderValue.BORDER_RIGHT)
                    End If
                    If InStr(1, _border, "T", CompareMethod.Text) <> 0 Then
                        StrFraction &= CStr(PDFBorderValue.BORDER_TOP)
                    End If
                End If
                sb = -1
                si = 1
                Dim c As String
                Dim sl As Integer = 1
                cw = 0
                sep = 1
                While si <= strLenght
                    c = Mid(sTexto, si, 1)
                    If c = StringLookup.nw(-1217746922) Then
                        '/// Explicit line break
                        iLinhas += 1
                        si += 1
                        sb = -1
                        sl = si
                        cw = 0
                        sep += 1
                    End If
                    If c = " " Then
                        sb = si
                    End If
                    ' Characters are measured at iSizeFont, while the gap from Largura1Caracter
                    ' uses the current _fontSize.
                    cw += Math.Round(PDFGetStringWidth(c, _fontType, _fontFile, iSizeFont), 4)
                    ' Same wrap rule as PDFCell: break at the last space, otherwise before the
                    ' current character, always advancing at least one.
                    If cw + Largura1Caracter() >= TailTEXT Then
                        '/// Text is to wide, count a new line
                        iLinhas += 1
                        If sb = -1 Then
                            If si = sl Then si += 1
                        Else
                            si = sb + 1
                        End If
                        sb = -1
                        sl = si
                        cw = 0
                        sep += 1
                    Else
                        si += 1
                    End If
                End While
                If iLinhas = 0 Then iLinhas = 1
                dAltura = Math.Round(dLargLin * iLinhas, 4)
            End If
            Return dAltura
        End Function
        ''' <summary>
        ''' All output is collected in memory; PDFEndDoc writes it to disk.
        ''' </summary>
        Private Sub WriteOutput(ByVal text As String)
            _output.Append(text)
        End Sub
        ''' <summary>
        ''' Left X in user units that centers the text on the page: (21 − 5) / 2 = 8 for 5 cm of
        ''' text on A4. PDFTextOut adds PDFLeftMargin to X, so text drawn there is shifted right by
        ''' the margin.
        ''' </summary>
        Public Function CalculaPosicaoEsquerdaCentralizadaMM(ByVal sTexto As String) As Double
            Return (PDFGetPageWidth_OnScale - PDFGetStringWidthMM(sTexto, _fontType, _fontFile, _fontSize)) / 2
        End Function

#End Region

    End Class


End Namespace
