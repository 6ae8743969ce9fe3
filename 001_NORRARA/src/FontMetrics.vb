Imports System.IO

<System.Security.SecuritySafeCritical>
Partial Friend NotInheritable Class FontMetrics

    ''' <summary>
    ''' Stores all font information allvailable
    ''' </summary>
    Private fdic As Dictionary(Of String, String)

    ''' <summary>
    ''' Stores all font informations already pre-parsed
    ''' </summary>
    Private fi As Dictionary(Of String, FontWidthEntry)

    ''' <summary>
    ''' Stores the loaded font names on the PDF
    ''' </summary>
    Private lfn As List(Of String)

    ''' <summary>
    ''' Holds information about the current font
    ''' </summary>
    Private fc As FontState


    ''' <summary>
    ''' Fills fdic first, because the parse loop below reads each resource through fdic and
    ''' SelectFont reads the parsed tables from fi; SelectFont must stay last.
    ''' </summary>
    Public Sub New()

        ' Gives the width table 256 entries, one per character code 0 to 255, before any font is
        ' selected.
        fc._widths = New Integer(255) {}

        fdic = New Dictionary(Of String, String)

        ' Each key is exactly a value GetResourceKey can return, so the fdic(k) and fi(k) lookups
        ' in SelectFont cannot miss.
        fdic.Add("Courier.awd", GetTextResource("Courier.awd"))
        fdic.Add("Courier-Bold.awd", GetTextResource("Courier-Bold.awd"))
        fdic.Add("Courier-Oblique.awd", GetTextResource("Courier-Oblique.awd"))
        fdic.Add("Courier-BoldOblique.awd", GetTextResource("Courier-BoldOblique.awd"))
        fdic.Add("Helvetica.awd", GetTextResource("Helvetica.awd"))
        fdic.Add("Helvetica-Bold.awd", GetTextResource("Helvetica-Bold.awd"))
        fdic.Add("Helvetica-Oblique.awd", GetTextResource("Helvetica-Oblique.awd"))
        fdic.Add("Helvetica-BoldOblique.awd", GetTextResource("Helvetica-BoldOblique.awd"))
        fdic.Add("Symbol.awd", GetTextResource("Symbol.awd"))
        fdic.Add("Zapfdingbats.awd", GetTextResource("Zapfdingbats.awd"))
        fdic.Add("Times-Roman.awd", GetTextResource("Times-Roman.awd"))
        fdic.Add("Times-Bold.awd", GetTextResource("Times-Bold.awd"))
        fdic.Add("Times-Italic.awd", GetTextResource("Times-Italic.awd"))
        fdic.Add("Times-BoldItalic.awd", GetTextResource("Times-BoldItalic.awd"))


        'Predefined fonts
        lfn = New List(Of String)
        lfn.Add("F3")
        lfn.Add("F4")
        lfn.Add("F5")
        lfn.Add("F6")
        lfn.Add("F7")
        lfn.Add("F8")
        lfn.Add("F9")
        lfn.Add("F10")
        lfn.Add("F11")
        lfn.Add("F12")
        lfn.Add("F13")
        lfn.Add("F14")
        lfn.Add("F15")
        lfn.Add("F16")


        fi = New Dictionary(Of String, FontWidthEntry)
        For Each fon In fdic.Keys
            Dim h = 0
            Dim d As New FontWidthEntry
            d._key = fon
            ' h receives the units per em through ByRef, or 0 when the text has no FontUnitsPerEm
            ' line.
            d._widths = ParseFontInformationMetrics(fon, h)
            d._unitsPerEm = h
            fi.Add(fon, d)
        Next

        'Set the current font to the default
        SelectFont(NORRARA.PDF.FontName.Helvetica, NORRARA.PDF.FontStyle.Normal)

    End Sub


    ''' <summary>
    ''' Returns a copy of the structure, so changing its fields does not change the current font,
    ''' but _widths is the same array the class uses.
    ''' </summary>
    Friend Function CurrentMetrics() As FontState
        Return fc
    End Function


    ''' <summary>
    ''' Widths are in thousandths of the font size. Example: widths 500, 600 and 400 sum to 1500,
    ''' and at size 12 that gives 1500 * 12 / 1000 = 18.
    ''' </summary>
    Public Function MeasureTextWidth(ByVal sstr As String, ByVal width As Integer) As Double
        'Get width of a string in user unit
        Dim sw As Integer = 0
        For Each c As Char In sstr
            ' Only character codes 0 to 255 can be measured; a higher code is outside the table
            ' and raises IndexOutOfRangeException. An empty string measures 0.
            sw += fc._widths(AscW(c))
        Next
        Return Math.Round((sw * width) / 1000, 4)
    End Function

    ''' <summary>
    ''' Converts thousandths of an em to design units. Example: unitsPerEm 2048 and width 500 give
    ''' 1024. With unitsPerEm 0 the width comes back unchanged.
    ''' </summary>
    Public Function ScaleToUnits(ByVal width As Single) As Double
        If fc._unitsPerEm <= 0 Then
            Return width
        Else
            Return Math.Round((fc._unitsPerEm * width) / 1000, 4)
        End If
    End Function

    Public Function GetStandardFontNames() As String()
        Return lfn.ToArray
    End Function


    ''' <summary>
    ''' Set the current font for the PDF
    ''' </summary>
    ''' <param name="fn">The Font Name to set</param>
    ''' <param name="fs">The font style to set</param>
    Public Sub SelectFont(ByVal fn As NORRARA.PDF.FontName, ByVal fs As NORRARA.PDF.FontStyle)
        ' The blank-resource test makes the first call load the tables even when fc already holds
        ' the requested name and style as defaults.
        If fc._name <> fn OrElse fc._style <> fs OrElse String.IsNullOrWhiteSpace(fc._resourceKey) Then
            fc._name = fn
            fc._style = fs

            Dim k As String = GetResourceKey(fn, fs)

            ' fc._resourceKey receives the resource text stored in fdic, not the key k.
            fc._resourceKey = fdic(k)
            Dim fci As FontWidthEntry = fi(k)
            ' The array is shared with the entry in fi, not copied, so writing into fc._widths
            ' changes the cached table for that font.
            fc._widths = fci._widths
            fc._unitsPerEm = fci._unitsPerEm

            fci = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Gets the key of the font information to use according to font name and style.
    ''' Used by the FindFontIndex() method to load de correct font width metrics.
    ''' Return default font if name not found.
    ''' </summary>
    ''' <param name="fn">Font Name to use</param>
    ''' <param name="fs">Font Style to use</param>
    ''' <returns>Font information key</returns>
    Friend Function GetResourceKey(ByVal fn As NORRARA.PDF.FontName, ByVal fs As NORRARA.PDF.FontStyle) As String
        ' Every result is one of the fdic keys. Symbol and Zapfdingbats ignore the style, and for
        ' Courier and Helvetica the italic styles map to the Oblique resources.
        Dim rFontName As String = String.Empty

        Select Case fn
            Case NORRARA.PDF.FontName.Times
                If fs = NORRARA.PDF.FontStyle.BoldItalic Then
                    rFontName = "Times-BoldItalic.awd"
                ElseIf fs = NORRARA.PDF.FontStyle.Bold Then
                    rFontName = "Times-Bold.awd"
                ElseIf fs = NORRARA.PDF.FontStyle.Italic Then
                    rFontName = "Times-Italic.awd"
                Else
                    rFontName = "Times-Roman.awd"
                End If
            Case NORRARA.PDF.FontName.Courier
                If fs = NORRARA.PDF.FontStyle.BoldItalic Then
                    rFontName = "Courier-BoldOblique.awd"
                ElseIf fs = NORRARA.PDF.FontStyle.Bold Then
                    rFontName = "Courier-Bold.awd"
                ElseIf fs = NORRARA.PDF.FontStyle.Italic Then
                    rFontName = "Courier-Oblique.awd"
                Else
                    rFontName = "Courier.awd"
                End If
            Case NORRARA.PDF.FontName.Symbol
                rFontName = "Symbol.awd"
            Case NORRARA.PDF.FontName.Zapfdingbats
                rFontName = "Zapfdingbats.awd"
            Case Else
                If fs = NORRARA.PDF.FontStyle.BoldItalic Then
                    rFontName = "Helvetica-BoldOblique.awd"
                ElseIf fs = NORRARA.PDF.FontStyle.Bold Then
                    rFontName = "Helvetica-Bold.awd"
                ElseIf fs = NORRARA.PDF.FontStyle.Italic Then
                    rFontName = "Helvetica-Oblique.awd"
                Else
                    rFontName = "Helvetica.awd"
                End If
        End Select

        Return rFontName
    End Function

    ''' <summary>
    ''' Parse the font information file into a structure
    ''' Used to calculate with, for a given, Font, the length of a string with a given font and size
    ''' </summary>
    ''' <param name="fontname">Font Name of the font informations to parse</param>
    ''' <param name="unit">Receives the font design UnitsPerEm, or 0 if it is not available</param>
    Private Function ParseFontInformationMetrics(ByVal fontname As String, ByRef unit As Integer) As Integer()

        ' Width entries start after the line containing StartCharMetrics and end at a line
        ' containing "#CHAR i" or "#CHAR n".
        Dim slit() As String
        Dim fword As String
        Dim cells As String()
        Dim i As Integer
        Dim t As Integer
        Dim y As Integer = 0

        Dim w(&HFF) As Integer
        Dim lastcode As Integer = 0

        slit = New String() {}
        Dim flagstart As Boolean = False 'Chars' width start

        ' LF becomes CR before splitting, so CR, LF and CRLF endings all split; each CRLF also
        ' leaves an empty line.
        Dim lines As String() = Split(fdic(fontname).Replace(vbLf, vbCr), vbCr)
        unit = 0

        For t = 0 To lines.Count - 1
            fword = lines(t)

            If fword.StartsWith("FontUnitsPerEm") Then
                ' The rest of the line must convert to an Integer, or CType raises
                ' InvalidCastException.
                unit = CType(fword.Replace("FontUnitsPerEm", String.Empty).Trim, Integer)
            End If

            If flagstart Then
                If fword.Contains("#CHAR i") OrElse fword.Contains("#CHAR n") Then
                    ' lastcode is the code of the entry read just before the end marker.
                    lastcode = CType(slit(1), Integer)
                    Exit For
                End If
                cells = Split(fword, vbLf)
                slit = Split(cells(0).Trim, vbTab)
                ' y keeps the first code seen, the lower bound of the valid range.
                If y = 0 Then y = CType(slit(1), Integer) 'set FirstCode
                Dim s As String() = Split(cells(1).Trim, vbTab)
                w(CType(slit(1), Integer)) = CType(s(1), Integer)
            ElseIf fword.Contains("StartCharMetrics") Then
                flagstart = True
            End If
        Next

        ' Clears codes outside y to lastcode; index 0 is never cleared. Without an end marker
        ' lastcode stays 0, so codes 1 to 255 all become 0.
        For i = 1 To &HFF
            If i < y Or i > lastcode Then
                w(i) = 0
            End If
        Next

        Return w
    End Function

    ''' <summary>
    ''' Gets a text resource
    ''' </summary>
    ''' <param name="pname">Resource name to load</param>
    Private Function GetTextResource(ByVal pname As String) As String
        Dim strContents As String
        Dim assembly = Reflection.Assembly.GetExecutingAssembly()
        ' Matches "<assembly name>.DataDefault.PDF.FontInfo.<pname>" ignoring case and takes the
        ' first in sort order; with no match pname stays the bare name.
        Dim resnames As IEnumerable = (From x In assembly.GetManifestResourceNames
                                       Where x.Equals(assembly.GetName.Name & ".DataDefault.PDF.FontInfo." & pname, StringComparison.InvariantCultureIgnoreCase)).OrderBy(Function(m) m).ToList
        For Each resname As String In resnames
            pname = resname
            Exit For
        Next
        Dim stream As Stream = assembly.GetManifestResourceStream(pname)
        ' A missing resource gives Nothing instead of an exception.
        If stream Is Nothing Then
            Return Nothing
        End If
        Using b As New BinaryReader(stream)
            ' The encoding is taken from a byte order mark when one is present.
            Using sr As New StreamReader(b.BaseStream, True)

                strContents = sr.ReadToEnd()
            End Using
        End Using

        Return strContents
    End Function


    ''' <summary>
    ''' Get a PDF font number to use for the width metrics
    ''' </summary>
    ''' <param name="f">Font information to get the PDF font number</param>
    Friend Function FindFontIndex(ByVal f As FontRequest) As Integer

        ' Returns the 1-based position of the font's key while enumerating fdic.Keys; an unmatched
        ' key returns 1, the same as the first key.
        Dim tfn As String = GetResourceKey(f.FontName, f.FontStyle).ToLower

        Dim tp As Integer = 1
        For Each k In fdic.Keys
            If k.ToLower = tfn Then
                Return tp
            End If
            tp += 1
        Next

        Return 1
    End Function


    Partial Friend NotInheritable Class FontRequest

        Private _fontName As NORRARA.PDF.FontName
        Private _fontStyle As NORRARA.PDF.FontStyle
        Private _fontSize As Integer

        Public Property FontName As NORRARA.PDF.FontName
            Get
                Return _fontName
            End Get
            Set(value As NORRARA.PDF.FontName)
                _fontName = value
            End Set
        End Property

        Public Property FontStyle As NORRARA.PDF.FontStyle
            Get
                Return _fontStyle
            End Get
            Set(value As NORRARA.PDF.FontStyle)
                _fontStyle = value
            End Set
        End Property

        Public Property FontSize As Integer
            Get
                Return _fontSize
            End Get
            Set(value As Integer)
                _fontSize = value
            End Set
        End Property

    End Class


    ''' <summary>
    ''' Current font informations structure
    ''' Used to calculate the horizontal space used by formatted code
    ''' </summary>
    Friend Structure FontState

        Public _style As NORRARA.PDF.FontStyle

        Public _name As NORRARA.PDF.FontName
        Public _resourceKey As String

        Public _widths() As Integer
        Public _unitsPerEm As Integer

    End Structure


    ''' <summary>
    ''' Parsed result for one resource: its key, its 256 widths and its units per em.
    ''' </summary>
    Private Structure FontWidthEntry

        Public _key As String
        Public _widths() As Integer
        Public _unitsPerEm As Integer

    End Structure

End Class
