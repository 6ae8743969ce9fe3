' Builds three reports for one record picked by Codigo: an HTML page, a one-page PDF file and a
' plain-text document. Each method gets its row from AppSession.GetDatabase through TBExecutaSql
' and gives up with an empty string or False when the call reports zero or fewer rows. The HTML
' builder uses a numeric type column to choose which sections to show. The PDF builder layers the
' record's image, the company logo and centred title lines on an A4 page. Every method catches any
' exception, passes it to Geral.ExibeErros and returns the same empty or False value used for a
' missing row.
Option Explicit On

Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.PDF
Imports NORRARA.Visual
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class ReportBuilder2

#Region "Relatórios"

    ''' <summary>
    ''' Assembles the HTML body by joining cached resource fragments around column values of the
    ''' single row. It then wraps the body in a paginated page. It returns an empty string on no
    ''' rows or on any exception, so callers cannot tell the two apart.
    ''' </summary>
    Public Function BuildHtmlReport(ByVal Codigo As Integer) As String

        Dim Html As String
        Dim Dados As Recordset
        Dim Opcoes As String
        Dim TipoDescricao As String
        Dim Tipo As Double
        Dim ExibeDetalhe, ExibeCliente As Boolean
        Dim ExibeOpcoes As Boolean

        Try

            ' Dados starts as Nothing, and every later read of Dados.Value depends on TBExecutaSql
            ' having filled it.
            Dados = Nothing

            Dim Db As BaseDadosX = AppSession.GetDatabase()

            Dim Sql As String = StringResources.GetCachedString(1276885324) & CStr(Codigo)

            ' A count of zero or below ends the method before any HTML is built.
            If Db.TBExecutaSql(Sql, Dados, String.Empty, True, String.Empty, False) <= 0 Then

                Return String.Empty

            End If

            Html = String.Empty

            ' Defaults hide the customer block and the detail line and show the options line. The
            ' type switch below only changes what a given type needs.
            ExibeCliente = False

            ExibeDetalhe = False

            ExibeOpcoes = True

            ' Val returns 0 for text that has no leading number, and 0 matches no listed case, so
            ' such a row takes the Case Else branch.
            Tipo = Val(Dados.Value(StringResources.GetCachedString(1276644508)))

            ' Matching is exact on the Double. Type 2 shows the detail line but no customer, and
            ' 11 and 97 keep the defaults. Type 98 is the only case that hides the options. A
            ' value such as 2.5 matches no case and falls through to Case Else, which shows the
            ' customer block.
            Select Case Tipo

                Case 1
                    TipoDescricao = StringResources.GetCachedString(1276888712)
                    ExibeCliente = True
                    ExibeDetalhe = True

                Case 2
                    TipoDescricao = StringResources.GetCachedString(1276888734)
                    ExibeDetalhe = True

                Case 3
                    TipoDescricao = StringResources.GetCachedString(1276888824)
                    ExibeCliente = True
                    ExibeDetalhe = True

                Case 4
                    TipoDescricao = StringResources.GetCachedString(1276888794)
                    ExibeCliente = True
                    ExibeDetalhe = True

                Case 5
                    TipoDescricao = StringResources.GetCachedString(1276888624)
                    ExibeCliente = True
                    ExibeDetalhe = True

                Case 6
                    TipoDescricao = StringResources.GetCachedString(1276888596)
                    ExibeCliente = True
                    ExibeDetalhe = True

                Case 7
                    TipoDescricao = StringResources.GetCachedString(1276888683)
                    ExibeCliente = True
                    ExibeDetalhe = True

                Case 8
                    TipoDescricao = StringResources.GetCachedString(1276888701)
                    ExibeCliente = True
                    ExibeDetalhe = True

                Case 9
                    TipoDescricao = StringResources.GetCachedString(1276888653)
                    ExibeDetalhe = True

                Case 10
                    TipoDescricao = StringResources.GetCachedString(1276888998)
                    ExibeCliente = True
                    ExibeDetalhe = True

                Case 11
                    TipoDescricao = StringResources.GetCachedString(1276888967)

                Case 12
                    TipoDescricao = StringResources.GetCachedString(1276888981)
                    ExibeOpcoes = True

                Case 97
                    TipoDescricao = StringResources.GetCachedString(1276889072)

                Case 98
                    TipoDescricao = StringResources.GetCachedString(1276889028)
                    ExibeOpcoes = False

                Case 99
                    TipoDescricao = StringResources.GetCachedString(1276889048)
                    ExibeDetalhe = True

                Case Else
                    TipoDescricao = StringResources.GetCachedString(1276888878)
                    ExibeCliente = True

            End Select

            ' The formatting member of Formatacao is resolved by name at run time through late
            ' binding. If the name or the argument does not fit, the exception lands in the Catch
            ' block.
            Html &= StringResources.GetCachedString(1276888832) & TipoDescricao & StringResources.GetCachedString(1276888934) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276888911), New Object() {Dados.Value(StringResources.GetCachedString(1276824611))}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276679577)

            ' Looks up one field of another table through TBLerCampoTabela. The condition ends
            ' with the record's numeric id, and that same id is then printed after the looked-up
            ' text.
            Html = Html & StringResources.GetCachedString(1276888925) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(Dados.Value(StringResources.GetCachedString(1276682548))), False) & StringResources.GetCachedString(1276641359) & Val(Dados.Value(StringResources.GetCachedString(1276682548))) & StringResources.GetCachedString(1276888254)

            ' A flag column equal to 1 selects the first of two fixed texts. Any other value,
            ' including a non-numeric one read as 0, selects the second.
            Html = Html & StringResources.GetCachedString(1276888208) & If(Val(Dados.Value(StringResources.GetCachedString(1276824784))) = 1, StringResources.GetCachedString(1276888305), StringResources.GetCachedString(1276888294)) & StringResources.GetCachedString(1276679577)

            ' CDbl throws on a null or non-numeric value. Because of that, a bad value in either
            ' column ends the whole report in the Catch block, not just this line.
            Html &= StringResources.GetCachedString(1276888257) & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276888911), New Object() {Dados.Value(StringResources.GetCachedString(1276888097))}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276644595) & DataHora.ConvDecimalHora(CDbl(Dados.Value(StringResources.GetCachedString(1276685413))), False, String.Empty, False) & StringResources.GetCachedString(1276888119) & StringResources.GetCachedString(1276888073) & DataHora.ConvDecimalHora(CDbl(Dados.Value(StringResources.GetCachedString(1276888171))), True, String.Empty, False) & StringResources.GetCachedString(1276888181)

            Html &= StringResources.GetCachedString(1276888142) & Dados.Value(StringResources.GetCachedString(1276888486)) & StringResources.GetCachedString(1276888181)

            ' Each of the five flag columns that equals 1 appends its label. The separator goes in
            ' only when Opcoes already has text, so flags 1, 0, 1 give "first", then "first" +
            ' separator + "third", with no leading separator.
            If ExibeOpcoes Then

                Opcoes = String.Empty

                If Val(Dados.Value(StringResources.GetCachedString(1276888499))) = 1 Then
                    Opcoes = Opcoes & If(Opcoes = String.Empty, String.Empty, StringResources.GetCachedString(1276647805)) & StringResources.GetCachedString(1276888458)
                End If

                If Val(Dados.Value(StringResources.GetCachedString(1276888469))) = 1 Then
                    Opcoes = Opcoes & If(Opcoes = String.Empty, String.Empty, StringResources.GetCachedString(1276647805)) & StringResources.GetCachedString(1276888559)
                End If

                If Val(Dados.Value(StringResources.GetCachedString(1276888514))) = 1 Then
                    Opcoes = Opcoes & If(Opcoes = String.Empty, String.Empty, StringResources.GetCachedString(1276647805)) & StringResources.GetCachedString(1276888534)
                End If

                If Val(Dados.Value(StringResources.GetCachedString(1276888355))) = 1 Then
                    Opcoes = Opcoes & If(Opcoes = String.Empty, String.Empty, StringResources.GetCachedString(1276647805)) & StringResources.GetCachedString(1276888378)
                End If

                If Val(Dados.Value(StringResources.GetCachedString(1276888325))) = 1 Then
                    Opcoes = Opcoes & If(Opcoes = String.Empty, String.Empty, StringResources.GetCachedString(1276647805)) & StringResources.GetCachedString(1276888350)
                End If

                ' The options line is still written when no flag is set; it just has empty
                ' content.
                Html = Html & StringResources.GetCachedString(1276888427) & Opcoes & StringResources.GetCachedString(1276679577)

            End If

            ' The customer block needs both a type that enables it and a non-zero customer id. An
            ' empty id reads as 0 through Val, so the block is skipped.
            If ExibeCliente AndAlso Val(Dados.Value(StringResources.GetCachedString(1276685264))) <> 0 Then

                ' The same field name resource is passed both to read the id and as an argument to
                ' BuildCustomerBlock.
                Html &= ReportHelper.BuildCustomerBlock(CInt(Val(Dados.Value(StringResources.GetCachedString(1276685264)))), StringResources.GetCachedString(1276685264), True, True, True, False, False, False)

            End If

            If ExibeDetalhe Then

                Html &= StringResources.GetCachedString(1276839415) & Dados.Value(StringResources.GetCachedString(1276684804)) & StringResources.GetCachedString(1276679577)

            End If

            Html &= StringResources.GetCachedString(1276888384)

            ' Before the main text column is added, each occurrence of one resource string in it
            ' is replaced with another. CreatePdfReport splits title lines on that same first
            ' string.
            Html = Html & Replace(CStr(Dados.Value(StringResources.GetCachedString(1276650351))), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)) & StringResources.GetCachedString(1276887789)

            ' The second text block and its heading appear only when the column has something
            ' besides spaces.
            If Trim(CStr(Dados.Value(StringResources.GetCachedString(1276824641)))) <> String.Empty Then

                Html &= StringResources.GetCachedString(1276887746)

                Html = Html & Replace(CStr(Dados.Value(StringResources.GetCachedString(1276824641))), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)) & StringResources.GetCachedString(1276887789)

            End If

            ' The recordset reference is dropped before page generation, which only needs the
            ' finished Html string.
            Dados = Nothing

            ' The same title plus Codigo goes to both the page and BuildReportHeader, so the two
            ' cannot disagree.
            Html = XHtml.GeraHtmlPaginadoTabela(StringResources.GetCachedString(1276887663) & CStr(Codigo), String.Empty, String.Empty, Html, ReportHelper.BuildReportHeader(StringResources.GetCachedString(1276887663) & CStr(Codigo), String.Empty, True, -1, True, True, True, False, False, Nothing), 1, True, False, String.Empty, 8, String.Empty, String.Empty, StringResources.GetCachedString(1276679601), StringResources.GetCachedString(1276679558), String.Empty)

            Return Html

        Catch ex As Exception

            Geral.ExibeErros(ex, String.Empty)

            Return String.Empty

        End Try

    End Function

    ''' <summary>
    ''' Writes the PDF to a new temporary file with PDFView set. It returns True once PDFEndDoc
    ''' finishes, and False when the query finds no rows or anything throws.
    ''' </summary>
    Public Function CreatePdfReport(ByVal Codigo As Integer) As Boolean

        Dim Pdf As PDFCreator
        Dim ArquivoImagem As String
        Dim Imagem As Image
        Dim Largura As Double
        Dim i As Short
        Dim Linhas As String()

        Try

            Dim strArquivoTemp As String

            Dim Dados As Recordset = Nothing

            Dim Db As BaseDadosX = AppSession.GetDatabase()

            Dim Sql As String = StringResources.GetCachedString(1276822629) & CStr(Codigo)

            If Db.TBExecutaSql(Sql, Dados, String.Empty, True, String.Empty, False) <= 0 Then

                Dados = Nothing

                Return False

            End If

            Pdf = New PDFCreator

            ' A new temporary name is drawn until it names a file that does not exist yet. This
            ' way an existing file is never reused as the output.
            strArquivoTemp = Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276871927), StringResources.GetCachedString(1276651383), False, String.Empty)

            Do While Arquivos.ArquivoExiste(strArquivoTemp, False)

                strArquivoTemp = Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276871927), StringResources.GetCachedString(1276651383), False, String.Empty)

            Loop

            ' All page, colour and layout settings are applied before PDFBeginDoc. Drawing calls
            ' come only after it.
            With Pdf

                .FileName = strArquivoTemp

                .PDFConfirm = False

                .PDFView = True

                .SetFormatPage(PDFCreator.PDFFormatPage.A4)

                .SetOrientation(PDFCreator.PDFOrientation.Portrait)

                .SetUnit(PDFCreator.PDFUnitStr.mm)

                .ZoomMode = PDFCreator.PDFZoomMode.Real

                .LayoutMode = PDFCreator.PDFLayoutMode.SinglePage

                .PDFUseOutlines = False

                .PDFUseThumbs = False

                .SetTextColor(0)

                ' The draw colour is set to white and the margins to zero, so an image placed at x
                ' 0, y 0 can cover the whole page.
                .SetDrawColor(&HFFFFFF)

                .SetLineColor(0)

                .SetAlignment(PDFCreator.PDFAlignValue.Left)

                .SetBorder(PDFCreator.PDFBorderValue.Borda_Nenhum)

                .SetLineWidth(1)

                .FillBackground = False

                .SetLineStyle(PDFCreator.PDFStyleLgn.PDF_Style_Solid)

                .SetLineWidth(1)

                .SetMargins(0, 0, 0, 0)

                .PDFTitle = StringResources.GetCachedString(1276887640) & CStr(Codigo)

                .PDFBeginDoc()

                .SetBookmark(StringResources.GetCachedString(1276887983), 0, 0)

                'Imagem do registro
                Largura = 0

                Imagem = Nothing

                ' Extracts the record's image from the attachment store, keyed by category
                ' Relatorio, Codigo and index 0. The call returns a file path and may also set
                ' Imagem to an in-memory copy.
                ArquivoImagem = AppSession.Session.FieldValues.GetAttachmentStore().ExtractImageToFile(AttachmentStore.AttachmentCategory.Relatorio, CStr(Codigo), 0, Imagem, True, True, String.Empty)

                ' If the extracted file does not already have the expected extension, the
                ' extension is added and the in-memory image is saved as a JPEG at quality 100. A
                ' failed save clears the path, so nothing is drawn.
                If LCase(Trim(Arquivos.RetornaExtensaoArquivo(ArquivoImagem, String.Empty))) <> StringResources.GetCachedString(1276648220) Then

                    ArquivoImagem &= StringResources.GetCachedString(1276648298)

                    If Imagem IsNot Nothing Then

                        If Not Imagens.GravarImagemJpeg(ArquivoImagem, Imagem, 100, True, String.Empty) Then

                            ArquivoImagem = String.Empty

                        Else

                            ' The width comes from the page height, so the image fills the full
                            ' height. Largura stays 0 when the file already had the expected
                            ' extension.
                            Largura = Imagens.CalculaLarguraMiniatura(.PDFGetPageHeight_OnScale, ArquivoImagem, String.Empty)

                        End If

                    End If

                End If

                ' The in-memory copy is disposed once it is written. From here on only the file on
                ' disk is used.
                If Imagem IsNot Nothing Then

                    Imagem.Dispose()

                    Imagem = Nothing

                End If

                If ArquivoImagem <> String.Empty AndAlso Arquivos.ArquivoExiste(ArquivoImagem, False) Then

                    ' The image is centred as (pageWidth - width) / 2. With a page width of 210
                    ' and a width of 150, x is 30. When Largura is 0 or less, the full page width
                    ' is used, so x becomes 0 and the image is stretched across the page.
                    .PDFImage(ArquivoImagem, (.PDFGetPageWidth_OnScale - If(Largura <= 0, .PDFGetPageWidth_OnScale, Largura)) / 2, 0, If(Largura <= 0, .PDFGetPageWidth_OnScale, Largura), .PDFGetPageHeight_OnScale, String.Empty)

                End If

                'Logotipo
                Dim lngIndiceY As Double

                ' The logo is fixed at 20 units high. Largura is reset to 50, which is the width
                ' used whenever the computed width is not reached.
                Dim AlturaLogo As Double = 20

                Largura = 50

                Imagem = Nothing

                ' Fetches the logo from the company category under key 1 and index 0. The steps
                ' that follow mirror the record-image steps, but measure against AlturaLogo
                ' instead of the page height.
                ArquivoImagem = AppSession.Session.FieldValues.GetAttachmentStore().ExtractImageToFile(AttachmentStore.AttachmentCategory.Empresa, CStr(1), 0, Imagem, True, True, String.Empty)

                If LCase(Trim(Arquivos.RetornaExtensaoArquivo(ArquivoImagem, String.Empty))) <> StringResources.GetCachedString(1276648220) Then

                    ArquivoImagem &= StringResources.GetCachedString(1276648298)

                    If Imagem IsNot Nothing Then

                        If Not Imagens.GravarImagemJpeg(ArquivoImagem, Imagem, 100, True, String.Empty) Then

                            ArquivoImagem = String.Empty

                        Else

                            Largura = Imagens.CalculaLarguraMiniatura(AlturaLogo, ArquivoImagem, String.Empty)

                        End If

                    End If

                End If

                If Imagem IsNot Nothing Then

                    Imagem.Dispose()

                    Imagem = Nothing

                End If

                If ArquivoImagem <> String.Empty AndAlso Arquivos.ArquivoExiste(ArquivoImagem, False) Then

                    ' The logo is drawn at the top edge and centred. With the default width of 50
                    ' on a page 210 wide, x is (210 - 50) / 2 = 80.
                    .PDFImage(ArquivoImagem, (.PDFGetPageWidth_OnScale - Largura) / 2, 0, Largura, AlturaLogo, String.Empty)

                End If

                'Titulos
                .SetFont(PDFCreatorFonts.PDFFontTypeName.Arial, 18, PDFCreator.PDFFontStl.Bold, String.Empty)

                .SetTextColor(255)

                ' The trimmed title column is split into separate lines on a resource separator.
                ' Each line is printed on its own row.
                Linhas = Split(Trim(CStr(Dados.Value(StringResources.GetCachedString(1276644303)))), StringResources.GetCachedString(1276644135))

                If Linhas IsNot Nothing AndAlso Linhas.Count > 0 Then

                    ' The first line starts at half the page height, and each later line sits 10
                    ' units lower. CInt rounds half to even, so a height of 297 gives y = 148,
                    ' then 158 (from 158.5).
                    lngIndiceY = .PDFGetPageHeight_OnScale / 2

                    For i = 0 To UBound(Linhas)

                        Linhas(i) = Trim(Linhas(i))

                        .SetY(CInt(lngIndiceY))

                        ' Each line is centred on its own measured width, (pageWidth -
                        ' stringWidth) / 2. Lines of different length therefore share the same
                        ' centre.
                        .PDFTextOut(Linhas(i), (.PDFGetPageWidth_OnScale - .PDFGetStringWidthMM(Linhas(i), PDFCreatorFonts.PDFFontTypeName.Arial, CType(2, PDFCreatorFonts.PDFFontesArquivos), 18)) / 2, 0)

                        lngIndiceY += 10

                    Next

                End If

                ' The page is closed before the document. PDFEndDoc is what finishes the output
                ' file.
                .PDFEndPage()

                .PDFEndDoc()

            End With

            ' Lets pending window messages run before the method returns.
            Application.DoEvents()

            Pdf = Nothing

            Dados = Nothing

            Return True

        Catch ex As Exception

            Geral.ExibeErros(ex, String.Empty)

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Returns a text document only when Modo is 1. Any other mode still runs the query but returns
    ''' an empty string. It also returns empty on no rows or on any exception.
    ''' </summary>
    Public Function BuildTextReport(ByVal Codigo As Integer, ByVal Numero As Integer, ByVal Modo As ModosImpressao) As String

        Dim Texto As String
        Dim Dados As Recordset
        Dim Via As Short

        Try

            Dados = Nothing

            Texto = String.Empty

            Dim Linha As String = String.Empty

            Dim Db As BaseDadosX = AppSession.GetDatabase()

            ' The query is built from resource fragments, an address key for the principal
            ' customer address from EnderecoService, Numero and Codigo.
            Dim Sql As String = StringResources.GetCachedString(1276887997) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276887267), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276887234) & CStr(Numero) & StringResources.GetCachedString(1276887077) & CStr(Codigo)

            If Db.TBExecutaSql(Sql, Dados, String.Empty, True, String.Empty, False) <= 0 Then

                Return String.Empty

            End If

            ' Mode 1 is the only branch that produces text. Texto stays empty for every other
            ' mode.
            If Modo = CType(1, ModosImpressao) Then

                Texto = StringResources.GetCachedString(1276887054)
                Texto &= StringResources.GetCachedString(1276865113)
                Texto &= StringResources.GetCachedString(1276870537)
                Texto &= StringResources.GetCachedString(1276865524)
                Texto &= StringResources.GetCachedString(1276865338)
                Texto &= StringResources.GetCachedString(1276865406)
                Texto &= StringResources.GetCachedString(1276864667)

                ' Via counts the copies. Do ... Loop While runs the body for Via 1 and Via 2 and
                ' leaves once it reaches 3.
                Via = 1

                Do

                    ' Each copy starts with an address block whose caption carries Numero and the
                    ' copy number.
                    Texto = Texto & StringResources.GetCachedString(1276679749) & ReportHelper.BuildAddressBlock(StringResources.GetCachedString(1276887108) & CStr(Numero) & StringResources.GetCachedString(1276651139) & CStr(CInt(Via)) & StringResources.GetCachedString(1276862846), True, False, False, True, False, True, False, String.Empty)

                    Texto &= StringResources.GetCachedString(1276862797)

                    ' The main paragraph has the session company name, formatted with a
                    ' 40-character "@" mask. The tax id follows only when it is not blank: it is
                    ' formatted as CPF when the type field is 1 and as CNPJ otherwise. Then comes
                    ' the amount, fetched by a late-bound Numeros member, shown both formatted and
                    ' in words. The description is added in quotes only when it is not blank.
                    Linha = StringResources.GetCachedString(1276866284) &
                        Formatacao.FormatEx(AppSession.Session.FieldValues.GetField(StringResources.GetCachedString(1276645214)), New String("@"c, 40) & StringResources.GetCachedString(1276641638), False, True, False, False) &
                        If(Trim(AppSession.Session.FieldValues.GetField(StringResources.GetCachedString(1276679439))) <> String.Empty,
                           StringResources.GetCachedString(1276866261) &
                           If(Val(AppSession.Session.FieldValues.GetField(StringResources.GetCachedString(1276682126))) = 1,
                              StringResources.GetCachedString(1276866108) & Formatacao.Formata_CPF(AppSession.Session.FieldValues.GetField(StringResources.GetCachedString(1276679439))),
                              StringResources.GetCachedString(1276866089) & Formatacao.Formata_CNPJ(AppSession.Session.FieldValues.GetField(StringResources.GetCachedString(1276679439)))) &
                           StringResources.GetCachedString(1276647805),
                           String.Empty) &
                        StringResources.GetCachedString(1276866066) &
                        Formatacao.FormatEx(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Dados.Value(StringResources.GetCachedString(1276651479))}, Nothing, Nothing, Nothing)), StringResources.GetCachedString(1276834650) & ReportHelper.BuildDelimiterText(True), False, True, False, False) &
                        StringResources.GetCachedString(1276641359) &
                        Numeros.Numero_Extenso(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Dados.Value(StringResources.GetCachedString(1276651479))}, Nothing, Nothing, Nothing)), 1, 0, True, String.Empty) &
                        StringResources.GetCachedString(1276887453) &
                        If(Trim(CStr(Dados.Value(StringResources.GetCachedString(1276650351)))) = String.Empty,
                           String.Empty,
                           StringResources.GetCachedString(1276887531) & Dados.Value(StringResources.GetCachedString(1276650351)) & """"c & StringResources.GetCachedString(1276647805)) &
                        StringResources.GetCachedString(1276887551) & Numero & StringResources.GetCachedString(1276641373)

                    Texto &= Linha

                    ' A non-blank extra column adds a prefixed line. Otherwise only a line break
                    ' is added, so the layout below keeps the same shape.
                    If Trim(CStr(Dados.Value(StringResources.GetCachedString(1276644303)))) <> String.Empty Then

                        Texto &= StringResources.GetCachedString(1276866172) & Dados.Value(StringResources.GetCachedString(1276644303)) & StringResources.GetCachedString(1276679749)

                    Else

                        Texto &= StringResources.GetCachedString(1276679749)

                    End If

                    ' A date on or before the cutoff literal is replaced by today's date. The
                    ' result is formatted with date style 5 and upper-cased.
                    Texto = Texto & StringResources.GetCachedString(1276679749) & Formatacao.TextoCaixaAlta(Formatacao.Formata_Data(If(Dados.ValueDate(StringResources.GetCachedString(1276868564)) <= #1/1/1753#, Today, Dados.ValueDate(StringResources.GetCachedString(1276868564))), CType(5, Formatacao.FormatoDatas))) & StringResources.GetCachedString(1276641373)

                    Texto &= StringResources.GetCachedString(1276866465)

                    ' The signature line shows 50 underscores when the name column is blank. The
                    ' document number is added only when present, as CPF when the row's type flag
                    ' is 1 and as CNPJ otherwise.
                    Texto = Texto & StringResources.GetCachedString(1276866439) &
                        If(Trim(CStr(Dados.Value(StringResources.GetCachedString(1276830606)))) = String.Empty, New String("_"c, 50), Trim(CStr(Dados.Value(StringResources.GetCachedString(1276830606))))) &
                        StringResources.GetCachedString(1276679749) &
                        If(Trim(CStr(Dados.Value(StringResources.GetCachedString(1276866255)))) = String.Empty,
                           String.Empty,
                           If(Val(Dados.Value(StringResources.GetCachedString(1276682126))) = 1,
                              StringResources.GetCachedString(1276653067) & Formatacao.Formata_CPF(CStr(Dados.Value(StringResources.GetCachedString(1276866255)))),
                              StringResources.GetCachedString(1276653078) & Formatacao.Formata_CNPJ(CStr(Dados.Value(StringResources.GetCachedString(1276866255)))))) &
                        StringResources.GetCachedString(1276678418)

                    ' Only the first copy gets the extra marker text. The second copy ends with
                    ' just the surrounding fragments.
                    Texto = Texto & StringResources.GetCachedString(1276866454) & If(Via = 1, StringResources.GetCachedString(1276838951), String.Empty) & StringResources.GetCachedString(1276679749)

                    Via += 1

                Loop While Via <= 2

                Texto &= StringResources.GetCachedString(1276830352)

                ' After both copies are built, one resource separator is replaced throughout the
                ' text. This is the same substitution used for the HTML body.
                Texto = Replace(Texto, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749))

            End If

            ' The recordset reference is dropped before returning. Mode 1 returns the built text,
            ' and any other mode returns an empty string.
            Dados = Nothing

            Return Texto

        Catch ex As Exception

            ' Errors are shown to the user, and the empty string is returned, just as for a
            ' missing row.
            Geral.ExibeErros(ex, String.Empty)

            Return String.Empty

        End Try

    End Function

#End Region

End Class
