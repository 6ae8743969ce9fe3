' Loads the width tables of fourteen embedded font resources and keeps one face and style as
' current, so text width can be measured before it is drawn. The constructor reads each resource
' text into a keyed collection, parses each into a 256-entry width array cached under the same
' key, and then selects normal Arial. CarregaFonte maps a face and style to a resource key and
' points the shared FontState at that text and its cached widths. TextWidth and the read-only
' properties read only that state. The resources must be in fonts before CarregaMapa runs, and the
' maps must exist before CarregaFonte.
Namespace PDF
<System.Security.SecuritySafeCritical()>
Public NotInheritable Class PDFCreatorFonts


    ''' <summary>
    ''' Current selection: the face and style last passed to CarregaFonte, that resource's text, and
    ''' its width for each character code 0–255.
    ''' </summary>
    Private Structure FontState
        Dim _style As PDFFontesArquivos
        Dim _fontType As PDFFontTypeName
        Dim _content As String
        Dim _widths() As Integer
    End Structure

    ''' <summary>
    ''' Resource text by key, filled once in the constructor; CarregaFonte copies an entry into
    ''' Conteudo and CarregaMapa parses it.
    ''' </summary>
    Dim fonts As Collection
    ''' <summary>
    ''' Width arrays under the same keys as fonts, built by CarregaMapa.
    ''' </summary>
    Dim mapas As Collection


    ''' <summary>
    ''' Fourteen names set in the constructor and handed out through CopyFontNames.
    ''' </summary>
    Private encodes() As String

    ''' <summary>
    ''' Written as ctx elsewhere; VB names ignore case, so that is this same field.
    ''' </summary>
    Private Ctx As FontState


    Public Enum PDFFontesArquivos
        PDF_FONT_NORMAL = 0
        PDF_FONT_ITALIC = 1
        PDF_FONT_BOLD = 2
        PDF_FONT_BOLDITALIC = 3
        ' Names the other parts use for the same values.
        Regular = PDF_FONT_NORMAL
        Padrao = PDF_FONT_NORMAL
        NormalTrueType = PDF_FONT_NORMAL
        PDF_FONT_NOT_SUBSET = PDF_FONT_NORMAL
        faNenhum = PDF_FONT_NORMAL
    End Enum

    Public Enum PDFFontTypeName
        FONT_ARIAL = 0
        FONT_COURIER = 1
        FONT_TIMES = 2
        FONT_SYMBOL = 3
        FONT_ZAPFDINGBATS = 4
        ' Names the other parts use for the same values. Helvetica is the PDF face behind Arial; there
        ' is no narrow face, so the narrow name draws Helvetica too.
        Arial = FONT_ARIAL
        Helvetica = FONT_ARIAL
        ftHelvetica = FONT_ARIAL
        PDF_FONT_HELVETICA = FONT_ARIAL
        pdffontNarrow = FONT_ARIAL
        Courier = FONT_COURIER
        Times = FONT_TIMES
    End Enum

    Sub New()
        ' Gives a zero-filled table until CarregaFonte swaps in a cached array.
        ReDim ctx._widths(255)

        fonts = New Collection
        mapas = New Collection

        ' Each key is added once, since a repeated key makes Collection.Add throw; CarregaMapa
        ' below needs every entry present.
        fonts.Add(Recursos.RecTexto(StringLookup.nw(-1217727906), Nothing, True, Nothing), StringLookup.nw(-1217727906))
        fonts.Add(Recursos.RecTexto(StringLookup.nw(-1217727877), Nothing, True, Nothing), StringLookup.nw(-1217727877))
        fonts.Add(Recursos.RecTexto(StringLookup.nw(-1217727858), Nothing, True, Nothing), StringLookup.nw(-1217727858))
        fonts.Add(Recursos.RecTexto(StringLookup.nw(-1217727849), Nothing, True, Nothing), StringLookup.nw(-1217727849))
        fonts.Add(Recursos.RecTexto(StringLookup.nw(-1217727811), Nothing, True, Nothing), StringLookup.nw(-1217727811))
        fonts.Add(Recursos.RecTexto(StringLookup.nw(-1217727781), Nothing, True, Nothing), StringLookup.nw(-1217727781))
        fonts.Add(Recursos.RecTexto(StringLookup.nw(-1217727776), Nothing, True, Nothing), StringLookup.nw(-1217727776))
        fonts.Add(Recursos.RecTexto(StringLookup.nw(-1217737462), Nothing, True, Nothing), StringLookup.nw(-1217737462))
        fonts.Add(Recursos.RecTexto(StringLookup.nw(-1217737444), Nothing, True, Nothing), StringLookup.nw(-1217737444))
        fonts.Add(Recursos.RecTexto(StringLookup.nw(-1217737425), Nothing, True, Nothing), StringLookup.nw(-1217737425))
        fonts.Add(Recursos.RecTexto(StringLookup.nw(-1217737420), Nothing, True, Nothing), StringLookup.nw(-1217737420))
        fonts.Add(Recursos.RecTexto(StringLookup.nw(-1217737388), Nothing, True, Nothing), StringLookup.nw(-1217737388))
        fonts.Add(Recursos.RecTexto(StringLookup.nw(-1217737345), Nothing, True, Nothing), StringLookup.nw(-1217737345))
        fonts.Add(Recursos.RecTexto(StringLookup.nw(-1217737317), Nothing, True, Nothing), StringLookup.nw(-1217737317))

        ' Fourteen entries, indices 0–13.
        ReDim encodes(13)
        encodes(0) = StringLookup.nw(-1217724592)
        encodes(1) = StringLookup.nw(-1217724615)
        encodes(2) = StringLookup.nw(-1217724598)
        encodes(3) = StringLookup.nw(-1217724641)
        encodes(4) = StringLookup.nw(-1217724908)
        encodes(5) = StringLookup.nw(-1217724423)
        encodes(6) = StringLookup.nw(-1217724916)
        encodes(7) = StringLookup.nw(-1217724451)
        encodes(8) = StringLookup.nw(-1217724562)
        encodes(9) = StringLookup.nw(-1217724472)
        encodes(10) = StringLookup.nw(-1217724506)
        encodes(11) = StringLookup.nw(-1217724542)
        encodes(12) = StringLookup.nw(-1217724523)
        encodes(13) = StringLookup.nw(-1217724547)


        ' Parses every resource up front, so switching face later only swaps an array reference.
        CarregaMapa(StringLookup.nw(-1217727906))
        CarregaMapa(StringLookup.nw(-1217727877))
        CarregaMapa(StringLookup.nw(-1217727858))
        CarregaMapa(StringLookup.nw(-1217727849))
        CarregaMapa(StringLookup.nw(-1217727811))
        CarregaMapa(StringLookup.nw(-1217727781))
        CarregaMapa(StringLookup.nw(-1217727776))
        CarregaMapa(StringLookup.nw(-1217737462))
        CarregaMapa(StringLookup.nw(-1217737444))
        CarregaMapa(StringLookup.nw(-1217737425))
        CarregaMapa(StringLookup.nw(-1217737420))
        CarregaMapa(StringLookup.nw(-1217737388))
        CarregaMapa(StringLookup.nw(-1217737345))
        CarregaMapa(StringLookup.nw(-1217737317))

        ' Makes normal Arial current, so TextWidth and Conteudo work right after construction.
        CarregaFonte(PDFFontTypeName.FONT_ARIAL, PDFFontesArquivos.PDF_FONT_NORMAL)
    End Sub

    Public ReadOnly Property Estilo() As PDFFontesArquivos
        Get
            Return ctx._style
        End Get
    End Property

    Public ReadOnly Property Fonte() As PDFFontTypeName
        Get
            Return ctx._fontType
        End Get
    End Property

    Public ReadOnly Property Conteudo() As String
        Get
            Return ctx._content
        End Get
    End Property

    Public Sub CarregaFonte(Optional ByVal vNomeFonte As PDFFontTypeName = PDFFontTypeName.FONT_ARIAL, Optional ByVal vEstilo As PDFFontesArquivos = PDFFontesArquivos.PDF_FONT_NORMAL)
        Dim fname As String

        If ctx._fontType = vNomeFonte And ctx._style = vEstilo Then
            ' On the constructor's call the content is still Nothing, which VB compares equal to
            ' String.Empty, so loading goes ahead even though face and style already equal their
            ' zero defaults.
            If ctx._content <> String.Empty Then Exit Sub
        End If

        ctx._fontType = vNomeFonte
        ctx._style = vEstilo

        ' Symbol and ZapfDingbats ignore the style; Case Else covers FONT_ARIAL, its aliases and
        ' any other value, so an unknown face gets the Arial keys. Within a face, a style outside
        ' 1–3 takes the normal key.
        Select Case vNomeFonte
            Case PDFFontTypeName.FONT_TIMES
                If vEstilo = PDFFontesArquivos.PDF_FONT_BOLDITALIC Then
                    fname = StringLookup.nw(-1217727906)
                ElseIf vEstilo = PDFFontesArquivos.PDF_FONT_BOLD Then
                    fname = StringLookup.nw(-1217727877)
                ElseIf vEstilo = PDFFontesArquivos.PDF_FONT_ITALIC Then
                    fname = StringLookup.nw(-1217727858)
                Else
                    fname = StringLookup.nw(-1217727849)
                End If
            Case PDFFontTypeName.FONT_COURIER
                If vEstilo = PDFFontesArquivos.PDF_FONT_BOLDITALIC Then
                    fname = StringLookup.nw(-1217727811)
                ElseIf vEstilo = PDFFontesArquivos.PDF_FONT_BOLD Then
                    fname = StringLookup.nw(-1217727781)
                ElseIf vEstilo = PDFFontesArquivos.PDF_FONT_ITALIC Then
                    fname = StringLookup.nw(-1217727776)
                Else
                    fname = StringLookup.nw(-1217737462)
                End If
            Case PDFFontTypeName.FONT_SYMBOL
                fname = StringLookup.nw(-1217737444)
            Case PDFFontTypeName.FONT_ZAPFDINGBATS
                fname = StringLookup.nw(-1217737425)
            Case Else
                If vEstilo = PDFFontesArquivos.PDF_FONT_BOLDITALIC Then
                    fname = StringLookup.nw(-1217737420)
                ElseIf vEstilo = PDFFontesArquivos.PDF_FONT_BOLD Then
                    fname = StringLookup.nw(-1217737388)
                ElseIf vEstilo = PDFFontesArquivos.PDF_FONT_ITALIC Then
                    fname = StringLookup.nw(-1217737345)
                Else
                    fname = StringLookup.nw(-1217737317)
                End If

        End Select

        ' The key is one the constructor added; CStr turns the stored Object back into a String.
        ctx._content = CStr(fonts(fname))

        CarregaMapaAtual(fname)
    End Sub


    ''' <summary>
    ''' Builds a 256-entry width table from a resource's text: lines before a start marker are
    ''' ignored, each later line gives a character code and a width, and parsing stops at either end
    ''' marker.
    ''' </summary>
    Private Sub CarregaMapa(ByVal fname As String)
        Dim x As Integer
        Dim xinicio As Integer
        Dim xfinal As Integer
        Dim vRes() As String
        Dim bs As Boolean
        Dim el() As String
        Dim d() As String
        Dim mp() As Integer


        xinicio = 0
        xfinal = 0
        ReDim vRes(-1)
        ReDim mp(255)

        ' Turns one separator into another so a single Split yields the lines.
        d = Split(Replace(CStr(fonts(fname)), StringLookup.nw(-1217746913), StringLookup.nw(-1217746922)), StringLookup.nw(-1217746922))

        bs = False
        For i As Integer = 0 To d.Count - 1
            Dim lin As String = d(i)
            If bs = True Then
                ' At an end marker, the code of the last parsed entry becomes the upper bound.
                If InStr(1, lin, StringLookup.nw(-1217737297)) <> 0 Or InStr(1, lin, StringLookup.nw(-1217737288)) <> 0 Then
                    xfinal = Numeros.ValInt(vRes(1))
                    Exit For
                End If
                ' Field 0 holds the code and field 1 the width; in each, the second word is the
                ' number.
                el = Split(lin, StringLookup.nw(-1217741187))

                vRes = Split(Trim(el(0)), StringLookup.nw(-1217746597))

                ' The first parsed code becomes the lower bound.
                If xinicio = 0 Then
                    xinicio = Numeros.ValInt(vRes(1))
                End If


                Dim vt() As String
                vt = Split(Trim(el(1)), StringLookup.nw(-1217746597))

                ' Example: a line with code 65 and width 667 stores 667 at index 65.
                mp(Numeros.ValInt(vRes(1))) = Numeros.ValInt(vt(1))

            ElseIf InStr(1, lin, StringLookup.nw(-1217737265)) <> 0 Then
                ' The marker line itself is not parsed; parsing begins on the next line.
                bs = True
            End If
        Next

        ' Clears entries outside the parsed range: with codes 32 to 126, indices 1–31 and 127–255
        ' become 0. Index 0 is never cleared here.
        For x = 1 To 255
            If x < xinicio Or x > xfinal Then
                mp(x) = 0
            End If
        Next

        ' CarregaMapaAtual later fetches the array by this key.
        mapas.Add(mp, fname)
    End Sub

    Private Sub CarregaMapaAtual(ByVal fname As String)
        ' CType unboxes the stored Object; ctx._widths and the cache then refer to the same array,
        ' not a copy.
        ctx._widths = CType(mapas(fname), Integer())
    End Sub

    ''' <summary>
    ''' Sums the current face's per-character widths and scales by size over 1000: three characters
    ''' of width 500 at size 8 give 1500 * 8 / 1000 = 12. An empty string gives 0.
    ''' </summary>
    Public Function TextWidth(ByVal str_Txt As String, Optional ByVal in_FSize As Integer = 8) As Double

        Dim d As Integer = 0 ' desloc 

        For c As Integer = 1 To Len(str_Txt)
            ' Mid is 1-based, hence c runs from 1 to Len.
            d += ctx._widths(Asc(Mid(str_Txt, c, 1)))
        Next

        Return (d * in_FSize) / 1000
    End Function


    Friend Sub CopyFontNames(ByRef out_Encode() As String)
        ' ReDim without Preserve discards whatever the caller's array held; the names are then
        ' copied in order.
        ReDim out_Encode(encodes.Count - 1)
        For t As Integer = 0 To encodes.Count - 1
            out_Encode(t) = encodes(t)
        Next
    End Sub

End Class

End Namespace
