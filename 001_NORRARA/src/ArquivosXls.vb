Imports NORRARA.Arquivos
Imports NORRARA.Formatacao
Imports NORRARA.Conversoes
Imports NORRARA.Imagens
Imports NORRARA.Geral

''' <summary>
''' Gerencia a edição de planilhas em QUALQUER uso.<br></br>
''' Atenção: Requer licença do Syncfusion!
''' </summary>
<Security.SecuritySafeCritical>
Public NotInheritable Class ArquivosXls : Implements IDisposable
    Private Engine As Syncfusion.XlsIO.ExcelEngine = Nothing
    Private Aplicacao As Syncfusion.XlsIO.IApplication = Nothing
    Private Pasta As Syncfusion.XlsIO.IWorkbook = Nothing
    Private PlanilhaAtual As Syncfusion.XlsIO.IWorksheet = Nothing
    ''' <summary>
    ''' Obtém o número de planilhas
    ''' </summary>
    Public ReadOnly Property Count As Integer
        Get
            Return Pasta.Worksheets.Count
        End Get
    End Property
    ''' <summary>
    ''' Abre uma planilha para preenchimento/leitura
    ''' </summary>
    ''' <param name="NumeroPlanilha">Número da planilha que precisa ser aberta, sendo 0 a primeira</param>
    Public Sub Abrir(NumeroPlanilha As Integer)
        ' The index is zero-based. Every cell, format, border, picture and single-sheet save
        ' member acts on the sheet chosen here.
        PlanilhaAtual = Pasta.Worksheets.Item(NumeroPlanilha)
    End Sub
    ''' <summary>
    ''' Obtém o título da planilha aberta. E atribui um título à planilha aberta
    ''' </summary>
    Public Property Title As String
        Get
            If Not String.IsNullOrWhiteSpace(PlanilhaAtual.Name) Then Return PlanilhaAtual.Name
            Return PlanilhaAtual.CodeName
        End Get
        Set(value As String)
            PlanilhaAtual.Name = value
        End Set
    End Property
    ''' <summary>
    ''' Cria uma nova instância para editar um arquivo xls, xlsx etc
    ''' </summary>
    ''' <param name="Arquivo">Arquivo a manipular</param>
    Public Sub New(Optional Arquivo As String = "")
        Engine = New Syncfusion.XlsIO.ExcelEngine
        Aplicacao = Engine.Excel
        Aplicacao.DefaultVersion = Syncfusion.XlsIO.ExcelVersion.Excel2013
        Dim NovaPlanilha As Boolean = False
        ' An empty or missing path creates a new workbook with one sheet. Default margins are
        ' applied only then, so opened files keep their own page setup.
        If ArquivoExiste(Arquivo, False) Then
            Pasta = Aplicacao.Workbooks.Open(Arquivo)
        Else
            Pasta = Aplicacao.Workbooks.Create(1)
            NovaPlanilha = True
        End If
        ' The first sheet must be opened before SetMargins, which writes to PlanilhaAtual's page
        ' setup.
        Abrir(0)
        If NovaPlanilha Then SetMargins(5)
    End Sub
    ''' <summary>
    ''' Obtém o índice de uma planilha com seu título. Retorna -1 caso não exista.
    ''' </summary>
    ''' <param name="ProcurarTitulo">Título a procurar. Se procurar por CodeName, não passar com "Sht"</param>
    ''' <param name="AbrirSeExiste">Se true abre a planilha com o título, se ela existir.</param>
    Public Function Localizar(ProcurarTitulo As String, Optional AbrirSeExiste As Boolean = False) As Integer
        ' The search text is only trimmed and lowercased. Each title is compared both as written
        ' and without accents, so "relatorio" matches a sheet named "Relatório". Passing Nothing
        ' throws on Trim.
        ProcurarTitulo = ProcurarTitulo.Trim.ToLower
        Dim Quantos As Integer = 0, Achei As Boolean = False
        For Each xPla In Pasta.Worksheets
            ' Sheets with a blank Name are matched by CodeName, the same fallback the Title getter
            ' uses.
            Dim xTitulo As String = If(String.IsNullOrWhiteSpace(xPla.Name), xPla.CodeName, xPla.Name).Trim.ToLower
            Dim xTitlSimple As String = Trim(Tira_Acentos(xTitulo)).Trim.ToLower
            If xTitulo = ProcurarTitulo OrElse xTitlSimple = ProcurarTitulo Then
                Achei = True
                Exit For
            End If
            ' Quantos counts the sheets before the match, so it is the zero-based index Abrir
            ' expects. With duplicate titles, the first one wins.
            Quantos += 1
        Next
        If Achei AndAlso AbrirSeExiste Then Abrir(Quantos)
        Return If(Achei, Quantos, -1)
    End Function
    ''' <summary>
    ''' Ajusta uma nova fonte padrão para a planilha
    ''' </summary>
    ''' <param name="FontName">Nome da fonte Arial, Verdana etc</param>
    ''' <param name="Size">Tamanho da fonte padrão</param>
    Public Sub SetDefaultFont(Optional FontName As String = "Arial", Optional Size As Integer = 10)
        ' A blank font name keeps the current standard font. The size is always applied.
        If Not String.IsNullOrWhiteSpace(FontName) Then Pasta.StandardFont = FontName
        Pasta.StandardFontSize = Size
    End Sub

    ''' <summary>
    ''' Define o valor da margem em milímetros
    ''' </summary>
    ''' <param name="Value_mm">Valor que deve ser aplicado nas margens esquerda, direita, superiore inferior</param>
    Public Sub SetMargins(Value_mm As Integer)
        ' The converted value is rounded to 4 decimals, and the same value goes to all four
        ' margins.
        Dim valAdotar As Double = Math.Round(ConverteMMEmPolegadas(Value_mm), 4)
        With PlanilhaAtual.PageSetup
            .TopMargin = valAdotar : .LeftMargin = valAdotar
            .BottomMargin = valAdotar : .RightMargin = valAdotar
        End With
    End Sub
    ''' <summary>
    ''' Retorna um vetor com os codenames das planilhas
    ''' </summary>
    Public Function Titles() As String()
        ' CodeNames are returned, not Name, so these can differ from Title for a renamed sheet.
        Dim Saida As New List(Of String)
        For Each xPlanilha In Pasta.Worksheets
            Saida.Add(xPlanilha.CodeName)
        Next
        Return Saida.ToArray
    End Function
    ''' <summary>
    ''' Salva esta planilha em xlsx, ou o formato indicado.
    ''' </summary>
    ''' <param name="Arquivo">Arquivo a salvar</param>
    ''' <param name="ErrosRetorno">Erros da operação. Vazio se Ok</param>
    Public Function SalvarExcel(Arquivo As String, Optional ByRef ErrosRetorno As String = "") As Boolean
        Try
            Pasta.SaveAs(Arquivo, Syncfusion.XlsIO.ExcelSaveType.SaveAsXLS)
            Return True
        Catch ex As Exception
            ErrosRetorno = ex.Message : Return False
        End Try
    End Function
    ''' <summary>
    ''' Salva a(s) planilha(s) em HTML.
    ''' </summary>
    ''' <param name="Arquivo">Arquivo a salvar</param>
    ''' <param name="ErrosRetorno">Erros da operação. Vazio se Ok</param>
    ''' <param name="SomentePlanilhAtual">Se True apenas a planilha em edição será salva</param>
    Public Function SalvarHTML(Arquivo As String, Optional ByRef ErrosRetorno As String = "", Optional SomentePlanilhAtual As Boolean = True) As Boolean
        Try
            ' Only the current sheet is written when SomentePlanilhAtual is True. Otherwise the
            ' whole workbook is written with the default HTML options.
            If SomentePlanilhAtual Then PlanilhaAtual.SaveAsHtml(Arquivo) Else Pasta.SaveAsHtml(Arquivo, Syncfusion.XlsIO.Implementation.HtmlSaveOptions.Default)
            Return True
        Catch ex As Exception
            ErrosRetorno = ex.Message : Return False
        End Try
    End Function
    ''' <summary>
    ''' Salva a planilha atual como csv
    ''' </summary>
    ''' <param name="Arquivo">Arquivo a salvar</param>
    ''' <param name="Separador">Separador a adotar</param>
    ''' <param name="ErrosRetorno">Erros da operação. Vazio se Ok</param>
    ''' <param name="SomentePlanilhAtual">Se True apenas a planilha em edição será salva</param>
    Public Function SalvarCSV(Arquivo As String, Optional Separador As String = ";", Optional ByRef ErrosRetorno As String = "", Optional SomentePlanilhAtual As Boolean = True) As Boolean
        Try
            If SomentePlanilhAtual Then PlanilhaAtual.SaveAs(Arquivo, Separador) Else Pasta.SaveAs(Arquivo, Separador)
            Return True
        Catch ex As Exception
            ErrosRetorno = ex.Message : Return False
        End Try
    End Function
    ''' <summary>
    ''' Salva o documento correte como PDF.
    ''' </summary>
    ''' <param name="Arquivo">Arquivo a ser salvo em PDF</param>
    ''' <param name="ErrosRetorno">Erros da operação. Vazio se Ok</param>
    ''' <param name="SomentePlanilhAtual">Se True salva apenas a planilha atual. Se False salva todas as planilhas como aba no PDF</param>
    ''' <param name="Paisagem">Se True salva em paisagem. Se False, retrato (auto)</param>
    ''' <param name="CabecalhoAdicional">Caso deseje passar alguma informação, como cabeçalho, ela pode ser passada aqui que será incluída na última (lá em baixo) linha de cada folha (aba)</param>
    ''' <param name="AjustarUmaPagina">Pode falhar em salvar conteúdo</param>
    Public Function SalvarPDF(Arquivo As String, Optional ByRef ErrosRetorno As String = "", Optional SomentePlanilhAtual As Boolean = True, Optional Paisagem As Boolean = False, Optional CabecalhoAdicional As String = "", Optional AjustarUmaPagina As Boolean = False) As Boolean
        Try
            ' These page setup changes are written into the current sheet itself and stay there
            ' for any later save. When Paisagem is False, the orientation is left as it was, not
            ' forced to portrait.
            If Paisagem Then PlanilhaAtual.PageSetup.Orientation = Syncfusion.XlsIO.ExcelPageOrientation.Landscape
            PlanilhaAtual.PageSetup.HeaderMargin = 0
            PlanilhaAtual.PageSetup.TopMargin = 0.3
            PlanilhaAtual.PageSetup.LeftMargin = 0.3
            PlanilhaAtual.PageSetup.RightMargin = 0.3
            PlanilhaAtual.PageSetup.BottomMargin = 0.64
            ' Excel measures the footer margin from the page edge to the footer and the bottom
            ' margin to the body, so 0.64 - 0.3 leaves 0.34 inch for the footer. All PageSetup
            ' margins are in inches.
            PlanilhaAtual.PageSetup.FooterMargin = 0.3
            ' &P and &N are header and footer codes for the current page and the page count. Extra
            ' text sits on its own line above, e.g. "Cliente" + CRLF + "Página 1 de 3". If
            ' CabecalhoAdicional is Nothing, .Length throws and the Catch returns False.
            PlanilhaAtual.PageSetup.CenterFooter = If(CabecalhoAdicional.Length > 0, CabecalhoAdicional + vbCrLf, "") + "Página &P de &N"
            Dim ExcelToPdf As Syncfusion.ExcelToPdfConverter.ExcelToPdfConverter = Nothing
            ' Only the current sheet's page setup was changed above. When the whole workbook is
            ' converted, the other sheets keep their own margins and footers.
            If SomentePlanilhAtual Then
                ExcelToPdf = New Syncfusion.ExcelToPdfConverter.ExcelToPdfConverter(PlanilhaAtual)
            Else
                ExcelToPdf = New Syncfusion.ExcelToPdfConverter.ExcelToPdfConverter(Pasta)
            End If
            Dim SettingsConverte As New Syncfusion.ExcelToPdfConverter.ExcelToPdfConverterSettings
            Dim TemplateDoc As New Syncfusion.Pdf.PdfDocument
            SettingsConverte.TemplateDocument = TemplateDoc

            ' The single-page layout is used only for the current sheet alone. In that case the
            ' footer set above is hidden; in all other cases it is shown.
            If AjustarUmaPagina AndAlso SomentePlanilhAtual Then
                SettingsConverte.LayoutOptions = CType(1, Syncfusion.ExcelToPdfConverter.LayoutOptions)
                SettingsConverte.HeaderFooterOption.ShowHeader = False
                SettingsConverte.HeaderFooterOption.ShowFooter = False
            Else
                SettingsConverte.LayoutOptions = CType(4, Syncfusion.ExcelToPdfConverter.LayoutOptions)
                SettingsConverte.HeaderFooterOption.ShowHeader = False
                SettingsConverte.HeaderFooterOption.ShowFooter = True
            End If
            Dim PdfGerado As Syncfusion.Pdf.PdfDocument = ExcelToPdf.Convert(SettingsConverte)

            PdfGerado.Save(Arquivo)
            PdfGerado.Close(True)
            If TemplateDoc IsNot PdfGerado Then TemplateDoc.Close(True)
            Return True
        Catch ex As Exception
            ErrosRetorno = ex.Message : Return False
        End Try
    End Function
    ''' <summary>
    ''' Salva o(s) documento(s) no formato PDF.
    ''' Essa rotina gera o arquivo PDF utilizando as fontes e TAMANHOS ORIGINAIS DAS CÉLULAS.
    ''' As demais rotinas PDF utiliza uma biblioteca que todas as células ficam do mesmo tamanho, e nem sempre é bacana
    ''' </summary>
    ''' <param name="Arquivo">Arquivo a ser salvo em PDF</param>
    ''' <param name="ErrosRetorno">Erros da operação. Vazio se Ok</param>
    ''' <param name="SomentePlanilhAtual">Se True salva apenas a planilha atual. Se False salva todas as planilhas como aba no PDF</param>
    ''' <param name="Paisagem">Se True salva em paisagem. Se False, retrato (auto)</param>
    ''' <param name="LinhaCabecalhoTabela">Linha que contém o texto com o cabeçalho da tabela, ela será repetida em todas as páginas impressas. A primeira linha é a zero</param>
    ''' <param name="aFormatos">Vetor com cadeias de caracteres com os formatos que serão utilizadas nas colunas NESTA ORDEM. Os formatos só funcionam na exibição dos dados de cada linha, o cabeçalho sempre usa o nome da coluna como está na célula Ex: um nome abreviado que será o cabeçalho, mas o formato será o valor completo.</param>
    Public Function SalvarPDF2(Arquivo As String, Optional ByRef ErrosRetorno As String = "", Optional SomentePlanilhAtual As Boolean = True, Optional Paisagem As Boolean = False, Optional LinhaCabecalhoTabela As Integer = 0, Optional aFormatos As String() = Nothing) As Boolean
        Try
            ' This method draws cell text into a PDF grid instead of converting printed pages, so
            ' the sheet's page setup, margins and footers are not used.
            Dim NovoDocPDF As New Syncfusion.Pdf.PdfDocument
            ' Orientation is set before any page is added, so every page for every sheet uses it.
            If Paisagem Then NovoDocPDF.PageSettings.Orientation = Syncfusion.Pdf.PdfPageOrientation.Landscape
            Dim aPlanilhas As Syncfusion.XlsIO.IWorksheet() = Nothing
            If SomentePlanilhAtual Then
                ReDim aPlanilhas(0)
                aPlanilhas(0) = PlanilhaAtual
            Else
                aPlanilhas = Pasta.Worksheets.ToArray
            End If
            For Each xPla In aPlanilhas
                Dim NovaPagina As Syncfusion.Pdf.PdfPage = NovoDocPDF.Pages.Add
                ' RodaPe is only the base family and size for the title lines and the line step.
                ' Nothing is drawn as a footer with it.
                Dim RodaPe As New Syncfusion.Pdf.Graphics.PdfStandardFont(Syncfusion.Pdf.Graphics.PdfFontFamily.Helvetica, 8)
                Dim posLin As Single = 0
                Dim PosColunas As Single = 22
                ' Only the first picture of the sheet is drawn, at x = 22. posLin moves past its
                ' height so the title lines start below it.
                If xPla.Pictures.Count > 0 Then
                    Dim ImgExcel As Syncfusion.Pdf.Graphics.PdfImage = Syncfusion.Pdf.Graphics.PdfImage.FromImage(xPla.Pictures.Item(0).Picture)
                    NovaPagina.Graphics.DrawImage(ImgExcel, PosColunas, posLin)
                    posLin += ImgExcel.Height
                End If
                ' The rows above LinhaCabecalhoTabela are drawn as plain text lines, not table
                ' rows. Each line joins the row's cell texts with spaces and falls back to Value
                ' when a cell's Text is blank.
                For ltit As Integer = 0 To LinhaCabecalhoTabela - 1
                    Dim textoCab As String = String.Empty, Tam As Single = RodaPe.Size
                    Dim stlCab As Syncfusion.Pdf.Graphics.PdfFontStyle = Syncfusion.Pdf.Graphics.PdfFontStyle.Regular
                    For Col As Integer = 0 To xPla.Columns.Count - 1
                        Dim newTextoCab As String = Trim(xPla.Rows(ltit).Cells(Col).Text)
                        If newTextoCab = String.Empty Then newTextoCab = Trim(xPla.Rows(ltit).Cells(Col).Value)
                        textoCab += " " + newTextoCab
                        If xPla.Rows(ltit).Cells(Col).CellStyle IsNot Nothing AndAlso xPla.Rows(ltit).Cells(Col).CellStyle.Font IsNot Nothing Then
                            ' The line font takes the largest cell font size in the row, never
                            ' below the 8-point base. It turns bold if any cell in the row is
                            ' bold.
                            Tam = Math.Max(Tam, CSng(xPla.Rows(ltit).Cells(Col).CellStyle.Font.Size))
                            If xPla.Rows(ltit).Cells(Col).CellStyle.Font.Bold Then stlCab = Syncfusion.Pdf.Graphics.PdfFontStyle.Bold
                        End If
                    Next
                    textoCab = Trim(textoCab)
                    Dim fnt As New Syncfusion.Pdf.Graphics.PdfStandardFont(RodaPe.FontFamily, Tam, stlCab)
                    NovaPagina.Graphics.DrawString(textoCab, fnt, Syncfusion.Pdf.Graphics.PdfBrushes.Black, PosColunas, posLin)
                    ' The step to the next line comes from the 8-point base font, whatever size
                    ' Tam reached.
                    posLin += RodaPe.Height * 1.2
                Next
                Dim PdfTable As New Syncfusion.Pdf.Grid.PdfGrid
                With PdfTable
                    .Style.AllowHorizontalOverflow = False
                    .Columns.Add(xPla.Columns.Count)
                    ' A single header row is built and repeated on every page the grid spans.
                    .Headers.Add(1)
                    .RepeatHeader = True
                    Dim HeadTitle As Syncfusion.Pdf.Grid.PdfGridRow = .Headers.Item(0)
                    Dim LargMedia As Single = 0
                    ' Column widths are shared out on one basis. With aFormatos, the basis is each
                    ' format string's length. Without it, the basis is the sheet's pixel column
                    ' widths. Example: formats "000" and "dd/mm/yyyy" have lengths 3 and 10, sum
                    ' 13, so on page width W the columns get 3W/13 and 10W/13.
                    Dim tabFormatado As Boolean = aFormatos IsNot Nothing AndAlso aFormatos.Length > 0
                    If tabFormatado Then
                        LargMedia = aFormatos.Select(Function(b) b.Length).Sum()
                    Else
                        LargMedia = xPla.Columns.Select(Function(b) xPla.GetColumnWidthInPixels(b.Column)).Sum()
                    End If
                    Dim gridLargMax As Single = NovoDocPDF.PageSettings.Width
                    For c As Integer = 0 To xPla.Columns.Count - 1
                        ' Rows() is indexed from zero here. The Text and Value members of this
                        ' class use A1 references, whose rows start at 1.
                        HeadTitle.Cells(c).Value = xPla.Rows(LinhaCabecalhoTabela).Cells(c).Text
                        HeadTitle.Cells(c).Style.BackgroundBrush = Syncfusion.Pdf.Graphics.PdfBrushes.LightGray
                        HeadTitle.Cells(c).Style.StringFormat = New Syncfusion.Pdf.Graphics.PdfStringFormat
                        Select Case xPla.Rows(LinhaCabecalhoTabela).Cells(c).HorizontalAlignment
                            Case Syncfusion.XlsIO.ExcelHAlign.HAlignRight
                                HeadTitle.Cells(c).Style.StringFormat.Alignment = Syncfusion.Pdf.Graphics.PdfTextAlignment.Right
                            Case Syncfusion.XlsIO.ExcelHAlign.HAlignCenter, Syncfusion.XlsIO.ExcelHAlign.HAlignCenterAcrossSelection
                                HeadTitle.Cells(c).Style.StringFormat.Alignment = Syncfusion.Pdf.Graphics.PdfTextAlignment.Center
                            Case Else ' HAlignGeneral, HAlignLeft, HAlignFill
                                HeadTitle.Cells(c).Style.StringFormat.Alignment = Syncfusion.Pdf.Graphics.PdfTextAlignment.Left
                        End Select
                        Dim ComprimeiroTitulo As Single = 0
                        If tabFormatado Then
                            ' aFormatos needs an entry for every column. A shorter array throws
                            ' here, and the Catch turns that into a False result.
                            ComprimeiroTitulo = aFormatos(c).Length
                        Else
                            ' Without formats, each column is capped at twice the average width,
                            ' so one very wide column cannot take the page. Example: 600 px over 4
                            ' columns gives an average of 150, so the cap is 300, and the result
                            ' is then scaled by gridLargMax / LargMedia.
                            ComprimeiroTitulo = Math.Min(xPla.GetColumnWidthInPixels(c + 1), CInt((LargMedia / xPla.Columns.Count) * 2.0F))
                        End If
                        Dim EssaColLargura As Single = ComprimeiroTitulo * gridLargMax / LargMedia
                        ' Every column is at least 16 points wide after scaling.
                        .Columns(c).Width = Math.Max(EssaColLargura, 16.0F)
                    Next
                    For l As Integer = LinhaCabecalhoTabela + 1 To xPla.Rows.Count - 1
                        Dim RowData As Syncfusion.Pdf.Grid.PdfGridRow = .Rows.Add
                        For c As Integer = 0 To xPla.Columns.Count - 1
                            ' Cells are filled from Text, the displayed formatted text, so the
                            ' sheet's own number formats show in the PDF. In this method aFormatos
                            ' only affects column widths, never cell content.
                            RowData.Cells(c).Value = xPla.Rows(l).Cells(c).Text
                            RowData.Cells(c).Style.StringFormat = New Syncfusion.Pdf.Graphics.PdfStringFormat
                            Select Case xPla.Rows(l).Cells(c).HorizontalAlignment
                                Case Syncfusion.XlsIO.ExcelHAlign.HAlignRight
                                    RowData.Cells(c).Style.StringFormat.Alignment = Syncfusion.Pdf.Graphics.PdfTextAlignment.Right
                                Case Syncfusion.XlsIO.ExcelHAlign.HAlignCenter, Syncfusion.XlsIO.ExcelHAlign.HAlignCenterAcrossSelection
                                    RowData.Cells(c).Style.StringFormat.Alignment = Syncfusion.Pdf.Graphics.PdfTextAlignment.Center
                                Case Else ' HAlignGeneral, HAlignLeft, HAlignFill
                                    RowData.Cells(c).Style.StringFormat.Alignment = Syncfusion.Pdf.Graphics.PdfTextAlignment.Left
                            End Select
                        Next
                    Next
                End With
                ' The grid starts at x = 0, while the picture and title lines start at x = 22.
                PdfTable.Draw(NovaPagina, New PointF(0, posLin))
            Next
            NovoDocPDF.Save(Arquivo)
            NovoDocPDF.Close(True)
            Return True
        Catch ex As Exception
            ErrosRetorno = ex.Message : Return False
        End Try
    End Function
    ''' <summary>
    ''' Congela a tela na planilha ativa, até essa coluna e linha
    ''' </summary>
    ''' <param name="Col">Coluna onde finaliza o congelamento</param>
    ''' <param name="Row">Linha onde finaliza o congelamento</param>
    Public Sub Freeze(Col As String, Row As Integer)
        ' Column and row are joined into an A1 reference, e.g. "C" and 3 give "C3". Panes freeze
        ' above and to the left of that cell.
        Freeze(Col & Row)
    End Sub
    ''' <summary>
    ''' Congela a tela na planilha ativa, até essa coluna e linha
    ''' </summary>
    ''' <param name="ColRow">Coluna e linha onde finaliza o congelamento. Ex: C3</param>
    Public Sub Freeze(ColRow As String)
        PlanilhaAtual.Range.Item(ColRow).FreezePanes()
    End Sub
    ''' <summary>
    ''' Obtém o texto exibido em uma determinada célula
    ''' </summary>
    ''' <param name="Col">Cadeia de caracteres com o índice da coluna Exs: A, B, AA, XCZ12</param>
    ''' <param name="Row">Número da linha a ler</param>
    Default Public Property Text(Col As String, Row As Integer) As String
        Get
            Return Text(Col & Row)
        End Get
        Set(value As String)
            Text(Col & Row) = value
        End Set
    End Property
    ''' <summary>
    ''' Obtém o texto exibido em uma determinada célula
    ''' </summary>
    ''' <param name="ColRow">Cadeia de caracteres com o índice da coluna e linha Exs: A1, B12, AA3, XCZ12</param>
    Default Public Property Text(ColRow As String) As String
        Get
            Return PlanilhaAtual.Range.Item(ColRow).Text
        End Get
        Set(value As String)
            ' Every trailing CRLF pair is removed, e.g. "a" + CRLF + CRLF becomes "a". Nothing is
            ' passed on unchanged.
            If value IsNot Nothing Then
                While value.EndsWith(vbNewLine)
                    value = Left(value, value.Length - 2)
                End While
            End If
            PlanilhaAtual.Range.Item(ColRow).Text = value
        End Set
    End Property
    ''' <summary>
    ''' Obtém ou define o formato numérico de uma determinada célula
    ''' </summary>
    ''' <param name="Col">Cadeia de caracteres com o índice da coluna Exs: A, B, AA, XCZ12</param>
    ''' <param name="Row">Número da linha</param>
    Public Property Format(Col As String, Row As Integer) As String
        Get
            Return Format(Col & Row)
        End Get
        Set(value As String)
            Format(Col & Row) = value
        End Set
    End Property
    ''' <summary>
    ''' Obtém ou define o formato numérico de uma determinada célula
    ''' </summary>
    ''' <param name="ColRow">Cadeia de caracteres com o índice da coluna e linha Exs: A1, B12, AA3, XCZ12</param>
    Public Property Format(ColRow As String) As String
        Get
            Return PlanilhaAtual.Range.Item(ColRow).NumberFormat
        End Get
        Set(value As String)
            PlanilhaAtual.Range.Item(ColRow).NumberFormat = value
        End Set
    End Property
    ''' <summary>
    ''' Obtém ou define o valor de uma determinada célula. Para fórmulas, obtém o resultado calculado
    ''' </summary>
    ''' <param name="Col">Cadeia de caracteres com o índice da coluna Exs: A, B, AA, XCZ12</param>
    ''' <param name="Row">Número da linha</param>
    Public Property Value(Col As String, Row As Integer) As String
        Get
            Return Value(Col & Row)
        End Get
        Set(NovoValor As String)
            Me.Value(Col & Row) = NovoValor
        End Set
    End Property
    ''' <summary>
    ''' Obtém ou define o valor de uma determinada célula. Para fórmulas, obtém o resultado calculado
    ''' </summary>
    ''' <param name="ColRow">Cadeia de caracteres com o índice da coluna e linha Exs: A1, B12, AA3, XCZ12</param>
    Public Property Value(ColRow As String) As String
        Get
            Dim Retorno As String
            ' Formula cells return their computed result, checked in this order: date, string,
            ' number, boolean. Dates come back as a short date string in the current culture.
            If PlanilhaAtual.Range.Item(ColRow).HasFormulaDateTime Then
                Retorno = PlanilhaAtual.Range.Item(ColRow).FormulaDateTime.ToShortDateString
            ElseIf PlanilhaAtual.Range.Item(ColRow).HasFormulaStringValue Then
                Retorno = PlanilhaAtual.Range.Item(ColRow).FormulaStringValue
            ElseIf PlanilhaAtual.Range.Item(ColRow).HasFormulaNumberValue Then
                Dim Numero As String = CStr(PlanilhaAtual.Range.Item(ColRow).FormulaNumberValue)
                ' A number whose text equals this lookup string is returned as empty.
                If Numero = StringLookup.nw(-1217746070) Then Numero = String.Empty
                Retorno = Numero
            ElseIf PlanilhaAtual.Range.Item(ColRow).HasFormulaBoolValue Then
                Retorno = If(PlanilhaAtual.Range.Item(ColRow).FormulaBoolValue, StringLookup.nw(-1217746078), StringLookup.nw(-1217746070))
            Else
                ' Cells without a formula return the stored Value unchanged.
                Retorno = PlanilhaAtual.Range.Item(ColRow).Value
            End If
            Return Retorno
        End Get
        Set(NovoValor As String)
            PlanilhaAtual.Range.Item(ColRow).Value = NovoValor
        End Set
    End Property
    ''' <summary>
    ''' Obtém ou define o valor bruto de uma determinada célula
    ''' </summary>
    ''' <param name="Col">Cadeia de caracteres com o índice da coluna Exs: A, B, AA, XCZ12</param>
    ''' <param name="Row">Número da linha</param>
    Public Property Value2(Col As String, Row As Integer) As Object
        Get
            Return Value2(Col & Row)
        End Get
        Set(value As Object)
            Value2(Col & Row) = value
        End Set
    End Property
    ''' <summary>
    ''' Obtém ou define o valor bruto de uma determinada célula
    ''' </summary>
    ''' <param name="ColRow">Cadeia de caracteres com o índice da coluna e linha Exs: A1, B12, AA3, XCZ12</param>
    Public Property Value2(ColRow As String) As Object
        Get
            ' Returns the raw typed value, without number formatting.
            Return PlanilhaAtual.Range.Item(ColRow).Value2
        End Get
        Set(value As Object)
            PlanilhaAtual.Range.Item(ColRow).Value2 = value
        End Set
    End Property
    ''' <summary>
    ''' Obtém ou define o conteúdo HTML de uma determinada célula
    ''' </summary>
    ''' <param name="Col">Cadeia de caracteres com o índice da coluna Exs: A, B, AA, XCZ12</param>
    ''' <param name="Row">Número da linha</param>
    Public Property Html(Col As String, Row As Integer) As String
        Get
            Return PlanilhaAtual.Range.Item(Col & Row).HtmlString
        End Get
        Set(value As String)
            PlanilhaAtual.Range.Item(Col & Row).HtmlString = value
        End Set
    End Property
    ''' <summary>
    ''' Insere uma imagem na posição de uma determinada célula
    ''' </summary>
    ''' <param name="Col">Cadeia de caracteres com o índice da coluna Exs: A, B, AA, XCZ12</param>
    ''' <param name="Row">Número da linha</param>
    ''' <param name="Pic">Imagem a inserir</param>
    ''' <param name="MaxWidthPx">Largura máxima em pixels</param>
    ''' <param name="MaxHeightPx">Altura máxima em pixels</param>
    ''' <param name="ErrorMessage">Erros da operação. Vazio se Ok</param>
    Public Function Picture(Col As String, Row As Integer, Pic As Drawing.Image, Optional MaxWidthPx As Integer = 0, Optional MaxHeightPx As Integer = 0, Optional ByRef ErrorMessage As String = "") As Boolean
        Try
            If (MaxWidthPx > 0 AndAlso Pic.Width > MaxWidthPx) OrElse (MaxHeightPx > 0 AndAlso Pic.Height > MaxHeightPx) Then
                Pic = GerarMiniaturaImagem(Pic, If(MaxWidthPx > 0, MaxWidthPx, Pic.Width), If(MaxHeightPx > 0, MaxHeightPx, Pic.Height), ErrorMessage, Drawing.KnownColor.White, True)
            End If
            ' The column letter is turned into its column number, and the row number goes to
            ' AddPicture as given.
            Dim Coluna As Integer = PlanilhaAtual.Range.Item(Col & Row).Column
            PlanilhaAtual.Pictures.AddPicture(Row, Coluna, Pic)
            Return True
        Catch ex As Exception
            ErrorMessage = ex.Message : Return False
        End Try
    End Function
    ''' <summary>
    ''' Ajusta automaticamente a largura das colunas
    ''' </summary>
    Public Sub AutoSizeCols()
        PlanilhaAtual.Range.AutofitColumns()
    End Sub
    ''' <summary>
    ''' Define a largura de uma determinada coluna
    ''' </summary>
    ''' <param name="Col">Número da coluna</param>
    ''' <param name="Width">Largura da coluna</param>
    Public Sub SizeCol(Col As Integer, Width As Double)
        PlanilhaAtual.SetColumnWidth(Col, Width)
    End Sub

    ''' <summary>
    ''' Altura em pixels de uma determinada linha
    ''' </summary>
    ''' <param name="Row">Número da linha</param>
    ''' <param name="Height">Número de pixels</param>
    Public Sub RowHeight(Row As Integer, Height As Double)
        PlanilhaAtual.SetRowHeightInPixels(Row, Height)
    End Sub

    ''' <summary>
    ''' Cada tipo de linha utilizada para planilhas
    ''' </summary>
    Public Enum Border
        None
        Solid
        Dotted
        Thick
        Doubled
        ' Name another part uses for the plain line.
        Regular_Border = Solid
    End Enum

    ''' <summary>
    ''' Cria bordas em uma determinada célula
    ''' </summary>
    ''' <param name="Col">Cadeia de caracteres com o índice da coluna Exs: A, B, AA, XCZ12</param>
    ''' <param name="Row">Número da linha a ler</param>
    ''' <param name="Style">Estilo da borda</param>
    ''' <param name="BorderColor">Cor das bordas. Boa COR!</param>
    Public Sub CellBorder(Col As String, Row As Integer, Optional Style As Border = Border.Solid, Optional BorderColor As Drawing.Color = Nothing)
        CellBorder(Col & Row, Style, BorderColor)
    End Sub
    ''' <summary>
    ''' Cria bordas em uma determinada célula
    ''' </summary>
    ''' <param name="ColRow">Cadeia de caracteres com o índice da coluna e linha Exs: A1, B12, AA3, XCZ12</param>
    ''' <param name="Style">Estilo da borda</param>
    ''' <param name="BorderColor">Cor das bordas. Boa COR!</param>
    Public Sub CellBorder(ColRow As String, Optional Style As Border = Border.Solid, Optional BorderColor As Drawing.Color = Nothing)
        Dim lineStyle As Syncfusion.XlsIO.ExcelLineStyle = Nothing
        ' Border.None clears all borders and returns before any colour or line style is used.
        If Style = Border.None Then
            PlanilhaAtual.Range.Item(ColRow).BorderNone()
            Exit Sub
        End If
        Select Case Style
            Case Border.Doubled : lineStyle = Syncfusion.XlsIO.ExcelLineStyle.Double
            Case Border.Thick : lineStyle = Syncfusion.XlsIO.ExcelLineStyle.Thick
            Case Border.Dotted : lineStyle = Syncfusion.XlsIO.ExcelLineStyle.Dotted
            Case Border.Solid : lineStyle = Syncfusion.XlsIO.ExcelLineStyle.Thin
        End Select
        ' BorderAround draws only the outline of the referenced range.
        PlanilhaAtual.Range.Item(ColRow).BorderAround(lineStyle, BorderColor)
    End Sub
    ''' <summary>
    ''' Define as cores do texto e plano de fundo da célula
    ''' </summary>
    ''' <param name="Col">Cadeia de caracteres com o índice da coluna Exs: A, B, AA, XCZ12</param>
    ''' <param name="Row">Número da linha a ler</param>
    ''' <param name="ForeColor">Cor do texto</param>
    ''' <param name="BackColor">Cor de plano de fundo</param>
    Public Sub CellColor(Col As String, Row As Integer, Optional ForeColor As Drawing.Color = Nothing, Optional BackColor As Drawing.Color = Nothing)
        ' Color.Empty, the default, leaves that colour unchanged.
        If ForeColor <> Drawing.Color.Empty Then PlanilhaAtual.Range.Item(Col & Row).CellStyle.Font.RGBColor = ForeColor
        If BackColor <> Drawing.Color.Empty Then PlanilhaAtual.Range.Item(Col & Row).CellStyle.Color = BackColor
    End Sub
    ''' <summary>
    ''' Define os alinhamentos de uma determinada célula
    ''' </summary>
    ''' <param name="Col">Cadeia de caracteres com o índice da coluna Exs: A, B, AA, XCZ12</param>
    ''' <param name="Row">Número da linha a ler</param>
    ''' <param name="Align">Alinhamento do texto na célula</param>
    ''' <param name="WrapText">Se True o texto pode ter quebra de linha horizontal</param>
    Public Sub CellAlign(Col As String, Row As Integer, Optional Align As HorizontalAlignment = HorizontalAlignment.Left, Optional WrapText As Boolean = False)
        Dim ColRow As String = Col & Row
        ' Any alignment other than Right or Center becomes left.
        Select Case Align
            Case HorizontalAlignment.Right : PlanilhaAtual.Range.Item(ColRow).CellStyle.HorizontalAlignment = Syncfusion.XlsIO.ExcelHAlign.HAlignRight
            Case HorizontalAlignment.Center : PlanilhaAtual.Range.Item(ColRow).CellStyle.HorizontalAlignment = Syncfusion.XlsIO.ExcelHAlign.HAlignCenter
            Case Else : PlanilhaAtual.Range.Item(ColRow).CellStyle.HorizontalAlignment = Syncfusion.XlsIO.ExcelHAlign.HAlignLeft
        End Select
        ' Vertical centering is always applied, and WrapText is always written, so the default
        ' turns wrapping off.
        PlanilhaAtual.Range.Item(ColRow).CellStyle.VerticalAlignment = Syncfusion.XlsIO.ExcelVAlign.VAlignCenter
        PlanilhaAtual.Range.Item(ColRow).CellStyle.WrapText = WrapText
    End Sub
    ''' <summary>
    ''' Adiciona um novo estilo de edição para poder usar nas células de todas as planilhas na pasta
    ''' </summary>
    ''' <param name="Name">Nome do novo estilo</param>
    ''' <param name="FontName">Fonte a utilizar</param>
    ''' <param name="Size">Tamanho da fonte</param>
    ''' <param name="Bold">Ativa negrito</param>
    ''' <param name="Italic">Ativa itálica</param>
    ''' <param name="Underline">Ativa sublinhado</param>
    Public Sub AddStyle(Name As String, Optional FontName As String = "", Optional Size As Integer = 0, Optional Bold As Boolean = False, Optional Italic As Boolean = False, Optional Underline As Boolean = False)
        Dim pstle As Syncfusion.XlsIO.IStyle = Pasta.Styles.Add(Name)
        If Not String.IsNullOrWhiteSpace(FontName) Then pstle.Font.FontName = FontName
        If Size > 0 Then pstle.Font.Size = Size
        ' Bold, Italic and Underline are always written, so leaving them at their defaults clears
        ' them.
        pstle.Font.Bold = Bold
        pstle.Font.Italic = Italic
        pstle.Font.Underline = If(Underline, Syncfusion.XlsIO.ExcelUnderline.Single, Syncfusion.XlsIO.ExcelUnderline.None)
        pstle = Nothing
    End Sub
    ''' <summary>
    ''' Atribui um estilo a uma entrada na planilha
    ''' </summary>
    ''' <param name="Col">Cadeia de caracteres com o índice da coluna Exs: A, B, AA, XCZ12</param>
    ''' <param name="Row">Número da linha a ler</param>
    ''' <param name="StyleName">Nome do estilo que foi definido</param>
    Public Sub SetStyle(Col As String, Row As Integer, Optional StyleName As String = "")
        PlanilhaAtual.Range.Item(Col & Row).CellStyle = Pasta.Styles.Item(StyleName)
    End Sub
    ''' <param name="Col">Cadeia de caracteres com o índice da coluna Exs: A, B, AA, XCZ12</param>
    ''' <param name="Row">Número da linha a ler</param>
    ''' <param name="FontName">Fonte a utilizar</param>
    ''' <param name="Size">Tamanho da fonte</param>
    ''' <param name="Bold">Ativa negrito</param>
    ''' <param name="Italic">Ativa itálica</param>
    ''' <param name="Underline">Ativa sublinhado</param>
    Public Sub CellFont(Col As String, Row As Integer, Optional FontName As String = "", Optional Size As Integer = 0, Optional Bold As Boolean = False, Optional Italic As Boolean = False, Optional Underline As Boolean = False)
        Dim pstle As Syncfusion.XlsIO.IStyle = PlanilhaAtual.Range.Item(Col & Row).CellStyle
        If Not String.IsNullOrWhiteSpace(FontName) Then pstle.Font.FontName = FontName
        If Size > 0 Then pstle.Font.Size = Size
        ' Bold, Italic and Underline are always overwritten on the cell's style, as in AddStyle.
        pstle.Font.Bold = Bold
        pstle.Font.Italic = Italic
        pstle.Font.Underline = If(Underline, Syncfusion.XlsIO.ExcelUnderline.Single, Syncfusion.XlsIO.ExcelUnderline.None)
        pstle = Nothing
    End Sub
    Protected Sub Dispose(disposing As Boolean)
        ' The disposed flag stops a second Dispose from closing the workbook again.
        If Not Me.disposed Then
            If disposing Then
                ' The workbook is closed before the engine that created it is disposed.
                Pasta.Close()
                PlanilhaAtual = Nothing
                Pasta = Nothing
                Aplicacao = Nothing
                Engine.Dispose()
                Engine = Nothing
            End If
        End If
        Me.disposed = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
    Private disposed As Boolean
    ''' <summary>
    ''' Obtem o arquivo do libreoffice se houver
    ''' </summary>
    ''' <param name="ErrosRetorno">Local que armazena os erros</param>
    Public Shared Function LocalizarLibreOffice(Optional ByRef ErrosRetorno As String = "") As String
        Return LocalizarArquivoPrograma("soffice.exe", ErrosRetorno, "The Document Foundation\LibreOffice\program\")
    End Function
    ''' <summary>
    ''' Converte um arquivo ODS para Excel
    ''' </summary>
    ''' <param name="ArquivoOds">Arquivo Ods</param>
    ''' <param name="ArquivoXls">Destino</param>
    ''' <param name="ErrosRetorno">Erros</param>
    ''' <param name="Saida">Saída do LibreOffice para CMD</param>
    ''' <param name="NomearAutoPeloOds">Nomeia o arquivo de saída automaticamente. Atenção! Pode substituir arquivos, pois o nome é o mesmo sempre</param>
    Public Shared Function ConverteOdsParaExcel(ArquivoOds As String, Optional ByRef ArquivoXls As String = "", Optional ByRef ErrosRetorno As String = "", Optional ByRef Saida As String = "", Optional NomearAutoPeloOds As Boolean = False) As Boolean
        ' The executable path is cached in the per-user VB program settings. If the cached path is
        ' empty or no longer exists, the install is searched again.
        Dim LibreOffice As String = Trim(GetSetting(My.Application.Info.ProductName, "libreoffice", "localexecutavel", String.Empty))
        If LibreOffice = String.Empty OrElse Not ArquivoExiste(LibreOffice, False) Then LibreOffice = LocalizarLibreOffice()
        If LibreOffice = String.Empty Then
            ErrosRetorno = "Não foi encontrado o pacote instalado do LibreOffice, versão integral" : Return False
        End If
        ' Whatever path was used is written back to the cache on every call that gets this far.
        SaveSetting(My.Application.Info.ProductName, "libreoffice", "localexecutavel", LibreOffice)
        If String.IsNullOrWhiteSpace(ArquivoXls) Then
            If NomearAutoPeloOds Then
                ' With automatic naming, the target is the Windows temp folder plus the ods base
                ' name. Converting two files with the same name, or the same file twice,
                ' overwrites the earlier result.
                ArquivoXls = RetornaWindowsTemp() + RetornaNomeArquivo(ArquivoOds, False) + ".xlsx"
            Else
                ArquivoXls = RetornaNovoArquivoTemp("ConvParaXLSX", ".xlsx", False, String.Empty)
            End If
        Else
            If ArquivoExiste(ArquivoXls, False) Then ApagarArquivo(ArquivoXls, False, False, ErrosRetorno)
        End If
        Dim PastaSaida As String = RetornaNomePasta(ArquivoXls, True)
        ' The office suite's --convert-to names its output after the input file, as <outdir>\<ods
        ' base name>.xlsx, and the name cannot be chosen. ArqResult predicts that path, and any
        ' old file there is deleted first so it cannot count as a fresh result.
        Dim ArqResult As String = PastaSaida + RetornaNomeArquivo(ArquivoOds, False) + ".xlsx"
        If ArquivoExiste(ArqResult, False) Then ApagarArquivo(ArqResult, False, False, ErrosRetorno)
        Dim p As Integer = 0, PastaCmd As String = PastaSaida
        ' Trailing backslashes are stripped because a backslash just before the closing quote
        ' would escape that quote when the command line is split into arguments.
        While PastaCmd.EndsWith("\")
            PastaCmd = PastaCmd.Substring(0, PastaCmd.Length - 1)
        End While
        ' A quote inside any of these paths would end the quoted argument early, so such paths are
        ' rejected before the command is built.
        If LibreOffice.Contains("""") OrElse ArquivoOds.Contains("""") OrElse PastaCmd.Contains("""") Then
            ErrosRetorno = "Caminho de arquivo inválido" : Return False
        End If
        Dim Comando As String = """" + LibreOffice + """ --convert-to xlsx """ + ArquivoOds + """ --outdir """ + PastaCmd + """"
        If Not ExecutarBAT(Comando, ErrosRetorno, 0, p, Saida, String.Empty, DOSEncoding(), ModoConsoleExec.CmdEx_2) Then Return False
        ' When the predicted output is not the requested target, it is copied there. Success is
        ' judged only by whether ArquivoXls exists at the end.
        If Not ArqResult = ArquivoXls Then
            If ArquivoExiste(ArqResult, False) Then
                CopiarArquivo(ArqResult, ArquivoXls, False, False, ErrosRetorno)
            End If
        End If
        Return ArquivoExiste(ArquivoXls, False)
    End Function
End Class
