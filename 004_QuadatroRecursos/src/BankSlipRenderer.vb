' Builds a PDF of customer records, drawing one record per call and breaking pages according to
' the selected layout. The constructor copies resource files to a temporary folder and then calls
' InitializeDocument, which opens a new PDF at an unused temporary path and resets the counters.
' TryWriteRecord asks the record source for three texts, starts and ends pages, and passes the
' texts to one of four drawing methods chosen by detail mode, group-by mode and a feature flag.
' Events from the record source are raised again to this class's subscribers, and each new page
' gets a bookmark through the StartNewPage handler.
Imports NORRARA.PDF

Partial Public NotInheritable Class BankSlipRenderer

#Region " Variáveis "
  ''' <summary>
  ''' Reset to False by InitializeDocument; while True, TryWriteRecord only shows a message and
  ''' draws nothing.
  ''' </summary>
  Private _hasError As Boolean
  ''' <summary>
  ''' Counts records written since InitializeDocument; outside group-by mode, any value above 1
  ''' makes the record start a new page.
  ''' </summary>
  Private _pageRecordCount As Int32
  ''' <summary>
  ''' In group-by mode, the record's position on the current page, from 1 up to GetRowsPerPage; it
  ''' returns to 1 when a new page is started.
  ''' </summary>
  Private _pageCount As Int32
  Private _isGroupByMode As Boolean
  Private _isDetailMode As Boolean
#End Region

#Region " Objetos de Escopo Privado "
  Private _tempFiles As ResourceLoader = New ResourceLoader()

  ''' <summary>
  ''' Declared WithEvents so AddBookmarkForPage handles StartNewPage; assigning a new instance in
  ''' InitializeDocument moves that handler to the new document.
  ''' </summary>
  Private WithEvents PdfDocument As PDFCreator
  ''' <summary>
  ''' WithEvents lets RecordChanged and FieldsChanged be raised again as RecordWrite and
  ''' TextTransform.
  ''' </summary>
  Private WithEvents RecordSource As CustomerRecord
  Private _fileName As String = String.Empty
#End Region

#Region " Eventos "
  Public Event TextTransform As TextTransformHandler

  Public Event RecordWrite As RecordUpdateHandler
#End Region

#Region " Método Construtor "
  Public Sub New()
    'Extrai os arquivos de recurso utilizados na montagem dos relatórios
    ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1275681003), _
      NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275681003))
    ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1275680961), _
      NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275680961))
    ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1275680801), _
      NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275680801))
    ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1275680797), _
      NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275680797))
    ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1275680889), _
      NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275680889))
    ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1275680797), _
      NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275680797))
    ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1275683634), _
      NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275683634))

    ' Must come before InitializeDocument, which calls RecordSource.ClearRecord and would fail on
    ' Nothing.
    Me.RecordSource = New CustomerRecord
    InitializeDocument()
  End Sub
#End Region

#Region " Funções Públicas "
  ''' <summary>
  ''' Retorna o caminho do arquivo PDF.
  ''' </summary>
  Public Function GetFileName() As String
    Return Me._fileName
  End Function

  Public Function IsGroupByMode() As Boolean
    Return _isGroupByMode
  End Function

  Public Sub SetGroupByMode(
               ByVal value As Boolean)
    _isGroupByMode = value
  End Sub

  ''' <summary>
  ''' Retorna se o relatório será gerado com formato de ordem de produção.
  ''' </summary>
  Public Function IsDetailMode() As Boolean
    Return Me._isDetailMode
  End Function

  ''' <summary>
  ''' Define se o relatório será gerado com formato de ordem de produção.
  ''' </summary>
  ''' <param name="Value">True para formato OP, False para formato 
  ''' Normal.</param>
  Public Sub SetDetailMode(ByVal Value As Boolean)
    Me._isDetailMode = Value
  End Sub

  ''' <summary>
  ''' Retorna uma referência ao objeto "CustomerRecord"
  ''' </summary>
  Public Function GetRecordSource() As CustomerRecord
    Return RecordSource
  End Function

  ''' <summary>
  ''' The PDF document being drawn (the drawing pieces reach it under this name).
  ''' </summary>
  Private ReadOnly Property PdfCreator() As PDFCreator
    Get
      Return PdfDocument
    End Get
  End Property

  ''' <summary>
  ''' Indica a quantidade de registros impressos em cada página.
  ''' </summary>
  Public Function GetRowsPerPage() As Integer
    ' Used by TryWriteRecord's group-by paging, so a grouped page holds 4 records in detail mode
    ' and 3 otherwise.
    Dim rows As Integer
    If Me._isDetailMode Then
      rows = 4
    Else
      rows = 3
    End If
    Return rows
  End Function

