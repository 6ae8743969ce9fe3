' Builds a PDF file as text in memory. Callers set the unit, page size, fonts and colours, call
' BeginDoc, then draw text, cells, shapes, images and links, call NewPage (with EndPage) between
' pages, and finish with EndDoc. Drawing methods append content fragments to _str; each page break
' moves _str into _buf, and PDF_Out appends every finished object to _pdf while PDF_AddOffset
' keeps the running lengths that PDF_xRef lists. Coordinates arrive in the current unit with y
' growing downward, and are scaled by _unitToPointScalefactor and flipped against _hPt(_NumPage).
' Link rectangles collected per page and the bookmarks become annotations and outline objects
' during EndDoc.
Imports System.IO
Imports System.Text
Imports System.Globalization

Namespace PDF
''' <summary>
''' One instance writes one document at a time. BeginDoc resets the object counters, the offsets and
''' the output builder, but the page-size arrays, bookmarks and link cells keep whatever earlier
''' calls stored in them.
''' </summary>
<System.Security.SecuritySafeCritical>
Public NotInheritable Class PDFCreator2
    ''' <summary>
    ''' Raised at the very end of NewPage, after the next page's content stream has been opened, so
    ''' a handler that draws here writes onto the new page.
    ''' </summary>
    Public Event StartNewPage()

    ''' <summary>
    ''' SetPageSize maps each value to portrait width and height in points; any value not listed
    ''' falls back to the A4 numbers.
    ''' </summary>
    Public Enum PageSize
        Format_A4
        Format_A3
        Format_A5
        Format_Letter
        Format_Legal
    End Enum

    ''' <summary>
    ''' SetOrientation swaps the stored width and height only for Landscape; every other value keeps
    ''' them as they are.
    ''' </summary>
    Public Enum OrientationPage
        Landscape
        Portrait
    End Enum

    ''' <summary>
    ''' SetUnit turns this into _unitToPointScalefactor; pt uses a factor of 1.
    ''' </summary>
    Public Enum UnitMode
        pt
        mm
        cm
    End Enum

    ''' <summary>
    ''' The drawing methods pick their painting fragment and the colours they write from this;
    ''' Normal maps to an empty _drawmode, which writes only the line colour.
    ''' </summary>
    Public Enum DrawMode
        Normal
        Draw
        DrawBorder
    End Enum

    ''' <summary>
    ''' Kept as a looked-up code in _aligns; PDF_RenderText computes the horizontal text offset from
    ''' it.
    ''' </summary>
    Public Enum Align
        Center
        Left
        Right
        Justify
    End Enum

    ''' <summary>
    ''' SetBorder stores a code for each value; None and All have codes of their own, and the side
    ''' codes are tested with Contains, so a combined string can carry several sides.
    ''' </summary>
    Public Enum BorderValue
        None
        All
        Top
        Bottom
        Left
        Right
    End Enum

    Public Enum LineStyle
        Solid
        Dash
        Dashdot
        Dashdotdot
        Dot
    End Enum

    ''' <summary>
    ''' Read only when PDF_Catalog runs in EndDoc; UseDefault writes no zoom entry.
    ''' </summary>
    Public Enum ZoomMode
        FullPage
        FullWidth
        RealSize
        UseDefault
    End Enum

    ''' <summary>
    ''' Read only by PDF_Catalog; UseDefault writes no layout entry.
    ''' </summary>
    Public Enum LayoutMode
        SinglePage
        Continous
        TwoPages
        UseDefault
    End Enum

    ''' <summary>
    ''' The values are packed with red in the low byte and blue in the high byte, which is the order
    ''' RgbToPDFrgb relies on when it splits them.
    ''' </summary>
    Public Enum ColorValue
        Black = &H0       '0,0,0
        Red = &HFF        '255,0,0
        Green = &HFF00    '0,255,0
        Yellow = &HFFFF   '255,255,0
        Blue = &HFF0000   '0,0,255
        Magenta = &HFF00FF '255,0,255
        Cyan = &HFFFF00   '0,255,255
        White = &HFFFFFF 'FF,FF,FF
    End Enum

    ''' <summary>
    ''' Filled by PDF_getimginfo for one image and written later by PDF_Image_Insert; _ok False
    ''' marks a rejected file, and _Data holds the whole file converted to a string.
    ''' </summary>
    Private Structure _Image
        Dim _WidthPx As Integer
        Dim _HeightPx As Integer
        Dim _ColorSpace As String
        Dim _BitsPerComponent_Int As Integer
        Dim _Filter As String
        Dim _Data As String
        Dim _imt As String             ' image type
        Dim _Size As Integer
        Dim _Bpc As Integer
        Dim _ok As Boolean
    End Structure

    ''' <summary>
    ''' One entry per link recorded by the private DrawLink, indexed by _countcells like the
    ''' matching _cc cell.
    ''' </summary>
    Private Structure link
        Dim lnk_pageno As Integer
        Dim lnk_posy As Double
        Dim lnk_domain As String
    End Structure

    ''' <summary>
    ''' A link rectangle in points: posx and posy are the flipped top-left corner, and
    ''' PDF_PageValues builds the annotation rectangle as posx, posy, posx+width and posy-height.
    ''' </summary>
    Private Structure cell
        Dim posx As Double
        Dim posy As Double
        Dim cell_width As Double
        Dim cell_Height As Double
        Dim url As String
    End Structure

    ''' <summary>
    ''' Nodes of the outline tree. _first, _next, _prev, _last and _parent are indices into
    ''' _Bookmarks; because index 0 is a valid bookmark, the matching _has flags decide whether each
    ''' link is written at all.
    ''' </summary>
    Private Structure _Bookmark
        Dim _title As String
        Dim _level As Integer
        Dim _y As Double
        Dim _page As Integer
        Dim _hasPrev As Boolean
        Dim _hasNext As Boolean
        Dim _hasFirst As Boolean
        Dim _hasLast As Boolean
        Dim _first As Integer
        Dim _next As Integer
        Dim _prev As Integer
        Dim _last As Integer
        Dim _parent As Integer
    End Structure

    ''' <summary>
    ''' Colour components on a 0 to 255 scale; PdfRGBtoString divides each one by 255.
    ''' </summary>
    Public Structure PdfRGB
        Dim in_r As Integer
        Dim in_g As Integer
        Dim in_b As Integer
    End Structure

    ''' <summary>
    ''' Polygon corners in the current unit, with y measured down from the top of the page.
    ''' </summary>
    Public Structure PolygonPoints
        Dim X As Double
        Dim Y As Double
    End Structure

    ''' <summary>
    ''' The finished document text. Only PDF_Out appends to it, so its length has to stay in step
    ''' with the totals kept in _offsets.
    ''' </summary>
    Private _pdf As System.Text.StringBuilder
    ''' <summary>
    ''' _nbbook counts the bookmarks until PDF_OutlineObj overwrites it with the outline root's
    ''' object number, which PDF_Catalog then writes.
    ''' </summary>
    Private _Bookmarks() As _Bookmark
    Private _nbbook As Integer
    ''' <summary>
    ''' Object number of each page object, indexed by page number; PDF_PageValues fills it and
    ''' PDF_OutlineObj reads it for bookmark destinations.
    ''' </summary>
    Private _pageObjects() As Integer
    ''' <summary>
    ''' Index into _wPt, _hPt and _sThisOrientation that every drawing call uses to flip y. Only
    ''' EndPage advances it, separately from _page.
    ''' </summary>
    Private _NumPage As Integer
    ''' <summary>
    ''' Page counter starting at 1 in BeginDoc and advanced by NewPage; it selects the row of _cc
    ''' and the bookmark page.
    ''' </summary>
    Private _page As Integer
    ''' <summary>
    ''' Number of links on the current page. It is the column index into _cc and _links and is reset
    ''' to 0 by NewPage.
    ''' </summary>
    Private _countcells As Integer
    ''' <summary>
    ''' The last object number handed out. Every object writer increments it before writing its
    ''' header.
    ''' </summary>
    Private _NumObj As Integer
    Private _totalOffset As Integer
    ''' <summary>
    ''' _offsets(k) is the running output length after the k-th recorded chunk. Since the header is
    ''' chunk 1 and each object adds exactly one chunk, this is the position where object k starts.
    ''' </summary>
    Private _offsets() As Integer
    ''' <summary>
    ''' Filled by PDF_Pages with 2, 4, 6 and so on, which are the content-stream object numbers that
    ''' PDF_PageValues references for pages 1, 2, 3.
    ''' </summary>
    Private _arrPagePosition() As Integer
    Private _countImages As Integer
    Private _outlineFirst As Integer
    ''' <summary>
    ''' Counts the page objects written so far; PDF_PageValues reads index _nbpages + 1, which
    ''' equals the page it is writing.
    ''' </summary>
    Private _nbpages As Integer
    Private _currentUnit As UnitMode
    ''' <summary>
    ''' Next free slot in _offsets.
    ''' </summary>
    Private _NumOffset As Integer
    ''' <summary>
    ''' Next slot that PDF_Pages fills in the media-box and page-position arrays, starting at 1.
    ''' </summary>
    Private _NumPageSize As Integer
    ''' <summary>
    ''' Points per current unit, rounded to four decimals: 2.8345 for mm, 28.3447 for cm and 1 for
    ''' pt.
    ''' </summary>
    Private _unitToPointScalefactor As Double
    ''' <summary>
    ''' Word spacing computed for the last justified line; DrawCell clears it after a justified
    ''' cell.
    ''' </summary>
    Private _WordSpaceCaclulated As Double
    ''' <summary>
    ''' Width and height, in the current unit, of the last image drawn; the public DrawLink uses
    ''' them when _linkatpos is set.
    ''' </summary>
    Private _CellWidth As Double
    Private _CellHeight As Double
    ''' <summary>
    ''' Set by the private DrawLink for the image marker, so that the public DrawLink sizes the link
    ''' from _CellWidth and _CellHeight.
    ''' </summary>
    Private _linkatpos As Boolean
    Private _LinkPosX As Double
    Private _LinkPosY As Double
    ''' <summary>
    ''' Text used to size links for shape and text-line elements; the private DrawLink clears it
    ''' afterwards.
    ''' </summary>
    Private _linkText As String
    ''' <summary>
    ''' Marker for the kind of element that owns the next link; the public DrawLink picks its width
    ''' rule from it.
    ''' </summary>
    Private _current_activeElement As String
    ''' <summary>
    ''' Rectangle width, rounded to a whole unit by CInt, used as the link width for rectangles.
    ''' </summary>
    Private _LinkWidth As Integer
    Private _currentfont As PDFFonts.FontItem
    Private _NumFontObj As Integer
    ''' <summary>
    ''' The colour fields hold complete fragments built by PdfRGBtoString, ready to write into the
    ''' content stream.
    ''' </summary>
    Private _textcolor As String
    Private _linecolor As String
    Private _drawcolor As String
    Private _aligns As String
    ''' <summary>
    ''' Current border code. PDF_RenderText resets it to the None code after each line, so DrawCell
    ''' sets it again before every line.
    ''' </summary>
    Private _bordertype As String
    ''' <summary>
    ''' Dash pattern fragment built by SetLineStyle with the scale factor in force at that time.
    ''' </summary>
    Private _fi As String
    ''' <summary>
    ''' Line width in the current unit; the drawing calls multiply it by the scale factor when they
    ''' write it.
    ''' </summary>
    Private _lw As Double
    Private _drawmode As String
    ''' <summary>
    ''' Stored negated by SetRotation and used by the next DrawText only, which then sets it back to
    ''' 0.
    ''' </summary>
    Private _rotation As Double
    ''' <summary>
    ''' Count of font objects written; each font's resource index is its position in that order.
    ''' </summary>
    Private _nbfonts As Integer
    Private _curobj As Integer
    Private _pagesObj As Integer
    Private _resourcesObj As Integer
    Private _catalogObj As Integer
    ''' <summary>
    ''' Page width and height in points for each _NumPage index; entry 0 is not used.
    ''' </summary>
    Private _wPt() As Double
    Private _hPt() As Double
    Private _sThisOrientation() As String
    Private _arrMediaBoxW() As Double
    Private _arrMediaBoxH() As Double
    ''' <summary>
    ''' Object numbers of the font objects, from index 1, which PDF_ResourcesPage lists against
    ''' indices 1 to _nbfonts.
    ''' </summary>
    Private _fontObjects() As Integer
    ''' <summary>
    ''' Link rectangles indexed by page and by link number on that page; both indices can go up to
    ''' 1000.
    ''' </summary>
    Private _cc(1000, 1000) As cell
    ''' <summary>
    ''' _mc(p) marks a page that has links, and _mc_pagecount(p) is the highest link index stored
    ''' for it.
    ''' </summary>
    Private _mc() As Boolean
    Private _mc_pagecount() As Integer
    Private _links() As link
    ''' <summary>
    ''' Parsed images indexed from 1 by image number; PDF_Image_Insert writes entry i as image i.
    ''' </summary>
    Private _aImg() As _Image
    ''' <summary>
    ''' Text of the object being built; each object writer clears it, fills it and hands it to
    ''' PDF_AddOffset and PDF_Out.
    ''' </summary>
    Private _buf As String
    ''' <summary>
    ''' Content stream of the current page; the drawing methods append to it, and NewPage and
    ''' PDF_EndPage move it into _buf.
    ''' </summary>
    Private _str As String
    ''' <summary>
    ''' Length of _buf at the point where the stream header was finished; the page-closing code
    ''' subtracts it to get the stream length.
    ''' </summary>
    Private _pageContent_length_pos As Integer
    ''' <summary>
    ''' Holds the fonts in use; it supplies metrics, resource indices and the list of names that
    ''' PDF_Fonts writes.
    ''' </summary>
    Private _fonts As PDFFonts

    'default parameters
    Private _PdfTitle As String
    Private _PdfAuthor As String
    Private _PdfCreator As String
    Private _PdfKeywords As String
    Private _PdfSubject As String
    Private _PdfProducer As String
    Private _FillBackground As Boolean
    Private _Zoom As ZoomMode
    Private _Layout As LayoutMode
    Private _UseThumbs As Boolean
    Private _UseOutlines As Boolean
    ''' <summary>
    ''' Inner cell padding in the current unit. DrawCell moves the first line down by it and narrows
    ''' the wrap width by twice its value.
    ''' </summary>
    Private _CellMargin As Double

    ''' <summary>
    ''' The defaults set here are partly overridden by PDFInit, which afterwards sets Zoom to
    ''' FullWidth, Layout to UseDefault, UseOutlines to True and CellMargin to 1.
    ''' </summary>
    Public Sub New()
        _PdfTitle = String.Empty
        _PdfAuthor = String.Empty
        _PdfCreator = String.Empty
        _PdfKeywords = String.Empty
        _PdfSubject = String.Empty
        _PdfProducer = String.Empty
        _FillBackground = False

        _Zoom = ZoomMode.FullPage
        _Layout = LayoutMode.SinglePage
        _UseThumbs = False
        _UseOutlines = False
        _CellMargin = 0

        _pdf = New System.Text.StringBuilder

        PDFInit()
    End Sub

    ''' <summary>
    ''' The document-information properties are read only when BeginDoc writes the info object, so
    ''' they must be set before BeginDoc is called.
    ''' </summary>
    Property PdfTitle() As String
        Get
            Return _PdfTitle
        End Get
        Set(ByVal value As String)
            _PdfTitle = value
        End Set
    End Property

    Property PdfAuthor() As String
        Get
            Return _PdfAuthor
        End Get
        Set(ByVal value As String)
            _PdfAuthor = value
        End Set
    End Property

    Property PdfCreator() As String
        Get
            Return _PdfCreator
        End Get
        Set(ByVal value As String)
            _PdfCreator = value
        End Set
    End Property

    Property PdfKeywords() As String
        Get
            Return _PdfKeywords
        End Get
        Set(ByVal value As String)
            _PdfKeywords = value
        End Set
    End Property

    Property PdfSubject() As String
        Get
            Return _PdfSubject
        End Get
        Set(ByVal value As String)
            _PdfSubject = value
        End Set
    End Property

    Property PdfProducer() As String
        Get
            Return _PdfProducer
        End Get
        Set(ByVal value As String)
            _PdfProducer = value
        End Set
    End Property

    ''' <summary>
    ''' Read by PDF_RenderText for every line, so changing it between DrawCell calls affects only
    ''' the cells drawn afterwards.
    ''' </summary>
    Property FillBackground() As Boolean
        Get
            Return _FillBackground
        End Get
        Set(ByVal value As Boolean)
            _FillBackground = value
        End Set
    End Property

    ''' <summary>
    ''' Zoom, Layout, UseThumbs and UseOutlines are read only by PDF_Catalog in EndDoc, so they can
    ''' change at any time before that.
    ''' </summary>
    Property Zoom() As ZoomMode
        Get
            Return _Zoom
        End Get
        Set(ByVal value As ZoomMode)
            _Zoom = value
        End Set
    End Property

    Property Layout() As LayoutMode
        Get
            Return _Layout
        End Get
        Set(ByVal value As LayoutMode)
            _Layout = value
        End Set
    End Property

    Property UseThumbs() As Boolean
        Get
            Return _UseThumbs
        End Get
        Set(ByVal value As Boolean)
            _UseThumbs = value
        End Set
    End Property

    ''' <summary>
    ''' When True, PDF_Catalog references _nbbook, which PDF_OutlineObj has replaced with the
    ''' outline root's object number if any bookmarks exist.
    ''' </summary>
    Property UseOutlines() As Boolean
        Get
            Return _UseOutlines
        End Get
        Set(ByVal value As Boolean)
            _UseOutlines = value
        End Set
    End Property

    ''' <summary>
    ''' Given in the current unit and multiplied by the scale factor wherever it is used.
    ''' </summary>
    Property CellMargin() As Double
        Get
            Return _CellMargin
        End Get
        Set(ByVal value As Double)
            _CellMargin = value
        End Set
    End Property

    ''' <summary>
    ''' The factor is rounded to four decimals by ConvertFromToScale, so mm gives 2.8345. Only
    ''' coordinates drawn afterwards use the new factor; sizes already stored in points stay as they
    ''' are.
    ''' </summary>
    Public Sub SetUnit(ByVal Unit As UnitMode)
        Select Case Unit
            Case UnitMode.mm : _unitToPointScalefactor = ConvertFromToScale(UnitMode.mm, UnitMode.pt, 1, 4)
            Case UnitMode.cm : _unitToPointScalefactor = ConvertFromToScale(UnitMode.cm, UnitMode.pt, 1, 4)
            Case Else : _unitToPointScalefactor = 1.0
        End Select
        _currentUnit = Unit
    End Sub

    Public ReadOnly Property Unit() As UnitMode
        Get
            Return _currentUnit
        End Get
    End Property

    ''' <param name="FromScale">Scale of start value pt, mm, cm</param>
    ''' <param name="ToScale">Destination scale mm, cm, pt</param>
    ''' <param name="Value">Input value</param>
    ''' <param name="Decimals">Count of decimals</param>
    Public Function ConvertFromToScale(ByVal FromScale As UnitMode, ByVal ToScale As UnitMode, ByVal Value As Double, Optional ByVal Decimals As Integer = 4) As Double
        Dim RetVal As Double = 0.0

        If FromScale = ToScale Then
            RetVal = Value
        ElseIf FromScale = UnitMode.mm AndAlso ToScale = UnitMode.cm Then
            RetVal = Value / 10.0
        ElseIf FromScale = UnitMode.mm AndAlso ToScale = UnitMode.pt Then
            RetVal = Value * 2.834467120181406
        ElseIf FromScale = UnitMode.cm AndAlso ToScale = UnitMode.mm Then
            RetVal = Value * 10.0
        ElseIf FromScale = UnitMode.cm AndAlso ToScale = UnitMode.pt Then
            RetVal = Value * 28.34467120181406
        ElseIf FromScale = UnitMode.pt AndAlso ToScale = UnitMode.mm Then
            RetVal = Value / 2.834467120181406
        ElseIf FromScale = UnitMode.pt AndAlso ToScale = UnitMode.cm Then
            RetVal = Value / 28.34467120181406
        Else
            RetVal = Value
        End If

        Return Math.Round(RetVal, Decimals)
    End Function

    ''' <summary>
    ''' Line height in points for the current font size, as reported by _fonts.
    ''' </summary>
    Public Function GetLineHeight() As Double
        Return _fonts.GetLineHeight(_currentfont.getfontsize())
    End Function

    ''' <summary>
    ''' Returns the line hight in the current scale
    ''' </summary>
    Public Function GetLineHeightOnScale() As Double
        Return ConvertFromToScale(UnitMode.pt, _currentUnit, GetLineHeight, 4)
    End Function

    ''' <summary>
    ''' Returns the line hight in the current scale including a margin of LinespaceMM
    ''' </summary>
    Public Function GetLineHeightOnScaleMargins(Optional ByVal LineSpaceMM As Integer = 3) As Double
        Return ConvertFromToScale(UnitMode.pt, _currentUnit, GetLineHeight, 4) + If(LineSpaceMM <= 0, 0, ConvertFromToScale(UnitMode.mm, _currentUnit, LineSpaceMM, 4))
    End Function

    ''' <summary>
    ''' Returns the width of a text in points
    ''' </summary>
    Public Function GetStringWidth(ByVal Text As String) As Double
        ' Width in points at the current font size, as reported by _fonts.
        Return _fonts.GetStringWidth(Text, _currentfont.getfontsize())
    End Function

    ''' <summary>
    ''' Returns the width of text in the current scale
    ''' </summary>
    Public Function GetStringWidthOnScale(ByVal Text As String) As Double
        Return ConvertFromToScale(UnitMode.pt, _currentUnit, GetStringWidth(Text), 4)
    End Function

    ''' <summary>
    ''' Returns the width of an space char
    ''' </summary>
    Public Function GetDefaultCharWidth() As Double
        ' Used by the wrapping loops as a one-character allowance, so a line breaks slightly
        ' before it would touch the edge.
        Return GetStringWidth(StringTable.Lookup(538224644))
    End Function

    ''' <summary>
    ''' Returns the size of the string (including possible linebreaks) in the current scale
    ''' </summary>
    ''' <param name="UseThisLineTextHeight">If GREATER THAN 0 this value will be used as height for a line and not GetLineHeight()</param>
    Public Function GetStringHeightOnScale(ByVal Text As String, ByVal MaxWidth As Double, Optional ByVal UseThisLineTextHeight As Double = 0, Optional ByVal LineSpaceMM As Integer = 3, Optional ByVal AsCell As Boolean = False) As Double
        Return ConvertFromToScale(UnitMode.pt, _currentUnit, GetStringHeight(Text, MaxWidth, UseThisLineTextHeight, LineSpaceMM, AsCell), 4)
    End Function

    ''' <summary>
    ''' Returns the size of the string measured in points (including possible linebreaks)
    ''' </summary>
    ''' <param name="UseThisLineTextHeight">If GREATER THAN 0 this value will be used as height for a line and not GetLineHeight()</param>
    Public Function GetStringHeight(ByVal Text As String, ByVal MaxWidth As Double, Optional ByVal UseThisLineTextHeight As Double = 0, Optional ByVal LineSpaceMM As Integer = 3, Optional ByVal AsCell As Boolean = False) As Double
        Dim LineHeight As Double
        If UseThisLineTextHeight > 0 Then
            ' A given line height is in the current unit and is converted to points here.
            LineHeight = ConvertFromToScale(_currentUnit, UnitMode.pt, UseThisLineTextHeight, 4)
        Else
            LineHeight = GetLineHeight() + If(LineSpaceMM <= 0, 0, ConvertFromToScale(UnitMode.mm, UnitMode.pt, LineSpaceMM, 4))
        End If

        ' Text is trimmed and the separator PDF_StrWrite appends is replaced by the break
        ' character, as DrawCell does, so both agree on where lines break.
        Text = Text.Trim
        If Text.Contains(StringTable.Lookup(538225887)) Then
            Text = Text.Replace(StringTable.Lookup(538225887), StringTable.Lookup(538225904))
        End If

        ' The width is converted to points; with AsCell the two cell margins are taken off, so a
        ' 50 mm cell with a 1 mm margin wraps at 50 × 2.8345 − 2 × 2.8345 = 136.056 points.
        MaxWidth = ConvertFromToScale(_currentUnit, UnitMode.pt, MaxWidth, 4)
        If AsCell Then MaxWidth = Math.Round(MaxWidth - (_CellMargin * 2 * _unitToPointScalefactor), 4)

        ' A width of zero or less, or empty text, still counts as one line.
        If MaxWidth <= 0 Then Return LineHeight
        If Text = String.Empty Then Return LineHeight

        'no wordwrap
        If Not Text.Contains(StringTable.Lookup(538225904)) AndAlso Math.Round(GetStringWidth(Text) + GetDefaultCharWidth(), 4) <= Math.Round(MaxWidth, 4) Then
            Return LineHeight
        End If

        Dim lenstr As Integer = Text.Length
        If lenstr > 0 Then
            ' A trailing break character is left out of the loop, so it does not add an empty last
            ' line.
            If Text.EndsWith(StringTable.Lookup(538225904)) Then lenstr -= 1
        End If
        Dim l As Integer

        Dim aLastBorder As String = String.Empty

        If _bordertype = StringTable.Lookup(538243908) Or _bordertype = 1 Then
            aLastBorder = StringTable.Lookup(538243929)
        Else
            aLastBorder = String.Empty

            If _bordertype.ToUpper.Contains(StringTable.Lookup(538246968)) Then aLastBorder &= 4
            If _bordertype.ToUpper.Contains(StringTable.Lookup(538246951)) Then aLastBorder &= 5
            If _bordertype.ToUpper.Contains(StringTable.Lookup(538247012)) Then aLastBorder &= 2
        End If

        ' sep is the index of the last separator on the current line, ls is where the line starts,
        ' _ls is the width so far in points, and j is the line count, which starts at 1.
        Dim sep As Integer = -1
        l = 0
        Dim ls As Integer = 0
        Dim _ls As Double = 0.0
        Dim cs As Integer = 1
        Dim j As Integer = 1
        Dim _cstring As String
        While l <= lenstr - 1
            _cstring = Text.Substring(l, 1)
            ' A break character starts a new line and is skipped, and the position and width state
            ' is reset for that line.
            If _cstring = StringTable.Lookup(538225904) Then
                j += 1
                l += 1
                sep = -1
                ls = l
                _ls = 0.0
                cs += 1
            End If

            If _cstring = StringTable.Lookup(538225691) Then sep = l

            _ls += Math.Round(GetStringWidth(_cstring), 4)

            ' On overflow the code counts a line and goes back to just after the last separator.
            ' Without a separator, it steps forward one character only when the line is still
            ' empty, so the loop always advances.
            If ((_ls + GetDefaultCharWidth())) >= MaxWidth Then
                j += 1
                If sep <> -1 Then
                    l = sep + 1
                Else
                    If l = ls Then l += 1
                End If
                sep = -1
                ls = l
                _ls = 0.0
                cs += 1
            Else
                l += 1
            End If
        End While

        ' j starts at 1, so the result is at least one line height; for example, text with one
        ' break character and short halves gives 2 × LineHeight.
        If j = 0 Then j = 1
        Return Math.Round(((LineHeight * j)), 4)
    End Function

    ''' <summary>
    ''' Left x, in the current unit, that centres the text on the current page; on A4 in mm, a 50 mm
    ''' text gives (209.9166 − 50) / 2 = 79.9583.
    ''' </summary>
    Public Function GetStringCenterLeftPosOnScale(ByVal Text As String) As Double
        Return (PageWidthOnScale - GetStringWidthOnScale(Text)) / 2
    End Function

    ''' <summary>
    ''' Swaps the stored width and height without checking the current orientation, so calling it
    ''' twice with Landscape restores portrait. It has to follow SetPageSize, because that call
    ''' overwrites both values.
    ''' </summary>
    Public Sub SetOrientation(ByVal Value As OrientationPage)
        Dim w, h As Double
        ReDim Preserve _wPt(_NumPage)
        ReDim Preserve _hPt(_NumPage)
        ReDim Preserve _sThisOrientation(_NumPage)
        ' Before this point the arrays are grown so that index _NumPage exists, even on a page
        ' whose size has not been set yet.
        w = _wPt(_NumPage)
        h = _hPt(_NumPage)

        Select Case Value
            Case OrientationPage.Landscape
                _wPt(_NumPage) = h
                _hPt(_NumPage) = w
                _sThisOrientation(_NumPage) = StringTable.Lookup(538242910)
            Case Else
                _wPt(_NumPage) = w
                _hPt(_NumPage) = h
                _sThisOrientation(_NumPage) = StringTable.Lookup(538241352)
        End Select

        ReDim Preserve _wPt(_NumPage)
        ReDim Preserve _hPt(_NumPage)
        ReDim Preserve _sThisOrientation(_NumPage)
    End Sub

    ''' <summary>
    ''' Sets the pagesize in the current scale of the unit for the actual page counter, default is mm
    ''' </summary>
    ''' <param name="Width">pagesize width</param>
    ''' <param name="Height">pagesize height</param>
    Public Sub SetPageSize(ByVal Width As Double, ByVal Height As Double)
        ReDim Preserve _wPt(_NumPage)
        ReDim Preserve _hPt(_NumPage)
        ReDim Preserve _sThisOrientation(_NumPage)

        _wPt(_NumPage) = Width * _unitToPointScalefactor
        _hPt(_NumPage) = Height * _unitToPointScalefactor
    End Sub

    ''' <summary>
    ''' Sets the pagesize for the actual page counter, default is A4
    ''' </summary>
    Public Sub SetPageSize(Optional ByVal Page As PageSize = PageSize.Format_A4)
        ReDim Preserve _wPt(_NumPage)
        ReDim Preserve _hPt(_NumPage)
        ReDim Preserve _sThisOrientation(_NumPage)

        Select Case Page
            Case PageSize.Format_A3
                _wPt(_NumPage) = 842
                _hPt(_NumPage) = 1191
            Case PageSize.Format_A5
                _wPt(_NumPage) = 420
                _hPt(_NumPage) = 595
            Case PageSize.Format_Letter
                _wPt(_NumPage) = 612
                _hPt(_NumPage) = 792
            Case PageSize.Format_Legal
                _wPt(_NumPage) = 612
                _hPt(_NumPage) = 1008
            Case Else
                _wPt(_NumPage) = 595
                _hPt(_NumPage) = 842
        End Select
    End Sub

    ''' <summary>
    ''' Returns the actual page number
    ''' </summary>
    Public ReadOnly Property PageNumber() As Integer
        Get
            Return _page
        End Get
    End Property

    ''' <summary>
    ''' Returns the amount of pages
    ''' </summary>
    Public ReadOnly Property PageCount() As Integer
        Get
            ' _arrPagePosition is filled by PDF_Pages during EndDoc; index 0 is not a page.
            Return Math.Max(_arrPagePosition.Count - 1, 0)
        End Get
    End Property

    ''' <summary>
    ''' Sets of gets the height of the actual page
    ''' </summary>
    Public Property PageHeight() As Double
        Get
            Return _hPt(_NumPage)
        End Get
        Set(ByVal value As Double)
            _hPt(_NumPage) = value
        End Set
    End Property

    ''' <summary>
    ''' Sets of gets the width of the actual page
    ''' </summary>
    Public Property PageWidth() As Double
        Get
            Return _wPt(_NumPage)
        End Get
        Set(ByVal value As Double)
            _wPt(_NumPage) = value
        End Set
    End Property

    ''' <summary>
    ''' Gets of the width of the actual page in the current scale
    ''' </summary>
    Public ReadOnly Property PageWidthOnScale() As Double
        Get
            Return ConvertFromToScale(UnitMode.pt, _currentUnit, PageWidth, 4)
        End Get
    End Property

    ''' <summary>
    ''' Gets of the height of the actual page in the current scale
    ''' </summary>
    Public ReadOnly Property PageHeightOnScale() As Double
        Get
            Return ConvertFromToScale(UnitMode.pt, _currentUnit, PageHeight, 4)
        End Get
    End Property

    ''' <summary>
    ''' DrawEllipse, DrawPolygon and DrawRectangle match _drawmode against these same looked-up
    ''' codes to choose colours and the painting fragment.
    ''' </summary>
    Public Sub SetDrawMode(ByVal Value As DrawMode)
        Select Case Value
            Case DrawMode.Draw : _drawmode = StringTable.Lookup(538241336)
            Case DrawMode.DrawBorder : _drawmode = StringTable.Lookup(538246918)
            Case Else : _drawmode = String.Empty
        End Select
    End Sub

    ''' <summary>
    ''' Sets the color value for the pen to draw the text for print
    ''' </summary>
    Public Sub SetTextColor(ByVal ColorArgb As ColorValue)
        Dim _PDFRGB As PdfRGB
        _PDFRGB = RgbToPDFrgb(ColorArgb)
        _textcolor = PdfRGBtoString(_PDFRGB, StringTable.Lookup(538223734))
    End Sub

    ''' <summary>
    ''' Sets the color value for the pen to draw the text for print
    ''' </summary>
    Public Sub SetTextColor(ByVal R As Integer, ByVal G As Integer, ByVal B As Integer)
        Dim _PDFRGB As PdfRGB
        _PDFRGB.in_r = R
        _PDFRGB.in_g = G
        _PDFRGB.in_b = B
        _textcolor = PdfRGBtoString(_PDFRGB, StringTable.Lookup(538223734))
    End Sub

    ''' <summary>
    ''' Sets the color value for the pen to draw lines for print
    ''' </summary>
    Public Sub SetLineColor(ByVal ColorArgb As ColorValue)
        Dim _PDFRGB As PdfRGB
        _PDFRGB = RgbToPDFrgb(ColorArgb)
        _linecolor = PdfRGBtoString(_PDFRGB, StringTable.Lookup(538246927))
    End Sub

    ''' <summary>
    ''' Sets the color value for the pen to draw lines for print
    ''' </summary>
    Public Sub SetLineColor(ByVal R As Integer, ByVal G As Integer, ByVal B As Integer)
        Dim _PDFRGB As PdfRGB
        _PDFRGB.in_r = R
        _PDFRGB.in_g = G
        _PDFRGB.in_b = B
        _linecolor = PdfRGBtoString(_PDFRGB, StringTable.Lookup(538246927))
    End Sub

    Public Sub SetDrawColor(ByVal ColorArgb As ColorValue)
        Dim _PDFRGB As PdfRGB
        _PDFRGB = RgbToPDFrgb(ColorArgb)
        _drawcolor = PdfRGBtoString(_PDFRGB, StringTable.Lookup(538246938))
    End Sub

    Public Sub SetDrawColor(ByVal R As Integer, ByVal G As Integer, ByVal B As Integer)
        Dim _PDFRGB As PdfRGB
        _PDFRGB.in_r = R
        _PDFRGB.in_g = G
        _PDFRGB.in_b = B
        _drawcolor = PdfRGBtoString(_PDFRGB, StringTable.Lookup(538246938))
    End Sub

    ''' <summary>
    ''' The looked-up codes for Right and Left are the same ones SetBorder uses for the right and
    ''' left sides; Left is also the fallback.
    ''' </summary>
    Public Sub SetAlignment(ByVal Value As Align)
        Select Case Value
            Case Align.Right
                _aligns = StringTable.Lookup(538246951)
            Case Align.Center
                _aligns = StringTable.Lookup(538241159)
            Case Align.Justify
                _aligns = StringTable.Lookup(538246959)
            Case Else
                _aligns = StringTable.Lookup(538246968)
        End Select
    End Sub

    ''' <summary>
    ''' The angle is stored negated and used only by the next DrawText, which clears it; DrawCell
    ''' and the shape methods ignore it.
    ''' </summary>
    Public Sub SetRotation(ByVal Angle As Double)
        _rotation = -1 * Angle
    End Sub

    ''' <summary>
    ''' The code is cleared first, so any value that is not listed ends up as the None code.
    ''' </summary>
    Public Sub SetBorder(ByVal Value As BorderValue)
        _bordertype = String.Empty
        Select Case Value
            Case BorderValue.All : _bordertype = StringTable.Lookup(538222910)
            Case BorderValue.Top : _bordertype = StringTable.Lookup(538247012)
            Case BorderValue.Bottom : _bordertype = StringTable.Lookup(538242902)
            Case BorderValue.Left : _bordertype = StringTable.Lookup(538246968)
            Case BorderValue.Right : _bordertype = StringTable.Lookup(538246951)
            Case Else : _bordertype = StringTable.Lookup(538222918)
        End Select

    End Sub

    ''' <summary>
    ''' Given in the current unit; the default of 0.2 in mm is written as 0.5669 points.
    ''' </summary>
    Public Sub SetLineWidth(ByVal Size As Double)
        _lw = Size
    End Sub

    ''' <summary>
    ''' Dash lengths are scaled by the current factor and truncated: in mm, Dash gives 45 and 22 (16
    ''' × 2.8345 and 8 × 2.8345), and Dot gives 2. Changing the unit later does not rebuild this
    ''' fragment.
    ''' </summary>
    Public Sub SetLineStyle(ByVal Line As LineStyle)
        _fi = String.Empty
        Select Case Line
            Case LineStyle.Dash : _fi = StringTable.Lookup(538224930) & Math.Truncate(16 * _unitToPointScalefactor) & StringTable.Lookup(538225691) & Math.Truncate(8 * _unitToPointScalefactor) & StringTable.Lookup(538243203)
            Case LineStyle.Dashdot : _fi = StringTable.Lookup(538224930) & Math.Truncate(8 * _unitToPointScalefactor) & StringTable.Lookup(538225691) & Math.Truncate(7 * _unitToPointScalefactor) & StringTable.Lookup(538225691) & Math.Truncate(2 * _unitToPointScalefactor) & StringTable.Lookup(538225691) & Math.Truncate(7 * _unitToPointScalefactor) & StringTable.Lookup(538243203)
            Case LineStyle.Dashdotdot : _fi = StringTable.Lookup(538224930) & Math.Truncate(4 * _unitToPointScalefactor) & StringTable.Lookup(538225691) & Math.Truncate(4 * _unitToPointScalefactor) & StringTable.Lookup(538225691) & Math.Truncate(2 * _unitToPointScalefactor) & StringTable.Lookup(538225691) & Math.Truncate(4 * _unitToPointScalefactor) & StringTable.Lookup(538225691) & Math.Truncate(2 * _unitToPointScalefactor) & StringTable.Lookup(538225691) & Math.Truncate(4 * _unitToPointScalefactor) & StringTable.Lookup(538243203)
            Case LineStyle.Dot : _fi = StringTable.Lookup(538224930) & Math.Truncate(_unitToPointScalefactor) & StringTable.Lookup(538225691) & Math.Truncate(_unitToPointScalefactor) & StringTable.Lookup(538243216)
            Case Else : _fi = StringTable.Lookup(538243230)
        End Select
    End Sub

    Public Sub SetFont(ByVal Name As FontName, ByVal Size As Short, Optional ByVal Style As FontStyle = FontStyle.Normal)
        Dim Family As String = String.Empty
        Select Case Name
            Case FontName.Courier
                Family = StringTable.Lookup(538247087)
            Case FontName.Times
                Family = StringTable.Lookup(538243243)
            Case FontName.Symbol
                Family = StringTable.Lookup(538247101)
            Case FontName.Zapfdingbats
                Family = StringTable.Lookup(538243095)
            Case Else
                Family = StringTable.Lookup(538243187)
        End Select

        Select Case Style
            Case FontStyle.BoldItalic
                If Family = StringTable.Lookup(538243243) Then
                    Family &= StringTable.Lookup(538243288)
                Else
                    Family &= StringTable.Lookup(538243306)
                End If
            Case FontStyle.Italic
                If Family = StringTable.Lookup(538243243) Then
                    Family = StringTable.Lookup(538243255)
                Else
                    Family &= StringTable.Lookup(538243273)
                End If

            Case FontStyle.Bold
                Family &= StringTable.Lookup(538243325)
            Case Else
                If Family = StringTable.Lookup(538243243) Then Family &= StringTable.Lookup(538243337)
        End Select

        ' Set font
        _currentfont = New PDFFonts.FontItem

        ' The new FontItem replaces the current font. DrawText and PDF_RenderText look up its
        ' resource index through _fonts.GetFontIndex.
        _currentfont.setfontname(Name)
        _currentfont.setfontsize(Size)
        _currentfont.setfontstyle(Style)

        ' Registering here is what makes PDF_Fonts write a font object for this name and style in
        ' EndDoc, so fonts chosen on any page are included.
        _fonts.AddFont(_currentfont.getfontname(), _currentfont.getfontstyle())

    End Sub

    '****************************************************************
    'Function to lay out Ellipse.
    'Parameter:
    'Point X,Point Y
    'Corresponds to the center of the ellipse. 
    'Either RadiusX or RadiusY specifies the half of the width and height of an ellipse respectively.
    '****************************************************************
    Public Sub DrawEllipse(ByVal X As Double, ByVal Y As Double, ByVal RX As Double, Optional ByVal RY As Double = 0, Optional ByVal URLLink As String = "")

        ' A zero RY draws a circle. The four curves pass through (X, Y+RY/2), (X+RX/2, Y), (X+RX,
        ' Y+RY/2) and (X+RX/2, Y+RY), so the shape fills the box from X to X+RX and from Y to
        ' Y+RY; for example, X=10, Y=20, RX=40 spans 10 to 50 and 20 to 60.
        If (RY = 0) Then
            RY = RX
        End If

        '"S",draws the outline of the figure,
        '"f",fill inside,
        '"B" fill inside and draw a anchor line
        Dim op As String = String.Empty
        ' Draw writes the draw colour, DrawBorder writes both draw and line colours, and Normal
        ' writes only the line colour; each case also sets the painting fragment op.
        Select Case _drawmode
            Case StringTable.Lookup(538241336)
                PDF_StrWrite(_str, _drawcolor)
                op = StringTable.Lookup(538243350)
            Case StringTable.Lookup(538246918)
                PDF_StrWrite(_str, _drawcolor)
                PDF_StrWrite(_str, _linecolor)
                op = StringTable.Lookup(538242902)
            Case String.Empty
                PDF_StrWrite(_str, _linecolor)
                op = StringTable.Lookup(538241861)
        End Select

        'line style
        PDF_StrWrite(_str, _fi)
        ' The path starts at the left middle point, with y flipped against the current page
        ' height.
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(X * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - ((Y + RY / 2) * _unitToPointScalefactor)) & StringTable.Lookup(538243360)) 'Specify the starting point of the Ellipse. (x, y)

        'First piece of shape
        PDF_StrWrite(_str, PDF_SinglefmtNoCast((X * _unitToPointScalefactor), _hPt(_NumPage) - ((Y + RY / 2 - RY / 2 * 11 / 20) * _unitToPointScalefactor), ((X + RX / 2 - RX / 2 * 11 / 20) * _unitToPointScalefactor), _hPt(_NumPage) - (Y * _unitToPointScalefactor), ((X + RX / 2) * _unitToPointScalefactor), _hPt(_NumPage) - (Y * _unitToPointScalefactor)))
        'Second piece
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(((X + RX / 2 + RX / 2 * 11 / 20) * _unitToPointScalefactor), _hPt(_NumPage) - (Y * _unitToPointScalefactor), ((X + RX) * _unitToPointScalefactor), _hPt(_NumPage) - ((Y + RY / 2 - RY / 2 * 11 / 20) * _unitToPointScalefactor), ((X + RX) * _unitToPointScalefactor), _hPt(_NumPage) - ((Y + RY / 2) * _unitToPointScalefactor)))
        'Third one
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(((X + RX) * _unitToPointScalefactor), _hPt(_NumPage) - ((Y + RY / 2 + RY / 2 * 11 / 20) * _unitToPointScalefactor), ((X + RX / 2 + RX / 2 * 11 / 20) * _unitToPointScalefactor), _hPt(_NumPage) - ((Y + RY) * _unitToPointScalefactor), ((X + RX / 2) * _unitToPointScalefactor), _hPt(_NumPage) - ((Y + RY) * _unitToPointScalefactor)))
        'Fourth one
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(((X + RX / 2 - RX / 2 * 11 / 20) * _unitToPointScalefactor), _hPt(_NumPage) - ((Y + RY) * _unitToPointScalefactor), (X * _unitToPointScalefactor), _hPt(_NumPage) - ((Y + RY / 2 + RY / 2 * 11 / 20) * _unitToPointScalefactor), (X * _unitToPointScalefactor), _hPt(_NumPage) - ((Y + RY / 2) * _unitToPointScalefactor)))
        ' The line width and op are written after the four curves, so the whole closed path is
        ' painted at once.
        PDF_StrWrite(_str, PDF_SinglefmtNoCast((_lw * _unitToPointScalefactor)) & StringTable.Lookup(538243369) & op) 'S,fill,then draw the anchor point
        ' Leaves the text colour set to White after the call; later text needs its colour set
        ' again.
        SetTextColor(ColorValue.White)
        _linkText = StringTable.Lookup(538243379)
        _current_activeElement = StringTable.Lookup(538243390)
        ' The link anchor is truncated to whole units; the private DrawLink records nothing when
        ' URLLink is empty.
        DrawLink(URLLink, StringTable.Lookup(538243390), Math.Truncate(X - (RX) / 2), Math.Truncate((Y + RY / 2) - (RY / 2 * 11 / 20)))
        _current_activeElement = String.Empty
    End Sub


    ''' <summary>
    ''' Formats the six control numbers of one curve segment, each rounded to two decimals, and ends
    ''' them with the curve fragment.
    ''' </summary>
    Private Function PDF_SinglefmtNoCast(ByVal b As Double, ByVal s As Double, ByVal x As Double, ByVal y As Double, ByVal c As Double, ByVal d As Double) As String
        Return PDF_SinglefmtNoCast(b) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(s) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(x) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(y) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(c) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(d) & StringTable.Lookup(538243404)
    End Function

