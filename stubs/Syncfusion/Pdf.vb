' Stand-in for Syncfusion.Pdf (namespaces Syncfusion.Pdf, .Graphics, .Parsing, .Interactive, .Grid, .Barcode),
' a paid library that is not to be had here. Only the members that 001_NORRARA calls (PDF/PDFCreatorSync.vb,
' PDF/PDFEditor.vb, PDF/PDFSplit.vb, ArquivosXls.vb) are written; the work is handed on to PDFsharp 6.2.4
' (NuGet) and, for the QR code, to ZXing.Net 0.16.11. Units are points, origin at the top left of the page,
' as the callers expect.

Namespace Global.Syncfusion.Pdf

    Public Enum PdfPageOrientation
        Portrait
        Landscape
    End Enum

    ''' <summary>Page sizes in points.</summary>
    Public NotInheritable Class PdfPageSize
        Public Shared ReadOnly A4 As New System.Drawing.SizeF(595.0F, 842.0F)
        Public Shared ReadOnly Letter As New System.Drawing.SizeF(612.0F, 792.0F)
    End Class

    Public Class PdfMargins
        Public Property Left As Single
        Public Property Top As Single
        Public Property Right As Single
        Public Property Bottom As Single
        Public Sub SetMargins(ByVal All As Single)
            Left = All : Top = All : Right = All : Bottom = All
        End Sub
    End Class

    ''' <summary>Settings used for every page added after they are set.</summary>
    Public Class PdfPageSettings
        Private _size As System.Drawing.SizeF = PdfPageSize.A4
        Public Property Orientation As PdfPageOrientation = PdfPageOrientation.Portrait
        Public ReadOnly Property Margins As New PdfMargins With {.Left = 40, .Top = 40, .Right = 40, .Bottom = 40}

        Public Property Size As System.Drawing.SizeF
            Get
                Return _size
            End Get
            Set(value As System.Drawing.SizeF)
                _size = value
            End Set
        End Property

        ''' <summary>Page width in points, after the orientation.</summary>
        Public Property Width As Single
            Get
                Return If(Orientation = PdfPageOrientation.Landscape, Math.Max(_size.Width, _size.Height), Math.Min(_size.Width, _size.Height))
            End Get
            Set(value As Single)
                _size = New System.Drawing.SizeF(value, _size.Height)
            End Set
        End Property

        Public ReadOnly Property Height As Single
            Get
                Return If(Orientation = PdfPageOrientation.Landscape, Math.Min(_size.Width, _size.Height), Math.Max(_size.Width, _size.Height))
            End Get
        End Property

        Public Sub SetMargins(ByVal All As Single)
            Margins.SetMargins(All)
        End Sub
    End Class

    ''' <summary>A page of a new or loaded document.</summary>
    Public MustInherit Class PdfPageBase
        Friend Inner As PdfSharp.Pdf.PdfPage
        Friend Owner As PdfDocumentBase
        Friend Margins As New PdfMargins
        Private _graphics As Syncfusion.Pdf.Graphics.PdfGraphics
        Private _layers As PdfPageLayerCollection

        Public ReadOnly Property Graphics As Syncfusion.Pdf.Graphics.PdfGraphics
            Get
                If _graphics Is Nothing Then
                    _graphics = Owner.OpenGraphics(Me)
                    _graphics.Translate(Margins.Left, Margins.Top)
                End If
                Return _graphics
            End Get
        End Property

        Public ReadOnly Property Layers As PdfPageLayerCollection
            Get
                If _layers Is Nothing Then _layers = New PdfPageLayerCollection(Me)
                Return _layers
            End Get
        End Property

        Public ReadOnly Property Size As System.Drawing.SizeF
            Get
                Return New System.Drawing.SizeF(CSng(Inner.Width.Point), CSng(Inner.Height.Point))
            End Get
        End Property

        ''' <summary>Size of the area inside the margins.</summary>
        Public ReadOnly Property ClientSize As System.Drawing.SizeF
            Get
                Return New System.Drawing.SizeF(Size.Width - Margins.Left - Margins.Right, Size.Height - Margins.Top - Margins.Bottom)
            End Get
        End Property
    End Class

    Public Class PdfPage
        Inherits PdfPageBase
    End Class

    ''' <summary>A layer drawn over the page content; here it draws on the page itself.</summary>
    Public Class PdfPageLayer
        Private ReadOnly _page As PdfPageBase
        Private _graphics As Syncfusion.Pdf.Graphics.PdfGraphics
        Public Property Name As String

        Friend Sub New(ByVal Page As PdfPageBase, ByVal Name As String)
            _page = Page
            Me.Name = Name
        End Sub

        Public ReadOnly Property Page As PdfPageBase
            Get
                Return _page
            End Get
        End Property

        Public ReadOnly Property Graphics As Syncfusion.Pdf.Graphics.PdfGraphics
            Get
                If _graphics Is Nothing Then _graphics = _page.Owner.OpenGraphics(_page)
                Return _graphics
            End Get
        End Property
    End Class

    Public Class PdfPageLayerCollection
        Private ReadOnly _page As PdfPageBase
        Private ReadOnly _list As New List(Of PdfPageLayer)
        Friend Sub New(ByVal Page As PdfPageBase)
            _page = Page
        End Sub
        Public Function Add(ByVal Name As String) As PdfPageLayer
            Dim l As New PdfPageLayer(_page, Name)
            _list.Add(l)
            Return l
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
    End Class

    Public Class PdfPageCollection
        Implements IEnumerable(Of PdfPageBase)
        Private ReadOnly _doc As PdfDocumentBase
        Friend ReadOnly List As New List(Of PdfPageBase)

        Friend Sub New(ByVal Doc As PdfDocumentBase)
            _doc = Doc
        End Sub

        ''' <summary>Adds a page with the document's page settings.</summary>
        Public Function Add() As PdfPage
            Return _doc.NewPage()
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Integer) As PdfPageBase
            Get
                Return List(Index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of PdfPageBase) Implements IEnumerable(Of PdfPageBase).GetEnumerator
            Return List.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    ''' <summary>What new and loaded documents share: the PDFsharp document, its pages and open drawings.</summary>
    Public MustInherit Class PdfDocumentBase
        Implements IDisposable
        Friend Inner As PdfSharp.Pdf.PdfDocument
        Private ReadOnly _open As New List(Of Syncfusion.Pdf.Graphics.PdfGraphics)
        Private _pages As PdfPageCollection
        Private _bookmarks As Syncfusion.Pdf.Interactive.PdfBookmarkBase

        Protected Sub New()
            Syncfusion.Pdf.Graphics.PdfFontResolver.Register()
        End Sub

        Public ReadOnly Property Pages As PdfPageCollection
            Get
                If _pages Is Nothing Then _pages = New PdfPageCollection(Me)
                Return _pages
            End Get
        End Property

        Public ReadOnly Property Bookmarks As Syncfusion.Pdf.Interactive.PdfBookmarkBase
            Get
                If _bookmarks Is Nothing Then _bookmarks = New Syncfusion.Pdf.Interactive.PdfBookmarkBase(Me)
                Return _bookmarks
            End Get
        End Property

        Friend Overridable Function NewPage() As PdfPage
            Throw New NotSupportedException("Páginas novas só em PdfDocument")
        End Function

        Friend Function Wrap(Of T As {PdfPageBase, New})(ByVal p As PdfSharp.Pdf.PdfPage) As T
            Dim w As New T
            w.Inner = p
            w.Owner = Me
            Pages.List.Add(w)
            Return w
        End Function

        Friend Function OpenGraphics(ByVal Page As PdfPageBase) As Syncfusion.Pdf.Graphics.PdfGraphics
            Dim g As New Syncfusion.Pdf.Graphics.PdfGraphics(PdfSharp.Drawing.XGraphics.FromPdfPage(Page.Inner, PdfSharp.Drawing.XGraphicsPdfPageOptions.Append), Page)
            _open.Add(g)
            Return g
        End Function

        ''' <summary>Closes every drawing so its content is in the page before saving.</summary>
        Protected Sub FlushGraphics()
            For Each g In _open
                g.Close()
            Next
            _open.Clear()
        End Sub

        Public Sub Save(ByVal FileName As String)
            FlushGraphics()
            Inner.Save(FileName)
        End Sub

        Public Sub Save(ByVal Stream As System.IO.Stream)
            FlushGraphics()
            Inner.Save(Stream, False)
        End Sub

        Public Sub Close(Optional ByVal Completely As Boolean = False)
            FlushGraphics()
            If Inner IsNot Nothing Then Inner.Dispose()
            Inner = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close(True)
        End Sub
    End Class

    ''' <summary>A new document.</summary>
    Public Class PdfDocument
        Inherits PdfDocumentBase

        Public ReadOnly Property PageSettings As New PdfPageSettings

        Public Sub New()
            MyBase.New()
            Inner = New PdfSharp.Pdf.PdfDocument()
        End Sub

        Friend Overrides Function NewPage() As PdfPage
            Dim p = Inner.AddPage()
            p.Width = PdfSharp.Drawing.XUnit.FromPoint(PageSettings.Width)
            p.Height = PdfSharp.Drawing.XUnit.FromPoint(PageSettings.Height)
            Dim w = Wrap(Of PdfPage)(p)
            w.Margins.Left = PageSettings.Margins.Left : w.Margins.Top = PageSettings.Margins.Top
            w.Margins.Right = PageSettings.Margins.Right : w.Margins.Bottom = PageSettings.Margins.Bottom
            Return w
        End Function

        ''' <summary>Joins the pages of the given files, in order, into a new document.</summary>
        Public Shared Function Merge(ByVal SourceFiles As String()) As PdfDocument
            Dim res As New PdfDocument
            For Each f In SourceFiles
                Using src = PdfSharp.Pdf.IO.PdfReader.Open(f, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
                    For Each p As PdfSharp.Pdf.PdfPage In src.Pages
                        res.Wrap(Of PdfPage)(res.Inner.AddPage(p))
                    Next
                End Using
            Next
            Return res
        End Function
    End Class

End Namespace

Namespace Global.Syncfusion.Pdf.Parsing

    Public Class PdfLoadedPage
        Inherits Syncfusion.Pdf.PdfPageBase
    End Class

    ''' <summary>An existing PDF file opened for changes.</summary>
    Public Class PdfLoadedDocument
        Inherits Syncfusion.Pdf.PdfDocumentBase
        Private ReadOnly _file As String

        Public Sub New(ByVal FileName As String)
            MyBase.New()
            _file = FileName
            ' The file is read into memory, so it can be saved back to the same path.
            Dim bytes = System.IO.File.ReadAllBytes(FileName)
            Inner = PdfSharp.Pdf.IO.PdfReader.Open(New System.IO.MemoryStream(bytes), PdfSharp.Pdf.IO.PdfDocumentOpenMode.Modify)
            For Each p As PdfSharp.Pdf.PdfPage In Inner.Pages
                Wrap(Of PdfLoadedPage)(p)
            Next
        End Sub

        ''' <summary>Saves back to the file that was loaded.</summary>
        Public Overloads Sub Save()
            Save(_file)
        End Sub
    End Class

End Namespace

Namespace Global.Syncfusion.Pdf.Interactive

    Public Class PdfDestination
        Friend Page As Syncfusion.Pdf.PdfPageBase
        Public Sub New(ByVal Page As Syncfusion.Pdf.PdfPageBase)
            Me.Page = Page
        End Sub
    End Class

    Public Class PdfBookmark
        Friend Outline As PdfSharp.Pdf.PdfOutline
        Public Property Title As String
            Get
                Return Outline.Title
            End Get
            Set(value As String)
                Outline.Title = value
            End Set
        End Property
        Public Property Destination As PdfDestination
            Get
                Return _dest
            End Get
            Set(value As PdfDestination)
                _dest = value
                Outline.DestinationPage = value.Page.Inner
            End Set
        End Property
        Private _dest As PdfDestination
    End Class

    Public Class PdfBookmarkBase
        Private ReadOnly _doc As Syncfusion.Pdf.PdfDocumentBase
        Friend Sub New(ByVal Doc As Syncfusion.Pdf.PdfDocumentBase)
            _doc = Doc
        End Sub
        ''' <summary>Adds a bookmark that points to the first page until Destination is set.</summary>
        Public Function Add(ByVal Title As String) As PdfBookmark
            Dim o As New PdfSharp.Pdf.PdfOutline()
            o.Title = Title
            If _doc.Inner.Pages.Count > 0 Then o.DestinationPage = _doc.Inner.Pages(0)
            _doc.Inner.Outlines.Add(o)
            Return New PdfBookmark With {.Outline = o}
        End Function
    End Class

End Namespace
