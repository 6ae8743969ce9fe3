' Renders image thumbnails from the PNG files (or all files) under a configured folder, grouped by
' subfolder. Each folder gets a full-width header row, followed by rows of ImageColumns
' thumbnails. Images load on the control's Load event and again through Initialize, which clears
' the rows first. A name filter limits which images appear; it is matched against a companion
' ".txt"/".cfg" file's contents or else the file path. Thumbnail events are re-raised from this
' control so the page can change thumbnail attributes and links, and listing failures are reported
' through ErrorStatus.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.IO
Imports NORRARA.Visual.WebForms

#Region "Classe: ImageTable"
Namespace Visual.WebForms
    <System.Security.SecuritySafeCritical()>
    Public NotInheritable Class ImageTable
        Inherits Table
        Implements System.Web.UI.INamingContainer

        ''' <summary>
        ''' Forwarded from every real and padding thumbnail; handlers change the ByRef values, which
        ''' flow back to that thumbnail.
        ''' </summary>
        Public Event InserePropriedadesAdicionais(ByRef Atributo_Class As String, ByRef Atributo_Rel As String, ByRef Atributo_SpanClass As String)
        ''' <summary>
        ''' Forwarded only from real thumbnails. Padding cells never wire it.
        ''' </summary>
        Public Event ValidaLinkImagemNavigate(ByRef AtributoHRef As String, ByRef AtributoTarget As String)
        Public Event ButtonClick(ImageName As String, ImageID As String)

        ''' <summary>
        ''' Carries the message returned by the file listing, and is raised only when the listing
        ''' fails with a non-blank message.
        ''' </summary>
        Public Event ErrorStatus(ErrorMessage As String)

        ''' <summary>
        ''' A single placeholder row stays visible until a load collects at least one folder, or
        ''' until Initialize clears the rows.
        ''' </summary>
        Public Sub New()
            ' With view state off, the rows are not restored on postback; they are rebuilt on each
            ' request by the constructor and Load.
            MyBase.EnableViewState = False
            MyBase.Style("text-align") = "left"

            Dim T As New TableRow

            Dim c As New TableCell
            With c
                .Wrap = False
                .Text = "Nenhuma imagem localizada."
                .ForeColor = Drawing.Color.Silver
            End With
            T.Cells.Add(c)

            Rows.Add(T)
        End Sub

        ''' <summary>
        ''' Used as the header ColumnSpan, as the number of images per row and to set cell width at
        ''' 100/ImageColumns percent. For example, 5 gives 20% cells.
        ''' </summary>
        Public Property ImageColumns() As Integer = 5

        'ttd = Imagens de thumbs possuem uma borda de 1px na cor aqui definida
        Public Property ThumbsExternalBorderColor() As Drawing.Color = Imagens.ColorFromHTML("#d9d9d9")

        'ttd = Imagens de thumbs terão essas dimensões máximas
        Public Property ThumbSizePx() As Short = 32

        'ttd = Pasta das imagens, relativo a pasta raiz (use a funcao Page.MapPath para trabalhar com o caminho real no servidor)
        Public Property ImagesDirectory() As String = String.Empty

        'ttd = Pasta das imagens, path real no servidor (use a funcao Page.MapPath para trabalhar com o caminho real no servidor)
        Public ReadOnly Property ImagesDirectoryOnServer() As String
            Get
                ' A blank or whitespace-only directory yields an empty string instead of a mapped
                ' path.
                If Microsoft.VisualBasic.Trim(ImagesDirectory) = String.Empty Then
                    Return String.Empty
                Else
                    Return Page.MapPath(ImagesDirectory)
                End If
            End Get
        End Property

        'ttd = Filtro para nome(ou parte do nome) da imagem. Ex.: 1-IMG. Pode ser limpo (ou ter string vazio)
        Private ImagemPesquisada As String = String.Empty
        ''' <summary>
        ''' Trimmed at each load. An empty value disables filtering.
        ''' </summary>
        Public Property ImagesFilterNameFor() As String
            Get
                Return ImagemPesquisada
            End Get
            Set(ByVal Value As String)
                ImagemPesquisada = Value
            End Set
        End Property

        Private _FiltrarmelhorIDImagem As Boolean = False

        ''' <summary>
        ''' True matches the file-name part of the candidate text as a case-insensitive prefix.
        ''' False matches the filter anywhere in the text.
        ''' </summary>
        Public Property ImagesFilterNameForID() As Boolean
            Get
                Return _FiltrarmelhorIDImagem
            End Get
            Set(ByVal value As Boolean)
                _FiltrarmelhorIDImagem = value
            End Set
        End Property

        ''' <summary>
        ''' Loads once per request. Initialize triggers a further load with its own settings.
        ''' </summary>
        Private Sub ImageTable_Load(sender As Object, e As EventArgs) Handles Me.Load
            CarregaImagens()
        End Sub

        'ttd = Título a ser exibido para todas as imagens de uma dada pasta
        Public Property TitleForAllDir() As String = String.Empty

        'ttd = Cria um controle para cada imagem
        Private Sub CarregaImagens()
            Dim ArrayOfFiles() As FileInfo = Nothing

            ' Cleared first so a message from an earlier load is never raised again.
            CaminhoInvalidoOuSomenteArquivosDiretorio = String.Empty

            ' Exits before the count is reset, so ImagesCount keeps its previous value when no
            ' directory is set.
            If Microsoft.VisualBasic.Trim(ImagesDirectory) = String.Empty Then Exit Sub
            '/carregar as imagens da pastas com o subdiretorio
            nrTotalImagems = 0

            ' On success ArrayOfFiles is filled; on failure the error text comes back in the last
            ' argument. Only "*.png" files are listed unless ShowAllFiles was passed to
            ' Initialize.
            If Arquivos.ListarArquivos(Page.Request.MapPath(ImagesDirectory), ArrayOfFiles, False, True, If(MostrarTodosArquivos, {"*.*"}, {"*.png"}), CaminhoInvalidoOuSomenteArquivosDiretorio) Then
                Dim FileName As String = String.Empty
                Dim sDirectServerRoot As String = String.Empty
                Dim filesFolder As List(Of String) = Nothing

                Dim incluiNaListagem As Boolean = True
                ImagemPesquisada = Microsoft.VisualBasic.Trim(ImagemPesquisada)
                filesFolder = New List(Of String)

                For i As Integer = 0 To Microsoft.VisualBasic.UBound(ArrayOfFiles) Step 1
                    FileName = ArrayOfFiles(i).FullName
                    ' The filter is tested against the companion ".txt" contents if that file
                    ' exists, else the ".cfg" contents, else the full path. For example, "a.png"
                    ' with "a.png.txt" holding "Logo" matches the filter "lo".
                    If Arquivos.ArquivoExiste(FileName + ".txt", False) Then
                        FileName = Arquivos.LerArquivoTexto(FileName + ".txt", True, Nothing, String.Empty, False)
                    ElseIf Arquivos.ArquivoExiste(FileName + ".cfg", False) Then
                        FileName = Arquivos.LerArquivoTexto(FileName + ".cfg", True, Nothing, String.Empty, False)
                    End If
                    If ImagemPesquisada = String.Empty Then
                        incluiNaListagem = True
                    ElseIf FoiPesquisada(FileName) Then
                        incluiNaListagem = True
                    Else
                        incluiNaListagem = False
                    End If

                    If incluiNaListagem = True Then
                        ' FileName is reused as the folder key. Lowercasing and trimming merge
                        ' folders that differ only in case or padding.
                        FileName = LCase(Microsoft.VisualBasic.Trim(Arquivos.RetornaNomePasta(ArrayOfFiles(i).FullName, True)))
                        'pastas estavam aparecendo duplicadas
                        If filesFolder.Contains(FileName) = False Then
                            ' Companion ".cfg" and ".txt" files are listed too when all files are
                            ' shown. They never make a folder appear on their own.
                            If LCase(Microsoft.VisualBasic.Trim(ArrayOfFiles(i).Extension)) <> ".cfg" AndAlso LCase(Microsoft.VisualBasic.Trim(ArrayOfFiles(i).Extension)) <> ".txt" Then
                                filesFolder.Add(FileName)
                            End If

                        End If
                    End If
                Next

                ' Old rows, including the placeholder, are dropped only when at least one folder
                ' qualified; otherwise the table is left as it was.
                If filesFolder.Count > 0 Then
                    Rows.Clear()
                    ' Sorting the keys fixes the order in which folder groups are rendered.
                    filesFolder.Sort()
                    Dim img As ImageThumb = Nothing
                    Dim tr As TableRow = Nothing
                    Dim td As TableCell = Nothing
                    Dim newRow As Boolean = True
                    Dim col As Integer = 0
                    Dim sImageDir_old As String = String.Empty

                    ' For each folder, one header row is added, then every file is scanned again
                    ' to place that folder's images.
                    For iii As Integer = 0 To filesFolder.Count - 1 Step 1
                        tr = New TableRow
                        td = New TableCell
                        td.VerticalAlign = VerticalAlign.Top
                        td.ColumnSpan = Me.ImageColumns
                        sDirectServerRoot = Microsoft.VisualBasic.Trim(Me.TitleForAllDir)
                        ' A blank title or "&nbsp;" leaves the header cell empty. Any other title
                        ' becomes an h2 heading.
                        Select Case sDirectServerRoot
                            Case "&nbsp;"
                                td.Text = String.Empty
                                sImageDir_old = String.Empty
                            Case String.Empty
                                td.Text = String.Empty
                            Case Else
                                td.Text = "<h2>" & TitleForAllDir & "</h2>"
                                sImageDir_old = String.Empty
                        End Select
                        If sImageDir_old <> String.Empty Then
                            td.Text &= "<br>在目录: " & sImageDir_old
                        End If
                        ' Only a non-empty header gets the dotted underline and the "reflex"
                        ' class.
                        If Microsoft.VisualBasic.Trim(td.Text) <> String.Empty Then
                            td.Style("border-bottom") = "1px dotted " & Imagens.ColorToHTML(Me.BorderColor)
                            td.CssClass = "reflex"
                        End If
                        tr.Cells.Add(td)
                        Me.Rows.Add(tr)
                        ' Forces the first matching image of the folder to open a new row with the
                        ' column count at zero.
                        newRow = True
                        col = 0
                        ' This second pass repeats the extension check, the folder match and the
                        ' filter of the first pass, so each file is examined once per folder.
                        For i As Integer = 0 To Microsoft.VisualBasic.UBound(ArrayOfFiles) Step 1
                            If Microsoft.VisualBasic.Trim(LCase(ArrayOfFiles(i).Extension)) <> ".cfg" AndAlso Microsoft.VisualBasic.Trim(LCase(ArrayOfFiles(i).Extension)) <> ".txt" Then
                                ' Uses the same trim-and-lowercase normalization as the first pass
                                ' so keys compare equal.
                                If Microsoft.VisualBasic.Trim(LCase(Arquivos.RetornaNomePasta(ArrayOfFiles(i).FullName, True))) = LCase(Microsoft.VisualBasic.Trim(filesFolder(iii))) Then
                                    FileName = ArrayOfFiles(i).FullName
                                    If Arquivos.ArquivoExiste(FileName + ".txt", False) Then
                                        FileName = Arquivos.LerArquivoTexto(FileName + ".txt", True, Nothing, String.Empty, False)
                                    ElseIf Arquivos.ArquivoExiste(FileName + ".cfg", False) Then
                                        FileName = Arquivos.LerArquivoTexto(FileName + ".cfg", True, Nothing, String.Empty, False)
                                    End If

                                    If ImagemPesquisada = String.Empty Then
                                        incluiNaListagem = True
                                    ElseIf FoiPesquisada(FileName) Then
                                        incluiNaListagem = True
                                    Else
                                        incluiNaListagem = False
                                    End If

                                    If incluiNaListagem = True Then
                                        If newRow Then
                                            tr = New TableRow
                                            Me.Rows.Add(tr)
                                            newRow = False
                                            col = 0
                                        End If

                                        td = New TableCell
                                        td.VerticalAlign = VerticalAlign.Top
                                        ' Integer division by Me.ImageColumns is avoided by "/"
                                        ' producing a Double. For example, 3 columns gives about
                                        ' 33.3% per cell.
                                        td.Width = New Unit(100 / Me.ImageColumns, UnitType.Percentage)

                                        'ttd = Cria uma imagem thumb
                                        img = New ImageThumb(Me.ThumbSizePx)
                                        ' Wiring both handlers lets the page's handlers for this
                                        ' control's events adjust every real thumbnail.
                                        AddHandler img.InserePropriedadesAdicionais, AddressOf Me.ThumbnailImage_InserePropriedadesAdicionais
                                        AddHandler img.ValidaLinkImagemNavigate, AddressOf Me.ThumbnailImage_ValidaLinkImagemNavigate
                                        img.BorderColor = Me.ThumbsExternalBorderColor
                                        td.Controls.Add(img)
                                        ' Counts only real thumbnails; padding cells are not
                                        ' included.
                                        nrTotalImagems += 1
                                        tr.Cells.Add(td)
                                        col += 1
                                        ' With 5 columns and 7 matching images, the first row
                                        ' holds 5 and the second holds 2, which the padding later
                                        ' fills to 5.
                                        If col >= Me.ImageColumns Then
                                            col = 0
                                            newRow = True
                                        End If
                                        ' The thumbnail receives the image path after
                                        ' ConvertePastaParaUNC converts it.
                                        img.ImageFileUNC = ServidorWeb.ConvertePastaParaUNC(ArrayOfFiles(i).FullName)
                                        ' The caption follows the same precedence as the filter
                                        ' text: ".txt" first, then ".cfg", else empty.
                                        If Arquivos.ArquivoExiste(ArrayOfFiles(i).FullName + ".txt", False) Then
                                            img.ImageCaption = Arquivos.LerArquivoTexto(ArrayOfFiles(i).FullName + ".txt", True, Nothing, String.Empty, False)
                                        ElseIf Arquivos.ArquivoExiste(ArrayOfFiles(i).FullName + ".cfg", False) Then
                                            img.ImageCaption = Arquivos.LerArquivoTexto(ArrayOfFiles(i).FullName + ".cfg", True, Nothing, String.Empty, False)
                                        Else
                                            img.ImageCaption = String.Empty
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        ' Pads a partly filled last row with disabled, empty thumbnails up to
                        ' ImageColumns cells. A full row, or a folder whose images all failed the
                        ' filter, leaves newRow True and gets no padding.
                        If Not tr Is Nothing AndAlso Not newRow Then
                            While col < Me.ImageColumns
                                td = New TableCell
                                td.VerticalAlign = VerticalAlign.Top
                                img = New ImageThumb(Me.ThumbSizePx)
                                AddHandler img.InserePropriedadesAdicionais, AddressOf Me.ThumbnailImage_InserePropriedadesAdicionais
                                img.Enabled = False
                                img.ImageFileUNC = String.Empty
                                img.ImageCaption = String.Empty
                                td.Controls.Add(img)
                                tr.Cells.Add(td)
                                col += 1
                            End While
                        End If
                    Next iii
                    ArrayOfFiles = Nothing
                    filesFolder = Nothing
                End If
            Else
                ' A failed listing with a blank message raises nothing, and the placeholder or
                ' previous rows remain.
                If Microsoft.VisualBasic.Trim(CaminhoInvalidoOuSomenteArquivosDiretorio) <> String.Empty Then
                    RaiseEvent ErrorStatus(CaminhoInvalidoOuSomenteArquivosDiretorio)
                End If
            End If

        End Sub

        Private nrTotalImagems As Integer = 0
        ''' <summary>
        ''' Reflects the most recent load that had a non-blank directory.
        ''' </summary>
        Public ReadOnly Property ImagesCount() As Integer
            Get
                Return nrTotalImagems
            End Get
        End Property
        Public ReadOnly Property HasImages() As Boolean
            Get
                Return nrTotalImagems > 0
            End Get
        End Property
        Private Property CaminhoInvalidoOuSomenteArquivosDiretorio() As String = String.Empty
        Private MostrarTodosArquivos As Boolean = False

        ''' <summary>
        ''' The flag persists, so later loads in the same request also list every file. The rows are
        ''' cleared even if the reload finds nothing, which removes the placeholder.
        ''' </summary>
        Public Sub Initialize(Optional ByVal ShowAllFiles As Boolean = False)
            MostrarTodosArquivos = ShowAllFiles
            Me.Rows.Clear()
            CarregaImagens()
        End Sub

        'ttd = Informa se a imagem foi pesquisada
        Private Function FoiPesquisada(ImgName As String) As Boolean
            If _FiltrarmelhorIDImagem Then
                ' The name is extracted from the candidate text, which may be companion-file
                ' contents rather than a path.
                ImgName = Microsoft.VisualBasic.Trim(Arquivos.RetornaNomeArquivo(ImgName, True))
                Return ImgName.StartsWith(ImagemPesquisada, System.StringComparison.InvariantCultureIgnoreCase)
            Else
                ' InStr with text comparison gives a case-insensitive substring test. An empty
                ' filter never reaches here because callers include every file in that case.
                Return InStr(ImgName, ImagemPesquisada, CompareMethod.Text) > 0
            End If
        End Function

        'ttd = Adiciona propriedades personalizadas à marca HTML da Thumb
        Private Sub ThumbnailImage_InserePropriedadesAdicionais(ByRef Atributo_Class As String, ByRef Atributo_Rel As String, ByRef Atributo_SpanClass As String)
            ' ByRef arguments pass changes made by the page's handlers back to the thumbnail that
            ' raised the event.
            RaiseEvent InserePropriedadesAdicionais(Atributo_Class, Atributo_Rel, Atributo_SpanClass)
        End Sub

        'ttd = Valida se a imagem é clicável e muda o destino do link
        Private Sub ThumbnailImage_ValidaLinkImagemNavigate(ByRef AtributoHRef As String, ByRef AtributoTarget As String)
            ' Handlers can rewrite the link target and window through the ByRef values before the
            ' thumbnail uses them.
            RaiseEvent ValidaLinkImagemNavigate(AtributoHRef, AtributoTarget)
        End Sub

    End Class
End Namespace
#End Region