#End Region

#Region " Procedures Internas "
  ''' <summary>
  ''' Parameters stay ByRef, so values changed by RecordWrite subscribers go back to the code that
  ''' raised RecordChanged.
  ''' </summary>
  Private Sub WriteRecord( _
                ByRef ReportSelection As Int32, _
                ByRef ParamString As String, _
                ByRef ParamDate As String, _
                ByRef OutputFormat As Int32, _
                ByRef DestinationFilePath As String, _
                ByRef Configuration As DocumentKind) Handles RecordSource.RecordChanged
    'Aciona o evento
    RaiseEvent RecordWrite(ReportSelection, ParamString, ParamDate, _
                             OutputFormat, DestinationFilePath, Configuration)
  End Sub

  Private Sub TransformText( _
                ByRef Lbi As String, _
                ByRef OldLbi As String, _
                ByRef Recipient As String, _
                ByRef Email As String) Handles RecordSource.FieldsChanged
    'Aciona o evento
    RaiseEvent TextTransform(Lbi, OldLbi, Recipient, Email)
  End Sub

  ''' <summary>
  ''' Tratador de Eventos do PDFCreator
  ''' </summary>
  Private Sub AddBookmarkForPage() Handles PdfDocument.StartNewPage
    'Adiciona um novo "bookmark" no sumário do relatório, apontando para
    'a página atual
    PdfDocument.SetBookmark( _
      "Página " & CStr(PdfDocument.PDFPageNumber) _
      , 1, 0)
  End Sub

  ''' <summary>
  ''' Returns the drawing method's result, or False when the error flag is set or the sequence
  ''' number is not positive; message is set only in that second case.
  ''' </summary>
  Private Function TryWriteRecord( _
                     ByVal finishDocument As Boolean, _
                     ByRef message As String, _
                     ByVal showPdf As Boolean) As Boolean
    Dim result As Boolean = False

    If _hasError Then
      NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275681239), MsgBoxStyle.Critical, String.Empty)
    ElseIf NORRARA.Numeros.Val(CStr(RecordSource.Sequencial)) <= 0 Then
      If _isDetailMode Then
        message = StringResources.GetCachedString(1275683656)
      Else
        message = StringResources.GetCachedString(1275683063)
      End If
    Else
      Dim secondText As String = String.Empty
      Dim firstText As String = String.Empty
      Dim thirdText As String = String.Empty

      ' The three strings start empty; whatever values they hold after this call are what the
      ' drawing method receives.
      RecordSource.NotifyFieldsChanged(firstText, secondText, thirdText)

      _pageRecordCount += 1

      ' Outside group-by, the first record draws without PDFNewPage and each later one opens a
      ' page. In group-by with 3 rows, the count runs 1, 2, 3, and the fourth record reaches 4,
      ' opens a page and resets to 1.
      If Not _isGroupByMode And _pageRecordCount > 1 Then
        PdfDocument.PDFNewPage()
      ElseIf _isGroupByMode Then
        _pageCount += 1
        If _pageCount = GetRowsPerPage() + 1 Then
          PdfDocument.PDFNewPage()
          _pageCount = 1
        End If
      End If

      ' Detail mode takes precedence when group-by mode is also set; the feature flag then picks
      ' DrawSlip or DrawLabel.
      If _isDetailMode Then
        If AppSession.Session.FeatureFlags.myk() Then
          result = DrawSlip(firstText, secondText, thirdText)
        Else
          result = DrawLabel(firstText, secondText, thirdText)
        End If
      ElseIf _isGroupByMode Then
        result = DrawBankSlip(firstText, secondText, thirdText)
      Else
        result = RenderReceipt(firstText, secondText, thirdText)
      End If

      ' Outside group-by, each record ends its page. With 3 rows, records 1 and 2 leave the page
      ' open and record 3 ends it; finishDocument ends a partly filled page.
      If Not _isGroupByMode OrElse finishDocument OrElse _pageCount = GetRowsPerPage() Then
        PdfDocument.PDFEndPage()
      End If

      If finishDocument Then
        ' Replaces the True set in InitializeDocument, so the caller decides whether the finished
        ' PDF is shown.
        PdfDocument.PDFView = showPdf
        PdfDocument.PDFEndDoc()
      End If
    End If

    Return result
  End Function

#End Region

#Region " Procedures Públicas "
  ''' <summary>
  ''' Can be called again to start a new document: it replaces the PDF object, takes a new file
  ''' name, clears the error flag and both counters, and clears the record.
  ''' </summary>
  Public Sub InitializeDocument()
    'Cria um objeto PDFCreator
    PdfDocument = Nothing
    PdfDocument = New PDFCreator

    'Define o nome do arquivo destino do relatório PDF
    Dim NovoArquivo As String = NORRARA.Arquivos.RetornaNovoArquivoTemp( _
                                  "PDF", ".pdf", False, String.Empty)

    ' Keeps requesting temporary names until one does not already exist on disk.
    While NORRARA.Arquivos.ArquivoExiste(NovoArquivo, False)
      NovoArquivo = NORRARA.Arquivos.RetornaNovoArquivoTemp( _
                      "PDF", _
                      ".pdf", _
                      False, _
                      String.Empty)
    End While

    Me.PdfDocument.FileName = NovoArquivo
    ' Read back from the PDF object, so GetFileName returns the path the document actually uses.
    _fileName = PdfDocument.FileName

    'Define as configurações gerais do relatório PDF
    PdfDocument.PDFConfirm = False
    PdfDocument.PDFView = True
    PdfDocument.SetFormatPage(PDFCreator.PDFFormatPage.A4)
    PdfDocument.SetOrientation(PDFCreator.PDFOrientation.Portrait)
    PdfDocument.SetUnit(PDFCreator.PDFUnitStr.mm)
    PdfDocument.ZoomMode = PDFCreator.PDFZoomMode.Unknown
    PdfDocument.LayoutMode = PDFCreator.PDFLayoutMode.ContinuousPages
    PdfDocument.PDFUseOutlines = True
    PdfDocument.PDFUseThumbs = False
    PdfDocument.SetTextColor(0)           'preto
    PdfDocument.SetDrawColor(16777215)    'branco
    PdfDocument.SetLineColor(0)
    PdfDocument.SetAlignment(PDFCreator.PDFAlignValue.Left)
    PdfDocument.SetBorder(PDFCreator.PDFBorderValue.None)
    PdfDocument.SetLineWidth(0.1)
    PdfDocument.FillBackground = False
    PdfDocument.SetLineStyle(PDFCreator.PDFStyleLgn.Solid)
    PdfDocument.SetLineWidth(1)
    PdfDocument.SetMargins(0, 0, 0, 0)

    'Inicia a criação do arquivo PDF
    PdfDocument.PDFTitle = "QUADATRO"
    PdfDocument.PDFBeginDoc()

    ' The top-level "Sumário" entry is level 0; page bookmarks use level 1 and appear under it.
    PdfDocument.SetBookmark("Sumário", 0, 0)

    'Marca a primeira página no sumário
    AddBookmarkForPage()

    'Reinicia a indicação de erro
    _hasError = False

    'Contador de registros impressos
    _pageRecordCount = 0

    'Contador de registros da página reaproveitada
    _pageCount = 0

    Me.RecordSource.ClearRecord()
  End Sub


#End Region

End Class