'****************************************************************
'Function to lay out Polygon with 3 and more Points.
'Parameter:
'ByVal Points(x, y) As PolygonPoints
'Corresponds to the points of an Polygon in relation to an Rectangle.
'****************************************************************
    Public Sub DrawPolygon(ByVal Points As PolygonPoints())
        ' A null or empty array draws nothing. The path starts at Points(0), draws a segment to
        ' every point, including Points(0) again, and closes back to Points(0).
        If Not Points Is Nothing AndAlso Points.Length > 0 Then
            Dim op As String = String.Empty
            Select Case _drawmode
                Case StringTable.Lookup(538241336)
                    PDF_StrWrite(_str, _drawcolor)
                    op = StringTable.Lookup(538243350)
                Case StringTable.Lookup(538246918)
                    PDF_StrWrite(_str, _drawcolor)
                    PDF_StrWrite(_str, _linecolor)
                    op = StringTable.Lookup(538242902)
                Case String.Empty
                    PDF_StrWrite(_str, _linecolor)
                    op = StringTable.Lookup(538241861)
            End Select

            ' This opening fragment is paired with the one written after painting, so the
            ' polygon's colour and dash settings stay inside that pair.
            PDF_StrWrite(_str, StringTable.Lookup(538243413))

            'line style
            PDF_StrWrite(_str, _fi)

            'Set start Point
            PDF_PolygonAddPoint(Points(0).X, Points(0).Y)

            For Each p As PolygonPoints In Points
                PDF_PolygonKidAdd(p.X, p.Y)
            Next

            PDF_PolygonKidAdd(Points(0).X, Points(0).Y)

            PDF_StrWrite(_str, PDF_SinglefmtNoCast((_lw * _unitToPointScalefactor)) & StringTable.Lookup(538243369) & op) 'S,fill,then draw the anchor point
            PDF_StrWrite(_str, StringTable.Lookup(538243433))

        End If
    End Sub

    ''' <summary>
    ''' Writes the starting-point fragment, with y flipped; DrawLine and DrawEllipse use the same
    ''' fragment.
    ''' </summary>
    Private Sub PDF_PolygonAddPoint(ByVal b As Double, ByVal s As Double)
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(b * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - ((s * _unitToPointScalefactor))) & StringTable.Lookup(538243360))
    End Sub

    ''' <summary>
    ''' Writes a segment to the point, using the same scaling and flip as the start point.
    ''' </summary>
    Private Sub PDF_PolygonKidAdd(ByVal b As Double, ByVal s As Double)
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(b * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - ((s * _unitToPointScalefactor))) & StringTable.Lookup(538243451))
    End Sub

    ''' <summary>
    ''' The points come first, then the line colour and width with the stroke fragment, all between
    ''' an opening and a closing fragment.
    ''' </summary>
    Public Sub DrawLine(ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double)
        PDF_StrWrite(_str, StringTable.Lookup(538243569))
        'line style
        PDF_StrWrite(_str, _fi)
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(X1 * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - Y1 * _unitToPointScalefactor) & StringTable.Lookup(538243360))
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(X2 * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - Y2 * _unitToPointScalefactor) & StringTable.Lookup(538243451))

        PDF_StrWrite(_str, _linecolor)
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(_lw * _unitToPointScalefactor) & StringTable.Lookup(538243505))
        PDF_StrWrite(_str, StringTable.Lookup(538243587))
    End Sub

    ''' <summary>
    ''' Draws a horizontal line from X to X+W at height Y.
    ''' </summary>
    Public Sub DrawLineHor(ByVal X As Double, ByVal Y As Double, ByVal W As Double)
        PDF_StrWrite(_str, StringTable.Lookup(538243486))
        'line style
        PDF_StrWrite(_str, _fi)
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(X * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - Y * _unitToPointScalefactor) & StringTable.Lookup(538243360))
        PDF_StrWrite(_str, PDF_SinglefmtNoCast((X + W) * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - Y * _unitToPointScalefactor) & StringTable.Lookup(538243451))

        PDF_StrWrite(_str, _linecolor)
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(_lw * _unitToPointScalefactor) & StringTable.Lookup(538243505))
        PDF_StrWrite(_str, StringTable.Lookup(538243516))
    End Sub

    ''' <summary>
    ''' Because y grows downward, a positive H draws from Y down to Y+H.
    ''' </summary>
    Public Sub DrawLineVer(ByVal X As Double, ByVal Y As Double, ByVal H As Double)
        PDF_StrWrite(_str, StringTable.Lookup(538243533))
        'line style
        PDF_StrWrite(_str, _fi)
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(X * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - Y * _unitToPointScalefactor) & StringTable.Lookup(538243360))
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(X * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - ((Y + H) * _unitToPointScalefactor)) & StringTable.Lookup(538243451))

        PDF_StrWrite(_str, _linecolor)
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(_lw * _unitToPointScalefactor) & StringTable.Lookup(538243505))
        PDF_StrWrite(_str, StringTable.Lookup(538243552))
    End Sub

    Public Sub DrawRectangle(ByVal X As Double, ByVal Y As Double, ByVal W As Double, ByVal H As Double, Optional ByVal URLLink As String = "")

        ' The rectangle is written as the top-left corner, the width and a negated height, so it
        ' extends downward from Y. In mm on A4, X=20, Y=40, W=100, H=20 gives 56.69, 728.62,
        ' 283.45 and −56.69.
        Dim op As String = String.Empty

        'begin shape
        PDF_StrWrite(_str, StringTable.Lookup(538243603))

        Select Case _drawmode
            Case StringTable.Lookup(538241336)
                PDF_StrWrite(_str, _drawcolor)
                ' In Draw mode the rectangle uses its own fill fragment, which differs from the
                ' one the ellipse and polygon use.
                op = StringTable.Lookup(538243623)
            Case StringTable.Lookup(538246918)
                PDF_StrWrite(_str, _drawcolor)
                PDF_StrWrite(_str, _linecolor)
                op = StringTable.Lookup(538242902)
            Case String.Empty
                PDF_StrWrite(_str, _linecolor)
                op = StringTable.Lookup(538241861)
        End Select

        'line style
        PDF_StrWrite(_str, _fi)

        'line size
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(_lw * _unitToPointScalefactor) & StringTable.Lookup(538243505))

        'draw the rectangle
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(X * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - Y * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(W * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(-1 * H * _unitToPointScalefactor) & StringTable.Lookup(538243631) & op)

        SetTextColor(ColorValue.White)
        _linkText = StringTable.Lookup(538243379)
        _current_activeElement = StringTable.Lookup(538243642)
        ' The link width is the rectangle width rounded by CInt to whole units, and the link is
        ' anchored 5 units inside the left edge at half height.
        _LinkWidth = CInt(W)
        DrawLink(URLLink, StringTable.Lookup(538243642), Math.Truncate(X + 5), Math.Truncate(Y + (H / 2)))
        PDF_StrWrite(_str, StringTable.Lookup(538243658))
        _current_activeElement = String.Empty
        ' Leaves the text colour set to Black, after the White used for the link text.
        SetTextColor(ColorValue.Black)
    End Sub

    '****************************************************************
    'Converts a HTML-Colorcode to a PdfRGB value.
    'Parameter:
    'sColor:
    'Corresponds to a HTML-Colorcode. It must be a hexadecimal string containing
    'at least 3 Hexadecimals. E.g.: #123456, &H123, 0x123ABC, #B4F
    'In short HTML-Colors are represented like: #RRGGBB or #RGB 
    '****************************************************************
    Public Function HtmlColorToRgbColor(sColor As String) As PdfRGB
        ' Empty or null input gives all components 0.
        If String.IsNullOrEmpty(sColor) Then Return New PdfRGB
        Dim s As String = sColor
        ' Longer input keeps only its last six characters, so prefixes drop off: "0x123ABC"
        ' becomes "123ABC", giving 18, 58 and 188.
        If sColor.Length > 6 Then ' eslim IO sadece renk codunu istiyoruz
            s = s.Substring(s.Length - 6, 6)
        ElseIf sColor.Length = 3 Then
            ' Each of the three digits is doubled: "B4F" becomes "BB44FF", giving 187,
            ' 68, 255.
            s = New String(s(0), 2) & New String(s(1), 2) & New String(s(2), 2) 'Hex ist eine 3er-Zahl, wir brauchen aber mindestens 24 Bit. Also alles verdoppeln.
        ElseIf sColor.Length = 4 Then
            ' Four characters lose the first one and each digit is then doubled, so "#B4F" gives the same
            ' as "B4F".
            s = s.Substring(s.Length - 3, 3)
            s = New String(s(0), 2) & New String(s(1), 2) & New String(s(2), 2) 'Hex ist eine 3er-Zahl, wir brauchen aber mindestens 24 Bit. Also alles verdoppeln.
        ElseIf sColor.Length < 6 Then
            ' Five characters are padded with a leading zero, so "12345" is read as "012345"; six
            ' characters are used as they are.
            s = s.PadLeft(6, "0"c)
        End If

        ' Each component is read from two characters, with a looked-up prefix placed before them
        ' for CByte.
        Return New PdfRGB With {
            .in_r = CByte(StringTable.Lookup(538243689) & s.Substring(0, 2)),
            .in_g = CByte(StringTable.Lookup(538243689) & s.Substring(2, 2)),
            .in_b = CByte(StringTable.Lookup(538243689) & s.Substring(4, 2))
        }
    End Function

    '****************************************************************
    'Converts a PdfRGB value in a PDF RGB string.
    ' Adds at linecolor, drawcolor or textcolor the neccessary PDF codes.
    '****************************************************************
    Private Function PdfRGBtoString(ByVal Col As PdfRGB, ByVal Stype As String) As String
        Dim R, G, B As Integer
        R = Col.in_r
        G = Col.in_g
        B = Col.in_b

        Dim RetStr As String = String.Empty
        Select Case Stype
            Case StringTable.Lookup(538223734), StringTable.Lookup(538246938)
                RetStr = PDF_SinglefmtNoCast(Math.Round(R / 255, 3), 3) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(Math.Round(G / 255, 3), 3) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(Math.Round(B / 255, 3), 3) & StringTable.Lookup(538243698)
            Case StringTable.Lookup(538246927)
                RetStr = PDF_SinglefmtNoCast(Math.Round(R / 255, 3), 3) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(Math.Round(G / 255, 3), 3) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(Math.Round(B / 255, 3), 3) & StringTable.Lookup(538243708)
        End Select
        Return RetStr
    End Function

    Public Sub DrawLink(ByVal X As Double, ByVal Y As Double, ByVal Text As String, Optional ByVal Url As String = "")
        ' The link is drawn in underline style, and the style is restored afterwards. The width
        ' and height of the recorded rectangle depend on _linkatpos or on the active element, and
        ' the height is always the font size in points.
        PDF_StrWrite(_str, StringTable.Lookup(538243718))
        Dim fs As FontStyle = _currentfont.getfontstyle()
        _currentfont.setfontstyle(FontStyle.Underline)

        Dim _w, _h As Double
        If _linkatpos Then
            SetTextColor(ColorValue.Blue)
            ' For images, the stored width and height are converted to points, the text is drawn
            ' blue, and no text is written.
            _w = _CellWidth * _unitToPointScalefactor
            _h = _CellHeight * _unitToPointScalefactor
            DrawText(String.Empty, X, Y)
        Else
            Select Case _current_activeElement
                ' For shapes and text lines the visible text was already drawn, so empty text is
                ' written and the width comes from _linkText or _LinkWidth.
                Case StringTable.Lookup(538243390)
                    _w = CInt(GetStringWidth(_linkText))
                    _h = _currentfont.getfontsize()
                    DrawText(String.Empty, X, Y)
                Case StringTable.Lookup(538243642)
                    _w = _LinkWidth * _unitToPointScalefactor
                    _h = _currentfont.getfontsize()
                    DrawText(String.Empty, X, Y)
                Case StringTable.Lookup(538243738)
                    _w = CInt(GetStringWidth(_linkText))
                    _h = _currentfont.getfontsize()
                    DrawText(String.Empty, X, Y)
                Case Else
                    ' A plain call writes Text itself and sizes the link to its width in points.
                    _w = CInt(GetStringWidth(Text))
                    _h = _currentfont.getfontsize()
                    DrawText(Text, X, Y)
            End Select
        End If
        _linkatpos = False
        _currentfont.setfontstyle(fs)

        _current_activeElement = String.Empty

        ' With no Url, the visible text is used as the link target.
        If Url = String.Empty Then Url = Text
        DrawLink(X, Y, _w, _h, Text, Url)
        PDF_StrWrite(_str, StringTable.Lookup(538243749))

    End Sub

    Private Sub DrawLink(ByVal X As Double, ByVal Y As Double, ByVal W As Double, ByVal H As Double, ByVal s As String, ByVal t As String)
        ' Link numbers on a page start at 1, because NewPage resets the counter to 0.
        _countcells += 1

        ReDim Preserve _links(_countcells)

        ' Store link
        Dim c As link = New link
        c.lnk_pageno = _page
        c.lnk_posy = Y
        c.lnk_domain = t

        _links(_countcells) = c

        ' Store cell
        Dim d As cell = New cell
        ' X and Y are converted and flipped here, but W and H are expected in points already.
        d.posx = X * _unitToPointScalefactor
        d.posy = _hPt(_NumPage) - (Y * _unitToPointScalefactor)
        d.cell_width = W
        d.cell_Height = H
        ' The annotation target is t, or s when t is empty.
        If t.Length > 0 Then
            d.url = t
        Else
            d.url = s
        End If
        _cc(_page, _countcells) = d

        ' The flag arrays are grown to the current page so that PDF_PageValues finds this page's
        ' flag and link count.
        ReDim Preserve _mc(_page)
        ReDim Preserve _mc_pagecount(_page)

        _mc(_page) = True
        _mc_pagecount(_page) = _countcells
    End Sub

'****************************************************************
'Rotates at X,Y
'Parameter Double Angle:
'Angle in degrees.
'****************************************************************
Private Sub PDF_RorateAt(Angle As Double, x As Double, y As Double)

    ' A zero angle writes nothing. DrawText calls this only for non-zero rotation.
    If Angle <> 0 Then

        ' The angle is converted to radians using 3.1416.
        Const _pi = 3.1416
        'Angle to radians.
        Angle = Angle * _pi / 180.0
        'Calculate Sinus
        Dim c, s As Double
        c = Math.Cos(Angle)
        s = Math.Sin(Angle)

        'Calculate points.
        Dim p1, p2 As Double
        'Multiply with scale.
        p1 = x * _unitToPointScalefactor
        p2 = _hPt(_NumPage) - y * _unitToPointScalefactor

        'Write the rotate matrix.
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(c, 5) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(-1.0 * s, 5) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(s, 5) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(c, 5) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(p1) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(p2) & StringTable.Lookup(538243767))
    End If
End Sub

'****************************************************************
'Write text at X,Y.
'Parameter Text:
'The text should not contain carriage returns or linefeeds.
'****************************************************************
    Public Sub DrawText(ByVal Text As String, ByVal X As Double, ByVal Y As Double)
        ' Replace specific Chars with PDF Chars
        Dim _outText As String = Text.Replace(StringTable.Lookup(538224914), StringTable.Lookup(538229882))
        ' The second replacement also rewrites what the first produced, so the four replacements
        ' must stay in this order; PDF_RenderText, PDF_PageValues and PDF_OutlineObj repeat the
        ' same sequence.
        _outText = _outText.Replace(StringTable.Lookup(538229882), StringTable.Lookup(538221568))
        _outText = _outText.Replace(StringTable.Lookup(538229393), StringTable.Lookup(538243777))
        _outText = _outText.Replace(StringTable.Lookup(538223309), StringTable.Lookup(538243786))

        ' Output text color
        If _textcolor <> String.Empty Then
            ' The colour fragment is written before the text object, and only when a text colour
            ' is set.
            PDF_StrWrite(_str, StringTable.Lookup(538243795) & _textcolor & StringTable.Lookup(538225691))
        End If

        'Check Underline
        Dim s As String = String.Empty
        ' The underline fragment is prepared from the unescaped text, with the position in points;
        ' PDF_Textstring flips y itself in this mode.
        If _currentfont.getfontstyle() = FontStyle.Underline Then
            s = PDF_Textstring(False, Text, X * _unitToPointScalefactor, Y * _unitToPointScalefactor)
        End If

        PDF_StrWrite(_str, StringTable.Lookup(538243804))
        'BT (BeginText)
        PDF_StrWrite(_str, StringTable.Lookup(538243824))
        'Text matrix
        If _rotation = 0 Then
            PDF_StrWrite(_str, PDF_SinglefmtNoCast(X * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - Y * _unitToPointScalefactor - GetLineHeight() - 2) & StringTable.Lookup(538243833))
        Else
            ' Rotated text is placed at (X, Y) by the matrix, without the line-height shift, and
            ' the rotation is cleared so only this call is rotated.
            PDF_RorateAt(_rotation, X, Y)
            _rotation = 0
        End If
        'Font
        PDF_StrWrite(_str, StringTable.Lookup(538243843) & _fonts.GetFontIndex(_currentfont) & StringTable.Lookup(538225691) & _currentfont.getfontsize() & StringTable.Lookup(538243852))
        'Text
        PDF_StrWrite(_str, StringTable.Lookup(538229393) & _outText & StringTable.Lookup(538243862))

        'End text
        If Not _textcolor = String.Empty Then
            ' Both branches write the same closing fragment and the underline; the coloured branch
            ' writes one more fragment after them.
            PDF_StrWrite(_str, StringTable.Lookup(538243873))
            If _currentfont.getfontstyle() = FontStyle.Underline Then
                PDF_StrWrite(_str, s)
            End If
            PDF_StrWrite(_str, StringTable.Lookup(538243882))
        Else
            PDF_StrWrite(_str, StringTable.Lookup(538243873))
            If _currentfont.getfontstyle() = FontStyle.Underline Then
                PDF_StrWrite(_str, s)
            End If
        End If
        PDF_StrWrite(_str, StringTable.Lookup(538243890))
    End Sub

'****************************************************************
'Write a text in a rectangle.
'Parameter:
'Text: String to print. Carriage returns are allowed. Tabulations must not exist.
'X, Y: Position of the cell.
'W: Cell width.
'H: Cell height.
'UseThisTextHeight: if greater than 0 it is used as height of a line.
'The alignment must be set by SetAlignment, the border by SetBorder.
'****************************************************************
Public Sub DrawCell(ByVal Text As String, ByVal X As Double, ByVal Y As Double, ByVal W As Double, ByVal H As Double, Optional ByVal URLLink As String = "", Optional ByVal UseThisTextHeight As Double = 0)

        ' Empty text is replaced with a single looked-up character, so the cell's border and
        ' background are still drawn; otherwise the separator is turned into the break character.
        If Text = String.Empty Then
            Text = StringTable.Lookup(538225691)
        Else
            Text = Text.Replace(StringTable.Lookup(538225887), StringTable.Lookup(538225904))
        End If

        Dim lenstr, l, ls, sep, cs As Integer
        Dim aFirstBorder, linesep As String
        Dim _posy, LineHeight As Double

        ' The line height is in the current unit; the default adds 3 mm of spacing through
        ' GetLineHeightOnScaleMargins.
        If UseThisTextHeight > 0 Then
            LineHeight = UseThisTextHeight
        Else
            LineHeight = GetLineHeightOnScaleMargins()
        End If

        Dim first_line As Boolean
        Dim _ls As Double
        Dim end_line As Boolean
        Dim _NewCellWidth As Double = W
        ' The first line starts one CellMargin below Y.
        _posy = Y + _CellMargin
        H -= _CellMargin
        Dim _cstring, aLastBorder As String
        ' Wrap width in points, with the margins removed on both sides.
        Dim _CellStringWidth As Double = Math.Round((W * _unitToPointScalefactor) - (_CellMargin * 2 * _unitToPointScalefactor), 4)

        lenstr = Text.Length
        If lenstr > 0 Then
            ' A trailing break character is not rendered as an extra empty line.
            If Text.EndsWith(StringTable.Lookup(538225904)) Then lenstr -= 1
        End If
        aFirstBorder = String.Empty
        aLastBorder = _bordertype
        'one border
        If _bordertype = StringTable.Lookup(538243908) Or _bordertype = 1 Then
            aFirstBorder = StringTable.Lookup(538243919)
            linesep = StringTable.Lookup(538243929)
        Else
            linesep = String.Empty

            If _bordertype.ToUpper.Contains(StringTable.Lookup(538246968)) Then linesep &= 4
            If _bordertype.ToUpper.Contains(StringTable.Lookup(538246951)) Then linesep &= 5
            If _bordertype.ToUpper.Contains(StringTable.Lookup(538247012)) Then linesep &= 2
            aFirstBorder = linesep

        End If
        sep = -1
        l = 0
        ls = 0
        _ls = 0
        cs = 1

        ' This opening fragment is paired with the closing one written at the end of the cell.
        PDF_StrWrite(_str, StringTable.Lookup(538243938))

        first_line = True
        end_line = False

        ' The wrapping rules are those of GetStringHeight, but each finished line is rendered at
        ' _posy, which then moves down by LineHeight.
        While (l <= lenstr - 1)
            _cstring = Text.Substring(l, 1)

            'new row
            If _cstring = StringTable.Lookup(538225904) Then
                ' The border is set again before every line because PDF_RenderText resets it.
                _bordertype = aFirstBorder
                PDF_RenderText(Text.Substring(ls, (l - ls)), X, _posy, _NewCellWidth, LineHeight, String.Empty, first_line, end_line)
                first_line = False
                _posy += LineHeight
                l += 1
                sep = -1
                ls = l
                _ls = 0
                cs += 1
                ' From the second line on, lines use the per-line border string instead of the
                ' first-line one.
                If (cs = 2) Then
                    aFirstBorder = linesep
                End If
            ElseIf _cstring = StringTable.Lookup(538225691) Then
                sep = l
            End If

            _ls += Math.Round(GetStringWidth(_cstring), 4)

            If ((_ls + GetDefaultCharWidth())) >= _CellStringWidth Then
                _bordertype = aFirstBorder
                ' Without a separator, the break falls at the current character, taking at least
                ' one character. With one, the line ends before the separator and resumes after
                ' it, so the separator is not rendered.
                If (sep = -1) Then
                    If (l = ls) Then l += 1
                    PDF_RenderText(Text.Substring(ls, (l - ls)), X, _posy, _NewCellWidth, LineHeight, String.Empty, first_line, end_line)
                Else
                    PDF_RenderText(Text.Substring(ls, (sep - ls)), X, _posy, _NewCellWidth, LineHeight, String.Empty, first_line, end_line)

                    l = sep + 1

                End If
                first_line = False
                _posy += LineHeight
                sep = -1
                ls = l
                _ls = 0
                cs += 1
                If (cs = 2) Then
                    aFirstBorder = linesep
                End If
            Else
                l += 1
            End If
        End While
        'for the final part of the text
        If aLastBorder.ToUpper.Contains(StringTable.Lookup(538242902)) OrElse aLastBorder = 1 Then
            aFirstBorder &= StringTable.Lookup(538242902)
            _bordertype = aFirstBorder
        End If

        ' end_line changes the height of the background rectangle for the final line.
        end_line = True
        PDF_RenderText(Text.Substring(ls, (l - ls)), X, _posy, _NewCellWidth, LineHeight, String.Empty, first_line, end_line)

        ' After a justified cell, the word spacing is reset and the stored value cleared, so
        ' following text is not stretched.
        If _aligns = StringTable.Lookup(538246959) Then
            PDF_StrWrite(_str, StringTable.Lookup(538243958))
            _WordSpaceCaclulated = 0.0
        End If

        PDF_StrWrite(_str, StringTable.Lookup(538243969))


    End Sub

'Count the number of separators from std string
Private Function PDF_CountSubstring(ByVal str As String, ByVal c As Char) As Integer
    ' Counts the occurrences of c; for example, "a b c" gives 2 and " a b" gives 2.
    Dim n As Integer = 0


    Dim sep As Integer = str.IndexOf(c)
    If sep <> -1 Then n = 1

    While sep <> -1
        sep = str.IndexOf(c, sep + 1)

        If sep > 0 Then n += 1
    End While


    Return n
End Function

'****************************************************************
'Render one line of text at location x,y,w,h
'Parameter:
'first_line: True - First Line.
'end_line: True - Last Line.
'****************************************************************
Private Sub PDF_RenderText(ByVal Text As String, ByVal x As Double, ByVal y As Double, ByVal w As Double, ByVal H As Double, ByVal url As String, ByVal first_line As Boolean, ByVal end_line As Boolean)
    ' Renders one line in the current unit: an optional background rectangle and side borders, an
    ' alignment offset, word spacing when justified, an underline, the text object, and a link
    ' record.
    Dim t_str As String
    Dim _center_text_pos As Double
    Dim _currentborder As String = String.Empty
    Dim strout As String = String.Empty

    'Replace compatible strings Chars.
    Dim _outstr As String = Text.Replace(StringTable.Lookup(538224914), StringTable.Lookup(538229882))
    ' Same escaping sequence, in the same order, as DrawText.
    _outstr = _outstr.Replace(StringTable.Lookup(538229882), StringTable.Lookup(538221568))
    _outstr = _outstr.Replace(StringTable.Lookup(538229393), StringTable.Lookup(538243777))
    _outstr = _outstr.Replace(StringTable.Lookup(538223309), StringTable.Lookup(538243786))

    _center_text_pos = 0.0

    'colour linestyle
    If Not _linecolor = String.Empty Then PDF_StrWrite(_str, _linecolor.Trim)
    If Not _drawcolor = String.Empty Then PDF_StrWrite(_str, _drawcolor)

    ' A background or the All border draws a rectangle, using one of three painting fragments:
    ' filled with border, filled only, or border only.
    If _FillBackground OrElse _bordertype = StringTable.Lookup(538222910) Then
        If _FillBackground Then
            If _bordertype = StringTable.Lookup(538222910) Then
                _currentborder = StringTable.Lookup(538242902)
            Else
                _currentborder = StringTable.Lookup(538243623)
            End If
        Else
            _currentborder = StringTable.Lookup(538243987)
        End If

        ' The rectangle's top is raised by the margin on the first line, and its height grows by
        ' the margin on the first and last lines. Lines other than the last are 1 point taller, so
        ' neighbouring lines overlap. In mm the margin becomes CInt(2.8345) = 3 points.
        strout = PDF_SinglefmtNoCast(x * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - y * _unitToPointScalefactor + CInt(If(first_line, _CellMargin * _unitToPointScalefactor, 0))) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(w * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(-H * _unitToPointScalefactor - If(end_line, 0, 1) - CInt(If(end_line Or first_line, _CellMargin * _unitToPointScalefactor, 0))) & StringTable.Lookup(538243631) & _currentborder & StringTable.Lookup(538225904)
    End If

        ' Draw borders.
        If _bordertype <> StringTable.Lookup(538222918) And _bordertype <> StringTable.Lookup(538222910) Then
            ' Side lines are used only when the border is neither None nor All; each side code
            ' found, tested case-insensitively, adds one segment.
            PDF_StrWrite(_str, PDF_SinglefmtNoCast((_lw * _unitToPointScalefactor)) & StringTable.Lookup(538243995)) 'set line width
            If _bordertype.ToUpper.Contains(StringTable.Lookup(538246968)) Then
                strout = strout & PDF_SinglefmtNoCast(x * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - y * _unitToPointScalefactor) & StringTable.Lookup(538244004) & PDF_SinglefmtNoCast(x * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - (y + H) * _unitToPointScalefactor) & StringTable.Lookup(538244014) 'line left
            End If
            If _bordertype.ToUpper.Contains(StringTable.Lookup(538247012)) Then
                strout = strout & PDF_SinglefmtNoCast(x * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - y * _unitToPointScalefactor) & StringTable.Lookup(538244004) & PDF_SinglefmtNoCast(x * _unitToPointScalefactor + w * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - y * _unitToPointScalefactor) & StringTable.Lookup(538244026) 'line top
            End If
            If _bordertype.ToUpper.Contains(StringTable.Lookup(538246951)) Then
                strout = strout & PDF_SinglefmtNoCast(x * _unitToPointScalefactor + w * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - y * _unitToPointScalefactor) & StringTable.Lookup(538244004) & PDF_SinglefmtNoCast(x * _unitToPointScalefactor + w * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - (y + H) * _unitToPointScalefactor) & StringTable.Lookup(538244026) 'line right
            End If
            If _bordertype.ToUpper.Contains(StringTable.Lookup(538242902)) Then
                strout = strout & PDF_SinglefmtNoCast(x * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - (y + H) * _unitToPointScalefactor) & StringTable.Lookup(538244004) & PDF_SinglefmtNoCast(x * _unitToPointScalefactor + w * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - (y + H) * _unitToPointScalefactor) & StringTable.Lookup(538244026) 'line bottom
            End If
        End If
        ' Restore previous properties

        _bordertype = StringTable.Lookup(538222918)


        ' The border was reset just above, so the next line has no border unless the caller sets
        ' it again. An empty alignment defaults to left.
        If _aligns = String.Empty Then _aligns = StringTable.Lookup(538246968)

        Dim _underlinepos As Integer = 0
        ' The offset is in points. For a 50 mm line with a 1 mm margin and 40 points of text,
        ' right alignment gives CInt(141.725 − 2.8345 − 40) = 99 and centre gives CInt(101.725 /
        ' 2) = 51.
        Select Case _aligns
            Case StringTable.Lookup(538246951)
                _underlinepos = CInt(GetStringWidth(Text))
                _center_text_pos = CInt(w * _unitToPointScalefactor - _CellMargin * _unitToPointScalefactor - _underlinepos)
            Case StringTable.Lookup(538241159)
                _underlinepos = CInt(GetStringWidth(Text))
                _center_text_pos = CInt((w * _unitToPointScalefactor - _underlinepos) / 2)
            Case StringTable.Lookup(538246959)
                ' Justify spreads the leftover width, after the text and one margin per word, over
                ' the spaces; with no spaces it divides by 1.
                Dim _usedword_Space As Double = w * _unitToPointScalefactor - (PDF_CountSubstring(Text, " "c) + 1) * _CellMargin * _unitToPointScalefactor
                _WordSpaceCaclulated = (_usedword_Space - GetStringWidth(Text)) / If(PDF_CountSubstring(Text, " "c) <> 0, PDF_CountSubstring(Text, " "c), 1)

                PDF_StrWrite(_str, PDF_SinglefmtNoCast(_WordSpaceCaclulated * _unitToPointScalefactor, 3) & StringTable.Lookup(538244039))
                _center_text_pos = _CellMargin * _unitToPointScalefactor
            Case Else
                _center_text_pos = _CellMargin * _unitToPointScalefactor
        End Select

        ' The rectangle and border fragments are written after any word spacing and before the
        ' text.
        If strout <> String.Empty Then
            PDF_StrWrite(_str, strout)
        End If

        ' Set link area
        If url <> String.Empty Then

            ' With a url, a link the width of the text is recorded around the middle of the line;
            ' the underline style is set only for that call.
            Dim _tempFont As FontStyle = _currentfont.getfontstyle()

            _currentfont.setfontstyle(FontStyle.Underline)
            DrawLink(x + _center_text_pos, y + 0.5 * H - 0.5 * _currentfont.getfontsize(), CInt(GetStringWidth(Text)), _currentfont.getfontsize(), Text, url)

            _currentfont.setfontstyle(_tempFont)
        End If

        t_str = String.Empty
        ' The underline is positioned from y already flipped here, so PDF_Textstring is called in
        ' its first mode.
        If _currentfont.getfontstyle() = FontStyle.Underline Then
            t_str = PDF_Textstring(True, Text, x * _unitToPointScalefactor + _center_text_pos, _hPt(_NumPage) - (y * _unitToPointScalefactor + 0.5 * H * _unitToPointScalefactor + 0.3 * _currentfont.getfontsize()))
        End If

        ' The underline is written only when a text colour is set, unlike in DrawText.
        If _textcolor <> String.Empty Then
            PDF_StrWrite(_str, StringTable.Lookup(538243795) & _textcolor & StringTable.Lookup(538225691))
            If _currentfont.getfontstyle() = FontStyle.Underline Then
                PDF_StrWrite(_str, t_str)
            End If
        End If

        ' Remembers this line's position for the DrawLink call below.
        _LinkPosX = 0.0
        _LinkPosX = x

        _LinkPosY = 0.0
        _LinkPosY = y

        ' The text starts at x plus the alignment offset, one line height plus 2 points below the
        ' flipped top, raised by half the margin.
        PDF_StrWrite(_str, StringTable.Lookup(538243824))
        PDF_StrWrite(_str, StringTable.Lookup(538243843) & _fonts.GetFontIndex(_currentfont) & StringTable.Lookup(538225691) & _currentfont.getfontsize() & StringTable.Lookup(538243852))
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(x * _unitToPointScalefactor + _center_text_pos) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - y * _unitToPointScalefactor + _CellMargin * _unitToPointScalefactor / 2 - GetLineHeight() - 2) & StringTable.Lookup(538243833))
        PDF_StrWrite(_str, StringTable.Lookup(538229393) & _outstr & StringTable.Lookup(538243862))

        'End text
        If Not _textcolor = String.Empty Then
            PDF_StrWrite(_str, StringTable.Lookup(538243873))
            PDF_StrWrite(_str, StringTable.Lookup(538243882))
        Else
            PDF_StrWrite(_str, StringTable.Lookup(538243873))
        End If
        ' Marks the element as a text line, so the public DrawLink would size the link from
        ' _linkText; nothing is recorded when url is empty.
        _linkText = Text
        _current_activeElement = StringTable.Lookup(538243738)

        ' Set Link
        DrawLink(url, StringTable.Lookup(538243738), _LinkPosX, _LinkPosY)

        _current_activeElement = String.Empty

    End Sub

''' <summary>
''' The image marker sets _linkatpos for the public DrawLink. A null or empty URLLink records
''' nothing, and _linkText and _linkatpos are cleared in every case.
''' </summary>
Private Sub DrawLink(ByVal URLLink As String, ByVal IsLinkString As String, ByVal HorPos As Double, ByVal VertPos As Double)
    If IsLinkString = StringTable.Lookup(538216674) Then
        _linkatpos = True
    Else
        _linkatpos = False
    End If

    If Not URLLink Is Nothing AndAlso Not URLLink = String.Empty Then
        DrawLink(HorPos, VertPos, URLLink, String.Empty)
    End If

    _linkText = String.Empty
    _linkatpos = False
End Sub

'****************************************************************
'Embed a picture file if present.
'The file extension determines whether the file is accepted.
'****************************************************************
Public Sub DrawImage(ByVal FileName As String, ByVal X As Double, ByVal Y As Double, Optional ByVal W As Double = 0, Optional ByVal H As Double = 0, Optional ByVal URLLink As String = "", Optional ByRef ReturnError As String = "", Optional ByRef ResultW As Double = 0, Optional ByRef ResultH As Double = 0)
    Dim FileContent As Byte()
    ' The lower-cased extension must equal one of two looked-up extensions; otherwise ReturnError
    ' is set and nothing is drawn.
    Dim s As String = Path.GetExtension(FileName).ToLower

    If s <> StringTable.Lookup(538234029) AndAlso s <> StringTable.Lookup(538234040) Then
        ReturnError = StringTable.Lookup(538244049)
        Exit Sub
    End If

    ' Errors from File.ReadAllBytes are not caught here.
    FileContent = System.IO.File.ReadAllBytes(FileName)
    DrawImage(FileContent, X, Y, W, H, URLLink, ReturnError, ResultW, ResultH)
End Sub

'****************************************************************
'Returns the size of a picture in the current scale.
'****************************************************************
Public Function GetImageSize(ByVal FileContent As Byte(), Optional ByVal W As Double = 0, Optional ByVal H As Double = 0, Optional ByRef ReturnError As String = "") As System.Drawing.SizeF
    ' Parsing writes into _aImg at _countImages + 1; since no image is added here, the next parse
    ' overwrites that slot.
    Dim _img As _Image = PDF_getimginfo(FileContent, ReturnError)
    ' A rejected file gives a size of 0 × 0.
    If Not _img._ok Then Return New System.Drawing.Size(0, 0)

    Dim returnW As Double = 0.0
    Dim returnH As Double = 0.0

    'Special case : size not specified ; use native resolution
    If W = 0 AndAlso H = 0 Then
        ' With no size given, each pixel counts as one point, so 600 pixels in mm is 600 / 2.8345
        ' ≈ 211.68. With one side given, the other follows the aspect ratio: W = 100 for a 400 ×
        ' 300 image gives H = 75.
        W = _img._WidthPx / _unitToPointScalefactor
        H = _img._HeightPx / _unitToPointScalefactor
    ElseIf W = 0 Then
        W = H * _img._WidthPx / _img._HeightPx
    ElseIf H = 0 Then
        H = W * _img._HeightPx / _img._WidthPx
    End If

    returnW = W
    returnH = H
    Return New System.Drawing.SizeF(CSng(returnW), CSng(returnH))
End Function

''' <summary>
''' On a parse failure ReturnError comes from PDF_getimginfo, nothing is drawn, and ResultW and
''' ResultH are left as they were.
''' </summary>
Public Sub DrawImage(ByVal FileContent As Byte(), ByVal X As Double, ByVal Y As Double, Optional ByVal W As Double = 0, Optional ByVal H As Double = 0, Optional ByVal URLLink As String = "", Optional ByRef ReturnError As String = "", Optional ByRef ResultW As Double = 0, Optional ByRef ResultH As Double = 0)
    Dim _img As _Image = PDF_getimginfo(FileContent, ReturnError)
    If _img._ok Then

        'Special case : size not specified ; use native resolution
        If W = 0 AndAlso H = 0 Then
            W = _img._WidthPx / _unitToPointScalefactor
            H = _img._HeightPx / _unitToPointScalefactor
        ElseIf W = 0 Then
            W = H * _img._WidthPx / _img._HeightPx
        ElseIf H = 0 Then
            H = W * _img._HeightPx / _img._WidthPx
        End If

        ResultW = W
        ResultH = H

        ' The count grows only on success, so the slot just parsed becomes this image's permanent
        ' entry and its number in resources and content.
        _countImages += 1

        PDF_StrWrite(_str, StringTable.Lookup(538244125))
        ' Writes width, height, x and the flipped bottom edge (page height minus (Y + H)) as the
        ' placement, then names the image by its number.
        PDF_StrWrite(_str, PDF_SinglefmtNoCast(W * _unitToPointScalefactor) & StringTable.Lookup(538244133) & PDF_SinglefmtNoCast(H * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(X * _unitToPointScalefactor) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_hPt(_NumPage) - (Y + H) * _unitToPointScalefactor) & StringTable.Lookup(538244145) & _countImages & StringTable.Lookup(538244164))
        'adds a link to the image
        _CellWidth = W
        _CellHeight = H
        DrawLink(URLLink, StringTable.Lookup(538216674), X, Y)
    End If
End Sub

''' <summary>
''' Reads two-byte big-endian markers and segment lengths from the file to find image type, pixel
''' size and colour space, and stores the results in the _aImg slot after the last accepted image.
''' </summary>
Private Function PDF_getimginfo(ByVal FileContent As Byte(), ByRef ReturnError As String) As _Image
    'Extract info from a picture file.
    Dim imgIndex As Integer = _countImages + 1

    ReDim Preserve _aImg(imgIndex)

    Dim _FileContent() As Byte = FileContent
    Dim iLength As Integer = _FileContent.Length

    ' Files shorter than 250 bytes are rejected.
    If iLength < 250 Then
        ReturnError = StringTable.Lookup(538244176)
        _aImg(imgIndex)._ok = False
        Return _aImg(imgIndex)
    End If

    _aImg(imgIndex)._Size = iLength

    Dim ii As Integer
    Dim length As Integer
    Dim iimax As Integer = _FileContent.Length - 2

    'Check file values 
    If PDF_Img_ProcessGetString(_FileContent, 0) <> StringTable.Lookup(538244211) OrElse PDF_Img_ProcessGetString(_FileContent, iimax) <> StringTable.Lookup(538244222) AndAlso PDF_Img_ProcessGetString(_FileContent, iimax) <> StringTable.Lookup(538244233) Then

        ReturnError = StringTable.Lookup(538244244)
        _aImg(imgIndex)._ok = False
        Return _aImg(imgIndex)
    End If

    ' The walk starts after the first two bytes: the marker is at ii, the length at ii + 2, and
    ' the next marker at ii + length + 2.
    ii = 2
    While ii < iimax 'now jump to the end of each section

        Dim marker As String = PDF_Img_ProcessGetString(_FileContent, ii)
        length = PDF_Img_ProcessGetLength(_FileContent, ii + 2)

        ' For this marker, repeated 255 bytes are skipped and the length is read again from the
        ' new position.
        If marker = StringTable.Lookup(538244336) Then
            While _FileContent(ii + 1) = 255 'check if it is really a new section
                ii += 1
            End While
            length = PDF_Img_ProcessGetLength(_FileContent, ii + 2)
        End If

        Select Case marker
            Case StringTable.Lookup(538244347)
                ' Byte 11 of this segment must be 0, 1 or 2; any other value rejects the file.
                Select Case _FileContent(ii + 11)
                    Case 0
                        _aImg(imgIndex)._imt = StringTable.Lookup(538244435)
                    Case 1
                        _aImg(imgIndex)._imt = StringTable.Lookup(538244446)
                    Case 2
                        _aImg(imgIndex)._imt = StringTable.Lookup(538244468)
                    Case Else
                        ReturnError = StringTable.Lookup(538244482)
                        _aImg(imgIndex)._ok = False
                        Return _aImg(imgIndex)
                End Select

            Case StringTable.Lookup(538244358), StringTable.Lookup(538244369), StringTable.Lookup(538244380), StringTable.Lookup(538244391), StringTable.Lookup(538244402), StringTable.Lookup(538244413), StringTable.Lookup(538244424)
                ' Height is read at ii + 5 and width at ii + 7, each as two big-endian bytes, so
                ' 0x01, 0x2C gives 300. The component count at ii + 9 times 8 picks the colour
                ' space for 8, 24 and 32; other values become the bits per component.
                _aImg(imgIndex)._WidthPx = PDF_Img_ProcessGetLength(_FileContent, ii + 7)
                _aImg(imgIndex)._HeightPx = PDF_Img_ProcessGetLength(_FileContent, ii + 5)

                Dim iColorByte As Integer = _FileContent(ii + 9) * 8
                Select Case iColorByte
                    Case 8
                        _aImg(imgIndex)._ColorSpace = StringTable.Lookup(538244551)
                    Case 24
                        _aImg(imgIndex)._ColorSpace = StringTable.Lookup(538244568)
                    Case 32
                        _aImg(imgIndex)._ColorSpace = StringTable.Lookup(538244584)
                    Case Else
                        _aImg(imgIndex)._BitsPerComponent_Int = iColorByte
                End Select

        End Select

        ii = ii + length + 2
    End While

    ' Bits per component default to 8 unless a segment set another value.
    If _aImg(imgIndex)._BitsPerComponent_Int <> 0 Then
        _aImg(imgIndex)._Bpc = _aImg(imgIndex)._BitsPerComponent_Int
    Else
        _aImg(imgIndex)._Bpc = 8
        _aImg(imgIndex)._BitsPerComponent_Int = 8
    End If

    _aImg(imgIndex)._Filter = StringTable.Lookup(538244601)
    ' The whole file is kept as a string in Encoding.Default and is later written unchanged as the
    ' stream data.
    _aImg(imgIndex)._Data = System.Text.Encoding.Default.GetString(_FileContent)
    _aImg(imgIndex)._ok = True

    Return _aImg(_countImages + 1)

End Function

    Private Function PDF_Img_ProcessGetString(ByVal FileContent As Byte(), ByVal Location As Integer) As String
        ' Converts the 2 bytes after the location we send in to make
        ' what we need for a separator.
        Dim s1 As String = FileContent(Location).ToString(StringTable.Lookup(538234052)).PadLeft(2, "0"c)
        ' Each byte is formatted with a looked-up format and padded to two characters, so a marker
        ' compares as a four-character string.
        Dim s2 As String = FileContent(Location + 1).ToString(StringTable.Lookup(538234052)).PadLeft(2, "0"c)
        Return s1 & s2
    End Function

    ''' <summary>
    ''' Big-endian 16-bit value, for example 0x01, 0x2C = 300; a position past the end of the array
    ''' throws.
    ''' </summary>
    Private Function PDF_Img_ProcessGetLength(ByVal FileContent As Byte(), ByVal Location As Integer) As Integer
        ' multiplies the bytes after the location to get a number for that value.
        Return (FileContent(Location) * 256 + FileContent(Location + 1))
    End Function

    ''' <summary>
    ''' Image i must be object _resourcesObj + i, as PDF_ResourcesPage references it. EndDoc keeps
    ''' that true by writing the images right after the resources object, in order.
    ''' </summary>
    Private Sub PDF_Image_Insert(ByVal i As Integer)
        Dim info As String = _aImg(i)._Data
        Dim s As String

        _NumObj += 1
        _buf = String.Empty

        PDF_StrWrite(_str, StringTable.Lookup(538244617))
        PDF_StrWrite(_buf, _NumObj & StringTable.Lookup(538244636))

        ' Image dictionary
        s = String.Empty
        PDF_StrWrite(s, StringTable.Lookup(538244649))
        PDF_StrWrite(s, StringTable.Lookup(538244672))
        PDF_StrWrite(s, StringTable.Lookup(538244694))
        PDF_StrWrite(s, StringTable.Lookup(538244722) & _aImg(i)._WidthPx)
        PDF_StrWrite(s, StringTable.Lookup(538244736) & _aImg(i)._HeightPx)
        PDF_StrWrite(s, StringTable.Lookup(538244751) & _aImg(i)._ColorSpace)
        PDF_StrWrite(s, StringTable.Lookup(538244771) & _aImg(i)._BitsPerComponent_Int)
        ' The declared length is the character count of the stored data string.
        PDF_StrWrite(s, StringTable.Lookup(538244796) & _aImg(i)._Data.Length)
        PDF_StrWrite(s, StringTable.Lookup(538244811) & i & StringTable.Lookup(538244832))
        PDF_StrWrite(s, StringTable.Lookup(538244841))
        PDF_StrWrite(s, info)
        PDF_StrWrite(s, StringTable.Lookup(538244854))
        PDF_StrWrite(s, StringTable.Lookup(538244870))
        PDF_StrWrite(_str, StringTable.Lookup(538244883))
        _buf &= s
        PDF_AddOffset(_buf.Length)
        PDF_Out(_buf)

    End Sub

    ''' <summary>
    ''' The object numbers follow from this sequence: the info section is object 1, and the first
    ''' page's content stream is object 2, with object 3 reserved for its length.
    ''' </summary>
    Public Sub BeginDoc()
        ' Start a new document
        _pdf.Clear()
        _page = 1
        _NumOffset = 1
        _countImages = 0
        _NumObj = 0
        _totalOffset = 0
        _nbpages = 0
        _nbfonts = 0
        ReDim _offsets(1)
        ReDim _arrPagePosition(1)
        ReDim _arrMediaBoxH(1)
        ReDim _arrMediaBoxW(1)
        ReDim _mc(1)
        ReDim _mc_pagecount(1)
        ReDim _links(1)
        ReDim _fontObjects(1)
        _buf = String.Empty
        PDF_WritePdfHeaderSection()
        PDF_WritePdfInfoSection()
        PDF_BeginPage()

    End Sub

    ''' <summary>
    ''' The order fixes the object numbers. With 2 pages, 1 font and no images: streams 2 and 4,
    ''' lengths 3 and 5, font 6, pages 7, resources 8, page objects 9 and 10, then the outlines and
    ''' the catalog.
    ''' </summary>
    Public Sub EndDoc()
        PDF_EndPage()
        PDF_Fonts()
        ' Page objects, outlines and the catalog refer to object numbers worked out from this
        ' order, so reordering these calls breaks those references.
        PDF_Pages()
        PDF_ResourcesPage()
        Dim i As Integer
        'images
        For i = 1 To _countImages
            PDF_Image_Insert(i)
        Next
        'page_values
        For i = 1 To _page
            PDF_PageValues(i)
        Next
        PDF_OutlineObj()
        PDF_Catalog()
        PDF_xRef()
        ' This final fragment is what GetPdfContent checks for to decide that the document is
        ' complete.
        PDF_Out(StringTable.Lookup(538244900))
    End Sub

    ''' <summary>
    ''' Returns an empty string until EndDoc has appended its final fragment.
    ''' </summary>
    Public Function GetPdfContent() As String
        If Not _pdf.ToString.EndsWith(StringTable.Lookup(538244900)) Then
            Return String.Empty
        End If

        Return _pdf.ToString
    End Function

    ''' <summary>
    ''' Uses Encoding.Default unless an encoding is passed; an unfinished document gives an empty
    ''' array.
    ''' </summary>
    Public Function GetPdfContentBytes(Optional ByVal Encoding As System.Text.Encoding = Nothing) As Byte()
        Dim s As String = GetPdfContent()

        If s Is Nothing OrElse s.Length <= 0 Then Return New Byte() {}

        If Encoding Is Nothing Then Encoding = System.Text.Encoding.Default
        Return Encoding.GetBytes(s)
    End Function

    ''' <summary>
    ''' Saves whatever is in the builder, finished or not, in Encoding.Default. An empty builder, or
    ''' any exception, returns False with ReturnError set.
    ''' </summary>
    Public Function SavePdfFile(FileName As String, Optional ByRef ReturnError As String = "") As Boolean
        Try
            If _pdf Is Nothing OrElse _pdf.Length = 0 Then
                ReturnError = StringTable.Lookup(538234060)
                Return False
            End If

            If System.IO.File.Exists(FileName) Then System.IO.File.Delete(FileName)
            System.IO.File.WriteAllText(FileName, _pdf.ToString, System.Text.Encoding.Default)
            Return True
        Catch ex As Exception
            ReturnError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Advances only the page-size index. A new entry with no width copies the previous page's size
    ''' and orientation. PDF_Pages reads _wPt and _hPt at indices 1 to the page count, so this must
    ''' be called once for each page after the first.
    ''' </summary>
    Public Sub EndPage()
        _NumPage += 1

        ReDim Preserve _wPt(_NumPage)
        ReDim Preserve _hPt(_NumPage)
        ReDim Preserve _sThisOrientation(_NumPage)

        If _wPt(_NumPage) = 0 Then
            _wPt(_NumPage) = _wPt(_NumPage - 1)
            _hPt(_NumPage) = _hPt(_NumPage - 1)
            _sThisOrientation(_NumPage) = _sThisOrientation(_NumPage - 1)
        End If
    End Sub

    Public Sub NewPage()
        Dim _stream_length As Integer
        ' Link numbering restarts for the new page.
        _page += 1
        _countcells = 0
        'Page content
        _buf &= _str
        _str = String.Empty
        PDF_StrWrite(_buf, StringTable.Lookup(538244854))
        PDF_StrWrite(_buf, StringTable.Lookup(538244870))
        PDF_StrWrite(_str, StringTable.Lookup(538244883))
        PDF_AddOffset(_buf.Length)
        PDF_Out(_buf)
        'Page content length
        _stream_length = _buf.Length - _pageContent_length_pos - 6 - 6 - 9 - 6
        _curobj = _NumObj
        _NumObj += 1
        _buf = String.Empty
        ' The length object takes the number the stream header reserved for it.
        PDF_StrWrite(_str, StringTable.Lookup(538244617))
        PDF_StrWrite(_buf, _NumObj & StringTable.Lookup(538244636))
        PDF_StrWrite(_buf, CStr(_stream_length))
        PDF_StrWrite(_buf, StringTable.Lookup(538244870))
        PDF_StrWrite(_str, StringTable.Lookup(538244883))
        PDF_AddOffset(_buf.Length)
        PDF_Out(_buf)
        'Start of the next page content
        _curobj = _NumObj
        _NumObj += 1
        _buf = String.Empty
        PDF_StrWrite(_str, StringTable.Lookup(538244617))
        PDF_StrWrite(_buf, _NumObj & StringTable.Lookup(538244636))
        PDF_StrWrite(_buf, StringTable.Lookup(538244951) & (_NumObj + 1) & StringTable.Lookup(538244969))
        PDF_StrWrite(_buf, StringTable.Lookup(538244980))
        _pageContent_length_pos = _buf.Length
        PDF_StrWrite(_buf, StringTable.Lookup(538244841))

        RaiseEvent StartNewPage()

    End Sub

    Private Sub PDF_WritePdfHeaderSection()
        'The Header Section
        _NumObj = 0
        ' Records a header length of 8 as the position where object 1 starts.
        PDF_Out(StringTable.Lookup(538244990))
        PDF_AddOffset(8)
    End Sub

    ''' <summary>
    ''' Info object number 1; the creation date comes from DateTime.Now with a looked-up format.
    ''' </summary>
    Private Sub PDF_WritePdfInfoSection()
        _NumObj += 1
        _buf = String.Empty
        PDF_StrWrite(_str, StringTable.Lookup(538244617))
        PDF_StrWrite(_buf, _NumObj & StringTable.Lookup(538244636))
        PDF_StrWrite(_buf, StringTable.Lookup(538245005))
        PDF_StrWrite(_buf, StringTable.Lookup(538245014) & PdfProducer & StringTable.Lookup(538223309))
        PDF_StrWrite(_buf, StringTable.Lookup(538245032) & PdfAuthor & StringTable.Lookup(538223309))
        PDF_StrWrite(_buf, StringTable.Lookup(538245048) & DateTime.Now.ToString(StringTable.Lookup(538245072)) & StringTable.Lookup(538223309))
        PDF_StrWrite(_buf, StringTable.Lookup(538245093) & PdfCreator & StringTable.Lookup(538223309))
        PDF_StrWrite(_buf, StringTable.Lookup(538245110) & PdfKeywords & StringTable.Lookup(538223309))
        PDF_StrWrite(_buf, StringTable.Lookup(538232840) & PdfSubject & StringTable.Lookup(538223309))
        PDF_StrWrite(_buf, StringTable.Lookup(538232857) & PdfTitle & StringTable.Lookup(538223309))
        PDF_StrWrite(_buf, StringTable.Lookup(538232872))
        PDF_StrWrite(_buf, StringTable.Lookup(538244832))
        PDF_StrWrite(_buf, StringTable.Lookup(538244870))
        PDF_StrWrite(_str, StringTable.Lookup(538244883))
        PDF_AddOffset(_buf.Length)
        PDF_Out(_buf)
    End Sub

    ''' <summary>
    ''' Image i is referenced as _NumObj + i, and fonts as _fontObjects(1) to
    ''' _fontObjects(_nbfonts), so fonts must already be written and images must follow immediately.
    ''' </summary>
    Private Sub PDF_ResourcesPage()
        Dim i, f As Integer
        _NumObj += 1
        _resourcesObj = _NumObj
        _buf = String.Empty
        PDF_StrWrite(_str, StringTable.Lookup(538244617))
        PDF_StrWrite(_buf, _NumObj & StringTable.Lookup(538244636))
        PDF_StrWrite(_buf, StringTable.Lookup(538232890))
        PDF_StrWrite(_buf, StringTable.Lookup(538232930))
        'Image objects
        For i = 1 To _countImages
            PDF_StrWrite(_buf, StringTable.Lookup(538232949) & i & StringTable.Lookup(538225691) & (_NumObj + i) & StringTable.Lookup(538244969))
        Next
        PDF_StrWrite(_buf, StringTable.Lookup(538244832))
        PDF_StrWrite(_buf, StringTable.Lookup(538232964))
        'Font objects
        For f = 1 To _nbfonts
            PDF_StrWrite(_buf, StringTable.Lookup(538243843) & f & StringTable.Lookup(538225691) & _fontObjects(f) & StringTable.Lookup(538232980))
        Next
        PDF_StrWrite(_buf, StringTable.Lookup(538244832))
        PDF_StrWrite(_buf, StringTable.Lookup(538244832))
        PDF_StrWrite(_buf, StringTable.Lookup(538244870))
        PDF_StrWrite(_str, StringTable.Lookup(538244883))
        PDF_AddOffset(_buf.Length)
        PDF_Out(_buf)
    End Sub

    ''' <summary>
    ''' One font object per registered name, written in the order GetFontNames returns; resources
    ''' number them from 1 in that order.
    ''' </summary>
    Private Sub PDF_Fonts()
        Dim fontNames As String() = _fonts.GetFontNames()
        For i As Integer = 0 To fontNames.Count - 1
            PDF_FontObject(StringTable.Lookup(538232992), fontNames(i), StringTable.Lookup(538233004))
        Next
    End Sub

    ''' <summary>
    ''' Kids are numbered pages object + i + 1 + _countImages, which is right only because resources
    ''' and images come next in EndDoc. With pages object 7 and no images, the kids are 9 and 10.
    ''' </summary>
    Private Sub PDF_Pages()
        Dim i, contentObj As Integer
        _NumObj += 1
        _pagesObj = _NumObj
        _buf = String.Empty
        PDF_StrWrite(_str, StringTable.Lookup(538244617))
        PDF_StrWrite(_buf, _NumObj & StringTable.Lookup(538244636))
        PDF_StrWrite(_buf, StringTable.Lookup(538233026))
        PDF_StrWrite(_buf, StringTable.Lookup(538233048))
        ' Content streams are objects 2, 4, 6 and so on, because every page has a stream object
        ' followed by its length object.
        contentObj = 2
        For i = 1 To _page
            PDF_StrWrite(_buf, (_NumObj + i + 1 + _countImages) & StringTable.Lookup(538244969))
            ReDim Preserve _arrPagePosition(_NumPageSize)
            ReDim Preserve _arrMediaBoxH(_NumPageSize)
            ReDim Preserve _arrMediaBoxW(_NumPageSize)
            ReDim Preserve _mc(_page)
            ReDim Preserve _mc_pagecount(_page)
            ' Media boxes come from the page-size entries at the same index, so page n uses the
            ' size stored for _NumPage n.
            _arrMediaBoxH(_NumPageSize) = _hPt(_NumPageSize)
            _arrMediaBoxW(_NumPageSize) = _wPt(_NumPageSize)
            _arrPagePosition(_NumPageSize) = contentObj
            _NumPageSize += 1
            contentObj += 2
        Next
        PDF_StrWrite(_buf, StringTable.Lookup(538224938))
        PDF_StrWrite(_buf, StringTable.Lookup(538233062) & _page)
        PDF_StrWrite(_buf, StringTable.Lookup(538244832))
        PDF_StrWrite(_buf, StringTable.Lookup(538244870))
        PDF_StrWrite(_str, StringTable.Lookup(538244883))
        PDF_AddOffset(_buf.Length)
        PDF_Out(_buf)
    End Sub

    ''' <summary>
    ''' Writes page object n. The media box and contents come from index _nbpages + 1, which equals
    ''' n because EndDoc calls this for pages 1 to _page in order.
    ''' </summary>
    Private Sub PDF_PageValues(ByVal n As Integer)
        Dim linkIndex As Integer
        Dim linkUrl As String
        _curobj += 1
        _NumObj += 1
        Dim annots As String
        Dim lastLink As Integer
        Dim rect As String
        _buf = String.Empty
        ReDim Preserve _pageObjects(n)
        ' The page object number is stored so that bookmarks can target this page.
        _pageObjects(n) = _NumObj
        'Page object
        PDF_StrWrite(_str, StringTable.Lookup(538244617))
        PDF_StrWrite(_buf, _NumObj & StringTable.Lookup(538244636))
        PDF_StrWrite(_buf, StringTable.Lookup(538233076))
        PDF_StrWrite(_buf, StringTable.Lookup(538233097) & _pagesObj & StringTable.Lookup(538244969))
        PDF_StrWrite(_buf, StringTable.Lookup(538233112) & PDF_SinglefmtNoCast(_arrMediaBoxW(_nbpages + 1)) & StringTable.Lookup(538225691) & PDF_SinglefmtNoCast(_arrMediaBoxH(_nbpages + 1)) & StringTable.Lookup(538224938))
        PDF_StrWrite(_buf, StringTable.Lookup(538233135) & _resourcesObj & StringTable.Lookup(538244969))
        'Attach link annotations
        If _mc(n) Then
            annots = StringTable.Lookup(538233153)
            lastLink = _mc_pagecount(n)
            For linkIndex = 1 To lastLink
                rect = _cc(n, linkIndex).posx.ToString(CultureInfo.InvariantCulture) & StringTable.Lookup(538225691) & _cc(n, linkIndex).posy.ToString(CultureInfo.InvariantCulture) & StringTable.Lookup(538225691) & (_cc(n, linkIndex).posx + _cc(n, linkIndex).cell_width).ToString(CultureInfo.InvariantCulture) & StringTable.Lookup(538225691) & (_cc(n, linkIndex).posy - _cc(n, linkIndex).cell_Height).ToString(CultureInfo.InvariantCulture)
                annots = annots & StringTable.Lookup(538233169) & rect & StringTable.Lookup(538233213)
                If _cc(n, linkIndex).url <> String.Empty Then
                    linkUrl = _cc(n, linkIndex).url
                    ' The link target is escaped with the same ordered replacements used for text.
                    linkUrl = linkUrl.Replace(StringTable.Lookup(538224914), StringTable.Lookup(538229882))
                    linkUrl = linkUrl.Replace(StringTable.Lookup(538229882), StringTable.Lookup(538221568))
                    linkUrl = linkUrl.Replace(StringTable.Lookup(538229393), StringTable.Lookup(538243777))
                    linkUrl = linkUrl.Replace(StringTable.Lookup(538223309), StringTable.Lookup(538243786))
                    annots = annots & StringTable.Lookup(538233238) & linkUrl & StringTable.Lookup(538233264)
                End If
            Next
            PDF_StrWrite(_buf, annots & StringTable.Lookup(538224938))
        End If
        PDF_StrWrite(_buf, StringTable.Lookup(538233278) & _arrPagePosition(_nbpages + 1) & StringTable.Lookup(538244969))
        PDF_StrWrite(_buf, StringTable.Lookup(538244832))
        PDF_StrWrite(_buf, StringTable.Lookup(538244870))
        PDF_StrWrite(_str, StringTable.Lookup(538244883))
        PDF_AddOffset(_buf.Length)
        PDF_Out(_buf)
        ' Advancing the counter moves the next call to the next media-box and content entry.
        _nbpages += 1
    End Sub

    ''' <summary>
    ''' Written after the outlines so that _pagesObj and the outline root number stored in _nbbook
    ''' are both known.
    ''' </summary>
    Private Sub PDF_Catalog()
        _NumObj += 1
        _catalogObj = _NumObj
        _buf = String.Empty
        PDF_StrWrite(_str, StringTable.Lookup(538244617))
        PDF_StrWrite(_buf, _NumObj & StringTable.Lookup(538244636))
        PDF_StrWrite(_buf, StringTable.Lookup(538245005))
        PDF_StrWrite(_buf, StringTable.Lookup(538233295))
        PDF_StrWrite(_buf, StringTable.Lookup(538233316) & _pagesObj & StringTable.Lookup(538244969))

        'zoom
        If Zoom = ZoomMode.FullPage Then
            ' Each zoom mode writes a looked-up prefix, the pages object number and a
            ' mode-specific suffix.
            PDF_StrWrite(_buf, StringTable.Lookup(538233330) & _pagesObj & StringTable.Lookup(538233350))
        ElseIf Zoom = ZoomMode.FullWidth Then
            PDF_StrWrite(_buf, StringTable.Lookup(538233330) & _pagesObj & StringTable.Lookup(538233367))
        ElseIf Zoom = ZoomMode.RealSize Then
            PDF_StrWrite(_buf, StringTable.Lookup(538233330) & _pagesObj & StringTable.Lookup(538233390))
        End If

        'page-layout
        If Layout = LayoutMode.SinglePage Then
            PDF_StrWrite(_buf, StringTable.Lookup(538233419))
        ElseIf Layout = LayoutMode.Continous Then
            PDF_StrWrite(_buf, StringTable.Lookup(538233449))
        ElseIf Layout = LayoutMode.TwoPages Then
            PDF_StrWrite(_buf, StringTable.Lookup(538233478))
        End If

        'page_mode
        If UseThumbs Then
            PDF_StrWrite(_buf, StringTable.Lookup(538233511))
        End If
        If UseOutlines Then
            ' _nbbook holds the outline root object number once PDF_OutlineObj has written
            ' bookmarks.
            PDF_StrWrite(_buf, StringTable.Lookup(538233538) & _nbbook & StringTable.Lookup(538244969))
            PDF_StrWrite(_buf, StringTable.Lookup(538233555))
        End If

        PDF_StrWrite(_buf, StringTable.Lookup(538244832))
        PDF_StrWrite(_buf, StringTable.Lookup(538244870))
        PDF_StrWrite(_str, StringTable.Lookup(538244883))
        PDF_AddOffset(_buf.Length)
        PDF_Out(_buf)
    End Sub

    ''' <summary>
    ''' Opens a content stream that references _NumObj + 1 as its length, and records the length of
    ''' _buf so the page-closing code can measure the stream.
    ''' </summary>
    Private Sub PDF_BeginPage()
        _curobj = _NumObj
        _NumObj += 1
        _buf = String.Empty
        PDF_StrWrite(_str, StringTable.Lookup(538244617))
        PDF_StrWrite(_buf, _NumObj & StringTable.Lookup(538244636))
        PDF_StrWrite(_buf, StringTable.Lookup(538244951) & (_NumObj + 1) & StringTable.Lookup(538244969))
        PDF_StrWrite(_buf, StringTable.Lookup(538244980))
        _pageContent_length_pos = _buf.Length
        PDF_StrWrite(_buf, StringTable.Lookup(538244841))
        _str = String.Empty
    End Sub

    ''' <summary>
    ''' Closes the last page the same way NewPage does, but opens no new stream.
    ''' </summary>
    Private Sub PDF_EndPage()
        _buf &= _str
        _str = String.Empty
        PDF_StrWrite(_buf, StringTable.Lookup(538244854))
        PDF_StrWrite(_buf, StringTable.Lookup(538244870))
        PDF_StrWrite(_str, StringTable.Lookup(538244883))
        PDF_AddOffset(_buf.Length)
        PDF_Out(_buf)
        Dim _stream_length As Integer = _buf.Length - _pageContent_length_pos - 6 - 6 - 9 - 6

        _curobj = _NumObj
        _NumObj += 1
        _buf = String.Empty
        PDF_StrWrite(_str, StringTable.Lookup(538244617))
        PDF_StrWrite(_buf, _NumObj & StringTable.Lookup(538244636))
        PDF_StrWrite(_buf, CStr(_stream_length))
        PDF_StrWrite(_buf, StringTable.Lookup(538244870))
        PDF_StrWrite(_str, StringTable.Lookup(538244883))
        PDF_AddOffset(_buf.Length)
        PDF_Out(_buf)
    End Sub

    ''' <summary>
    ''' After the increment, entries 1 to _NumObj − 1 list the objects, and _offsets(_NumObj) is
    ''' where this table begins, because it is the running length after the last object.
    ''' </summary>
    Private Sub PDF_xRef()
        _NumObj += 1
        _buf = String.Empty
        PDF_StrWrite(_buf, StringTable.Lookup(538233584))
        PDF_StrWrite(_buf, StringTable.Lookup(538233595) & _NumObj)
        PDF_StrWrite(_buf, StringTable.Lookup(538233604))
        For i As Integer = 1 To _NumObj - 1
            ' Each offset is zero-padded to 10 digits. Offsets count .NET characters, so they
            ' match bytes only when each character is written as one byte.
            PDF_StrWrite(_buf, _offsets(i).ToString.Trim.PadLeft(10, "0"c) & StringTable.Lookup(538233629))
        Next
        ' Trailer
        PDF_StrWrite(_buf, StringTable.Lookup(538233644))
        PDF_StrWrite(_buf, StringTable.Lookup(538233658) & _NumObj)
        PDF_StrWrite(_buf, StringTable.Lookup(538233674) & _catalogObj & StringTable.Lookup(538244969))
        PDF_StrWrite(_buf, StringTable.Lookup(538233687))
        PDF_StrWrite(_buf, StringTable.Lookup(538244832))
        PDF_StrWrite(_buf, StringTable.Lookup(538233705))
        PDF_StrWrite(_buf, _offsets(_NumObj).ToString)
        PDF_Out(_buf)
    End Sub

    ''' <summary>
    ''' Builds a thin rectangle the width of the text; its thickness is −0.2 mm in points, −0.57. In
    ''' the first mode y is already flipped; in the other mode it is flipped here.
    ''' </summary>
    Private Function PDF_Textstring(ByVal first As Boolean, ByVal s As String, ByVal X As Double, ByVal y As Double) As String
        Dim sw As Double = GetStringWidth(s)
        Dim w As String = PDF_SinglefmtNoCast(-ConvertFromToScale(UnitMode.mm, UnitMode.pt, 0.2, 4))
        Dim _underlinePos As String = String.Empty

        If first Then
            ' Underline inside the text
            Dim py As Double = y + GetLineHeight() - 1.2
            Dim _sw As String = PDF_SinglefmtNoCast(sw)
            Dim X_pos As String = PDF_SinglefmtNoCast(X)
            Dim posy As String = PDF_SinglefmtNoCast(py)
            _underlinePos = X_pos & StringTable.Lookup(538225691) & posy & StringTable.Lookup(538225691) & _sw & StringTable.Lookup(538225691) & w & StringTable.Lookup(538233730)
        Else
            ' Underline at the last rect
            Dim i As Double = _hPt(_NumPage) - y - GetLineHeight() - 3.2

            Dim sw_Underline As String = PDF_SinglefmtNoCast(sw)
            Dim X_pos As String = PDF_SinglefmtNoCast(X)
            Dim posy As String = PDF_SinglefmtNoCast(i)
            _underlinePos = X_pos & StringTable.Lookup(538225691) & posy & StringTable.Lookup(538225691) & sw_Underline & StringTable.Lookup(538225691) & w & StringTable.Lookup(538233730)

        End If


        Return _underlinePos
    End Function

    ''' <summary>
    ''' _nbfonts is the resource index written into the font object, and _fontObjects(_NumFontObj)
    ''' stores its object number; both start so that the first font has index 1.
    ''' </summary>
    Private Sub PDF_FontObject(ByVal Subtype As String, ByVal BaseFont As String, ByVal Encoding As String)
        _nbfonts += 1
        _NumObj += 1
        ReDim Preserve _fontObjects(_NumFontObj)
        _fontObjects(_NumFontObj) = _NumObj
        _NumFontObj += 1
        _buf = String.Empty
        PDF_StrWrite(_str, StringTable.Lookup(538244617))
        PDF_StrWrite(_buf, _NumObj & StringTable.Lookup(538244636))
        PDF_StrWrite(_buf, StringTable.Lookup(538233742))
        PDF_StrWrite(_buf, StringTable.Lookup(538233763) & Subtype)
        PDF_StrWrite(_buf, StringTable.Lookup(538233780) & _nbfonts)
        PDF_StrWrite(_buf, StringTable.Lookup(538233795) & BaseFont)
        PDF_StrWrite(_buf, StringTable.Lookup(538233813) & Encoding)
        PDF_StrWrite(_buf, StringTable.Lookup(538244832))
        PDF_StrWrite(_buf, StringTable.Lookup(538244870))
        PDF_StrWrite(_str, StringTable.Lookup(538244883))
        PDF_AddOffset(_buf.Length)
        PDF_Out(_buf)
    End Sub

    ''' <summary>
    ''' Every write appends the same looked-up separator that DrawCell and GetStringHeight replace
    ''' in input text.
    ''' </summary>
    Private Sub PDF_StrWrite(ByRef s As String, ByVal t As String)
        s = s & t & StringTable.Lookup(538225887)
    End Sub

    ''' <summary>
    ''' One call per output chunk; _offsets(k) is the total length after chunk k, which is where
    ''' object k starts.
    ''' </summary>
    Private Sub PDF_AddOffset(ByVal Length As Integer)
        ReDim Preserve _offsets(_NumOffset)
        _totalOffset += Length
        _offsets(_NumOffset) = _totalOffset
        _NumOffset += 1
    End Sub

    '****************************************************************
    'Convert Integer RGB Color in separate RGB Components.
    'ColorCode: An integer value containing the Colorcode to convert (&HBBGGRR).
    '****************************************************************
    Private Function RgbToPDFrgb(ByVal ColorCode As Integer) As PdfRGB
        Dim _PDFRGB As PdfRGB = New PdfRGB
        _PDFRGB.in_b = CByte(ColorCode \ 65536)
        _PDFRGB.in_g = CByte((ColorCode - _PDFRGB.in_b * 65536) \ 256)
        _PDFRGB.in_r = CByte(ColorCode - _PDFRGB.in_b * 65536 - _PDFRGB.in_g * 256)
        Return _PDFRGB
    End Function

    ''' <summary>
    ''' The default −1 rounds to two decimals in invariant culture, so 28.3447 becomes "28.34" with
    ''' a dot in any locale. Decimals 0 uses the current culture, and other values use a looked-up
    ''' pattern with that many zeros.
    ''' </summary>
    Private Function PDF_SinglefmtNoCast(ByVal b As Double, Optional ByVal Decimals As Integer = -1) As String
        If Decimals = 0 Then
            Return b.ToString
        ElseIf Decimals = -1 Then
            Return Math.Round(b, 2).ToString(CultureInfo.InvariantCulture)
        Else
            Return b.ToString(StringTable.Lookup(538219537) & New String("0"c, Decimals), CultureInfo.InvariantCulture)
        End If
    End Function

    ''' <summary>
    ''' The order matters. Orientation is set before the A4 size, the unit is set after the size (so
    ''' A4 stays in points), and the line style is built after the unit, so the dashes use mm.
    ''' </summary>
    Public Sub PDFInit()
        _fonts = New PDFFonts
        _offsets = New Integer() {}
        _arrPagePosition = New Integer() {}
        _arrMediaBoxW = New Double() {}
        _arrMediaBoxH = New Double() {}
        _mc = New Boolean() {}
        _mc_pagecount = New Integer() {}
        _links = New link() {}
        _fontObjects = New Integer() {}
        ' The page-size arrays start at index 1; entry 0 is not used.
        _NumPage = 1
        _NumOffset = 1
        _NumFontObj = 1
        _NumPageSize = 1
        _countcells = 0

        ' Default to Portrait, mm, and A4
        SetOrientation(OrientationPage.Portrait)
        SetPageSize(PageSize.Format_A4)
        SetUnit(UnitMode.mm)

        Zoom = ZoomMode.FullWidth
        Layout = LayoutMode.UseDefault
        UseOutlines = True
        UseThumbs = False

        SetTextColor(ColorValue.Black)
        SetDrawColor(ColorValue.White)
        SetLineColor(ColorValue.Black)
        ' Default text properties
        SetAlignment(Align.Left)
        SetBorder(BorderValue.None)
        FillBackground = False

        ' Default line properties
        SetLineStyle(LineStyle.Solid)
        SetLineWidth(0.2)

        'Set the current font properties
        SetFont(FontName.Helvetica, 8, FontStyle.Normal)

        CellMargin = 1

        _buf = String.Empty
        _str = String.Empty

        ReDim Preserve _wPt(_NumPage)
        ReDim Preserve _hPt(_NumPage)
        ReDim Preserve _sThisOrientation(_NumPage)

        PdfProducer = String.Empty
        PdfAuthor = String.Empty
        PdfCreator = String.Empty
        PdfKeywords = String.Empty
        PdfSubject = String.Empty

    End Sub

    ''' <summary>
    ''' Y is in the current unit, and the page is the current _page. The first bookmark must be
    ''' level 0, and each level may be at most one deeper than the previous, because PDF_OutlineObj
    ''' takes the parent from lastLevel(level − 1).
    ''' </summary>
    Public Sub SetBookmark(ByVal Title As String, Optional ByVal Level As Integer = 0, Optional ByVal Y As Double = 0)
        'Get current page and set up Bookmarks
        ReDim Preserve _Bookmarks(_nbbook)
        _Bookmarks(_nbbook)._title = Title
        _Bookmarks(_nbbook)._level = Level
        _Bookmarks(_nbbook)._y = Y
        _Bookmarks(_nbbook)._page = PageNumber
        _nbbook += 1
    End Sub

    Private Sub PDF_OutlineObj()
        'Finds Parents, Next node, last, etc.
        Dim i As Integer
        Dim firstObj As Integer
        Dim lastLevel() As Integer = Nothing
        Dim parent As Integer
        ' Without bookmarks, countBooks is -1 and no outline objects are written.
        Dim countBooks As Integer = If(_Bookmarks Is Nothing, 0, _Bookmarks.Length) - 1

        If countBooks >= 0 Then
            Dim level As Integer = 0
            Dim prev, pageObj As Integer

            ' With A(0), B(1), C(1), D(0): B and C get parent A, A.first is B and A.last is C,
            ' B.next is C, and A.next is D.
            For i = 0 To countBooks
                If _Bookmarks(i)._level > 0 Then
                    parent = lastLevel(_Bookmarks(i)._level - 1)
                    _Bookmarks(i)._parent = parent
                    _Bookmarks(parent)._last = i
                    _Bookmarks(parent)._hasLast = True
                    If _Bookmarks(i)._level > level Then
                        _Bookmarks(parent)._first = i
                        _Bookmarks(parent)._hasFirst = True
                    End If
                Else
                    ' Top-level items point to index countBooks + 1, which becomes the outline
                    ' root object written after the bookmarks.
                    _Bookmarks(i)._parent = countBooks + 1
                End If

                If _Bookmarks(i)._level <= level And i > 0 Then
                    prev = lastLevel(_Bookmarks(i)._level)
                    _Bookmarks(prev)._next = i
                    _Bookmarks(prev)._hasNext = True
                    _Bookmarks(i)._prev = prev
                    _Bookmarks(i)._hasPrev = True
                End If

                ReDim Preserve lastLevel(_Bookmarks(i)._level)
                lastLevel(_Bookmarks(i)._level) = i
                level = _Bookmarks(i)._level
            Next

            ' Bookmark i is written as object firstObj + i, so every index link is written as
            ' firstObj plus that index.
            firstObj = _NumObj + 1
            _outlineFirst = firstObj

            For i = 0 To countBooks
                'Bookmark
                _NumObj += 1
                _buf = String.Empty
                PDF_StrWrite(_str, StringTable.Lookup(538244617))
                PDF_StrWrite(_buf, _NumObj & StringTable.Lookup(538244636))
                Dim _outTitle As String = If(_Bookmarks(i)._title, String.Empty).Replace(StringTable.Lookup(538224914), StringTable.Lookup(538229882))
                _outTitle = _outTitle.Replace(StringTable.Lookup(538229882), StringTable.Lookup(538221568))
                _outTitle = _outTitle.Replace(StringTable.Lookup(538229393), StringTable.Lookup(538243777))
                _outTitle = _outTitle.Replace(StringTable.Lookup(538223309), StringTable.Lookup(538243786))
                PDF_StrWrite(_buf, StringTable.Lookup(538233851) & _outTitle & StringTable.Lookup(538223309))
                PDF_StrWrite(_buf, StringTable.Lookup(538233097) & (firstObj + _Bookmarks(i)._parent) & StringTable.Lookup(538244969))
                If _Bookmarks(i)._hasPrev Then
                    PDF_StrWrite(_buf, StringTable.Lookup(538233868) & (firstObj + _Bookmarks(i)._prev) & StringTable.Lookup(538244969))
                End If
                If _Bookmarks(i)._hasNext Then
                    PDF_StrWrite(_buf, StringTable.Lookup(538233881) & (firstObj + _Bookmarks(i)._next) & StringTable.Lookup(538244969))
                End If
                If _Bookmarks(i)._hasFirst Then
                    PDF_StrWrite(_buf, StringTable.Lookup(538233894) & (firstObj + _Bookmarks(i)._first) & StringTable.Lookup(538244969))
                End If
                If _Bookmarks(i)._hasLast Then
                    PDF_StrWrite(_buf, StringTable.Lookup(538233908) & (firstObj + _Bookmarks(i)._last) & StringTable.Lookup(538244969))
                End If
                ' The destination uses page object numbers from PDF_PageValues, so outlines must
                ' be written after the page objects. Y is flipped with the height stored for that
                ' page number.
                pageObj = _pageObjects(_Bookmarks(i)._page)
                PDF_StrWrite(_buf, StringTable.Lookup(538233921) & pageObj & StringTable.Lookup(538233935) & PDF_SinglefmtNoCast(_hPt(_Bookmarks(i)._page) - _Bookmarks(i)._y * _unitToPointScalefactor) & StringTable.Lookup(538233954))
                PDF_StrWrite(_buf, StringTable.Lookup(538233967))
                PDF_StrWrite(_buf, StringTable.Lookup(538244870))
                PDF_StrWrite(_str, StringTable.Lookup(538244883))
                PDF_AddOffset(_buf.Length)
                PDF_Out(_buf)
            Next

            'Outline root
            _NumObj += 1
            _buf = String.Empty
            ' The root's object number replaces the bookmark count, for PDF_Catalog.
            _nbbook = _NumObj
            PDF_StrWrite(_str, StringTable.Lookup(538244617))
            PDF_StrWrite(_buf, _NumObj & StringTable.Lookup(538244636))
            PDF_StrWrite(_buf, StringTable.Lookup(538233984) & firstObj & StringTable.Lookup(538244969))
            ' Last is the final top-level bookmark, lastLevel(0).
            PDF_StrWrite(_buf, StringTable.Lookup(538233908) & (firstObj + lastLevel(0)) & StringTable.Lookup(538234016))
            PDF_StrWrite(_buf, StringTable.Lookup(538244870))
            PDF_StrWrite(_str, StringTable.Lookup(538244883))
            PDF_AddOffset(_buf.Length)
            PDF_Out(_buf)
        End If

    End Sub

    ''' <summary>
    ''' Every object's text passes through here right after PDF_AddOffset records its length;
    ''' skipping either call shifts every later offset.
    ''' </summary>
    Private Sub PDF_Out(ByVal s As String)
        _pdf.Append(s)
    End Sub

End Class


End Namespace
