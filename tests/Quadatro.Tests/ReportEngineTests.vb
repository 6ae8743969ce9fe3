Imports System.Reflection
Imports Quadatro.Recursos

''' <summary>
''' 004's report engine, through the program's own classes. The tests begin behind the
''' licence check (its stand-in always refuses): they set up what the login would have set (the
''' session's database, a SQLite file made here with the rows of the report, the company's stored
''' values, the licence object with no licence restored, the user's profile and the progress
''' popup). Where a hidden string (StringResources placeholder) stops a job, the test shows how far
''' it got; the message boxes the program shows on the way are closed and kept (Caixas).
''' </summary>
Public Class ReportEngineTests

    Private ReadOnly saida As Abstractions.ITestOutputHelper

    Public Sub New(saida As Abstractions.ITestOutputHelper)
        Me.saida = saida
    End Sub

    ''' <summary>The session as the login leaves it, on a database holding the report's rows.</summary>
    Private Shared Function AbrirSessao() As String
        Dim arquivo As String = AbrirBancoDaSessao("g5")
        Dim db As NORRARA.Dados.BaseDadosX = CType(AppSession.GetDatabase(), NORRARA.Dados.BaseDadosX)
        Caixas(Sub()
                   AppSession.CurrentState.Issuer = New LicenseManager(db, AppSession.CurrentState.FieldValues)
                   AppSession.CurrentState.Logger = New AccessProfile(db, "g5", UserRole.Dba)
               End Sub)
        AppSession.ProgressPopup = New NORRARA.Visual.PopUpProgress()
        ' The rows the reports are built from.
        Dim rs As NORRARA.Dados.Recordset = Nothing
        db.TBExecutaSql("CREATE TABLE Produtos (Codigo VARCHAR(10), Descricao VARCHAR(40), Preco DOUBLE)", rs, "", False, "", False)
        db.TBExecutaSql("INSERT INTO Produtos VALUES ('P001', 'Parafuso sextavado', 12.5)", rs, "", False, "", False)
        db.TBExecutaSql("INSERT INTO Produtos VALUES ('P002', 'Porca borboleta', 3.25)", rs, "", False, "", False)
        db.TBExecutaSql("INSERT INTO Produtos VALUES ('P003', 'Arruela lisa', 0.4)", rs, "", False, "", False)
        Return arquivo
    End Function

    Private Shared Sub FecharSessao(arquivo As String)
        ' The windows the program left open (progress popup, previews) are closed, so that the next
        ' test class does not find them among its message boxes.
        For Each janela As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToList()
            Try : janela.Close() : janela.Dispose() : Catch : End Try
        Next
        FecharBancoDaSessao(arquivo)
        AppSession.ProgressPopup = Nothing
    End Sub

    Private Shared Function Linhas() As NORRARA.Dados.Recordset
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim erro As String = ""
        AppSession.GetDatabase().TBExecutaSql("SELECT Codigo, Descricao, Preco FROM Produtos ORDER BY Codigo", rs, erro, False, "", False)
        Assert.True(rs IsNot Nothing AndAlso rs.RecordCount = 3, erro)
        Return rs
    End Function

    Private Sub Mostra(vistas As List(Of String))
        For Each v In vistas : saida.WriteLine("box: " & v) : Next
    End Sub

    ''' <summary>
    ''' Build a report from rows written in the test, as text: ReportHelper.PrintRecordsetAsText lays
    ''' the rows out in fixed-width pages (for the screen and, with printer codes, for the printer).
    ''' </summary>
    <Fact>
    Public Sub ReportHelper_MontaORelatorioEmTexto()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim paginas() As String = Nothing
            Dim impressao() As String = Nothing
            Dim rs As NORRARA.Dados.Recordset = Linhas()
            Dim impressora As NORRARA.Impressao.TextPrinter = Nothing
            Dim erro As Exception = Nothing
            Mostra(Caixas(Sub()
                              Try
                                  ReportHelper.PrintRecordsetAsText("Produtos", "SELECT Codigo, Descricao, Preco FROM Produtos ORDER BY Codigo", Nothing, paginas, impressao,
                                                                    "Todos os produtos", True, False, 60, impressora, Nothing, False, rs, False, String.Empty)
                              Catch ex As Exception
                                  erro = ex
                              End Try
                          End Sub))
            Assert.Null(erro)
            Dim texto As String = String.Join(vbLf, paginas)
            saida.WriteLine(texto)
            Assert.Contains("P001", texto)
            Assert.Contains("Parafuso sextavado", texto)
            Assert.Contains("Arruela lisa", texto)
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The text report with line wrapping on, the last column's values as wide as its format: each
    ''' row keeps its whole last value.
    ''' </summary>
    <Fact>
    Public Sub ReportHelper_RelatorioEmTextoComQuebraMantemOFimDasLinhas()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim paginas() As String = Nothing
            Dim impressao() As String = Nothing
            Dim rs As NORRARA.Dados.Recordset = Nothing
            AppSession.GetDatabase().TBExecutaSql("SELECT Descricao, Codigo FROM Produtos ORDER BY Codigo", rs, "", False, "", False)
            Dim impressora As NORRARA.Impressao.TextPrinter = Nothing
            Caixas(Sub() ReportHelper.PrintRecordsetAsText("Produtos", "SELECT Descricao, Codigo FROM Produtos ORDER BY Codigo", {New String("@"c, 20), "@@@@"}, paginas, impressao,
                                                           "Todos os produtos", True, True, 60, impressora, Nothing, False, rs, False, String.Empty))
            Dim texto As String = String.Join(vbLf, paginas)
            saida.WriteLine(texto)
            Assert.Contains("P001", texto)
            Assert.Contains("P002", texto)
            Assert.Contains("P003", texto)
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The same rows as HTML: ReportHelper.PrintRecordsetAsHtml runs the query and writes one paged
    ''' table.
    ''' </summary>
    <Fact>
    Public Sub ReportHelper_MontaORelatorioEmHtml()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim html As String = String.Empty
            Dim erro As Exception = Nothing
            Mostra(Caixas(Sub()
                              Try
                                  ReportHelper.PrintRecordsetAsHtml("Produtos", "SELECT Codigo, Descricao, Preco FROM Produtos ORDER BY Codigo", Nothing, html,
                                                                    "Todos os produtos", True, 0, False, True, False, 10, 0, Nothing, "Produtos", String.Empty)
                              Catch ex As Exception
                                  erro = ex
                              End Try
                          End Sub))
            saida.WriteLine(html)
            Assert.Null(erro)
            Assert.Contains("P002", html)
            Assert.Contains("Porca borboleta", html)
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The same rows as PDF: ReportHelper.ExportRecordsetPdf runs the query, fills a sheet and
    ''' would save it as PDF in a new temporary file (then ask the system to open it).
    ''' </summary>
    <Fact>
    Public Sub ReportHelper_ExportaORelatorioEmPdf()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim erro As Exception = Nothing
            Dim vistas As List(Of String) = CaixasTudo(Sub()
                                                           Try
                                                               ReportHelper.ExportRecordsetPdf("Produtos", "SELECT Codigo, Descricao, Preco FROM Produtos ORDER BY Codigo", Nothing, "Todos os produtos",
                                                                                               True, 0, False, True, False, 0, 10, Nothing, String.Empty, String.Empty)
                                                           Catch ex As Exception
                                                               erro = ex
                                                           End Try
                                                       End Sub)
            Mostra(vistas)
            Assert.Null(erro)
            ' The query runs and the sheet is filled, but the sheet's column letters are hidden
            ' strings: the first cell reference the export builds ("#1276679631" & row) is refused
            ' by the sheet, the error box shows it and no PDF is written. That is as far as the job
            ' gets here.
            Assert.Contains(vistas, Function(v) v.Contains("Invalid CellReference: #1276679631"))
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The rows through a report layout: PdfReportBuilder.RenderRecordsetToPdf draws each row in a
    ''' cell of the layout (here two text items, one the product's code and the other its
    ''' description) and writes the PDF file.
    ''' </summary>
    <Fact>
    Public Sub PdfReportBuilder_DesenhaAsLinhasNumPdf()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim modelo As New HtmlRecord With {.Height = 5, .Width = 5, .Left = 90, .Top = 20, .Bottom = 4, .Right = 2, .Rows = 2, .Depth = 10, .Columns = 0, .Spacing = 0, .Padding = 0}
            modelo.Items = New List(Of RecordState)
            modelo.Items.Add(New RecordState With {.Title = "Codigo", .Width = 2, .Height = 2, .Label = "arial", .Count = 10, .Kind = RecordState.RecordKind.Texto, .Selected = True})
            modelo.Items.Add(New RecordState With {.Title = "Descricao", .Width = 2, .Height = 8, .Label = "arial", .Count = 10, .Kind = RecordState.RecordKind.Texto, .Selected = True})
            Dim construtor As New PdfReportBuilder()
            Dim pdf As String = construtor.ExposeCreator().FileName
            Dim feito As Boolean = False
            Dim erro As Exception = Nothing
            Mostra(Caixas(Sub()
                              Try
                                  feito = construtor.RenderRecordsetToPdf(modelo, Linhas(), True, False, 0, 1, 0, False)
                              Catch ex As Exception
                                  erro = ex
                              End Try
                          End Sub))
            saida.WriteLine("pdf " & pdf & " done " & feito & " starts with %PDF: " & EPdf(pdf))
            Assert.Null(erro)
            Assert.True(feito)
            Assert.True(File.Exists(pdf))
            ' The rows reach the page streams. The PDF syntax itself (header, object and operator
            ' keywords) comes from 001's PDFCreator as hidden strings (StringLookup.nw), so the file
            ' begins with a placeholder instead of %PDF: that is as far as the job gets here.
            Dim conteudo As String = File.ReadAllText(pdf, System.Text.Encoding.GetEncoding(28591))
            Assert.Contains("Parafuso sextavado", conteudo)
            Assert.Contains("P003", conteudo)
            Try : File.Delete(pdf) : Catch : End Try
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' A positive record limit below the rows' count: only that many rows are drawn (limit 1: the
    ''' first product reaches the PDF, the other two don't).
    ''' </summary>
    <Fact>
    Public Sub PdfReportBuilder_DesenhaSoAteOLimiteDeRegistros()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim modelo As New HtmlRecord With {.Height = 5, .Width = 5, .Left = 90, .Top = 20, .Bottom = 4, .Right = 2, .Rows = 2, .Depth = 10, .Columns = 0, .Spacing = 0, .Padding = 0}
            modelo.Items = New List(Of RecordState)
            modelo.Items.Add(New RecordState With {.Title = "Codigo", .Width = 2, .Height = 2, .Label = "arial", .Count = 10, .Kind = RecordState.RecordKind.Texto, .Selected = True})
            Dim construtor As New PdfReportBuilder()
            Dim pdf As String = construtor.ExposeCreator().FileName
            Dim feito As Boolean = False
            Mostra(Caixas(Sub() feito = construtor.RenderRecordsetToPdf(modelo, Linhas(), True, False, 0, 1, 1, False)))
            Assert.True(feito)
            Dim conteudo As String = File.ReadAllText(pdf, System.Text.Encoding.GetEncoding(28591))
            Assert.Contains("P001", conteudo)
            Assert.DoesNotContain("P002", conteudo)
            Assert.DoesNotContain("P003", conteudo)
            Try : File.Delete(pdf) : Catch : End Try
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>Like Caixas, but keeps every text of each window (also those inside panels).</summary>
    Private Shared Function CaixasTudo(acao As Action) As List(Of String)
        Dim vistas As New List(Of String)
        Dim textos As Func(Of System.Windows.Forms.Control, String) = Nothing
        textos = Function(c) c.Text & String.Concat(c.Controls.Cast(Of System.Windows.Forms.Control)().Select(Function(f) " | " & textos(f)))
        Using relogio As New System.Windows.Forms.Timer() With {.Interval = 100}
            AddHandler relogio.Tick,
                Sub()
                    For Each janela As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToList()
                        ' Mono's message box draws its text itself: it is kept in a private field.
                        Dim campo As FieldInfo = janela.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        vistas.Add(textos(janela) & If(campo Is Nothing, "", " | " & CStr(campo.GetValue(janela))))
                        janela.Close()
                    Next
                End Sub
            relogio.Start()
            acao()
            relogio.Stop()
        End Using
        Return vistas
    End Function

    ''' <summary>
    ''' A report of an order from the session's database: ReportBuilder3.BuildHtmlReport2 reads the
    ''' order and its items with its own SQL. That SQL is a hidden string, so the query is refused
    ''' (the database shows the error) and the builder gives back an empty report: as far as the
    ''' job gets here.
    ''' </summary>
    <Fact>
    Public Sub ReportBuilder3_PedidoEmHtmlParaNaConsultaOculta()
        Dim arquivo As String = AbrirSessao()
        Try
            AppSession.DefaultPrinter = NORRARA.Impressao.Printer.GetDefaultWindowsPrinter
            Dim construtor As ReportBuilder3 = Nothing
            Dim html As String = Nothing
            Dim erro As Exception = Nothing
            Dim vistas As List(Of String) = CaixasTudo(Sub()
                                                           Try
                                                               construtor = New ReportBuilder3()
                                                               html = construtor.BuildHtmlReport2("01", 1)
                                                           Catch ex As Exception
                                                               erro = ex
                                                           End Try
                                                       End Sub)
            Mostra(vistas)
            saida.WriteLine("html: [" & html & "]" & If(erro Is Nothing, "", " " & erro.ToString()))
            Assert.Null(erro)
            Assert.NotNull(construtor)
            Assert.Equal(String.Empty, html)
            Assert.Contains(vistas, Function(v) v.Contains("#1276333467"))
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The layout editor of the report engine: ReportEngine opens, makes a new layout (Initialize)
    ''' and looks for the stored layout of a name among the attachments. The attachment query is a
    ''' hidden string, so no stored layout is found (LoadModel gives False).
    ''' </summary>
    <Fact>
    Public Sub ReportEngine_AbreOEditorENaoAchaOModeloGuardado()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim editor As ReportEngine = Nothing
            Dim achou As Boolean = True
            Dim erro As Exception = Nothing
            Dim vistas As List(Of String) = CaixasTudo(Sub()
                                                           Try
                                                               editor = New ReportEngine()
                                                               editor.Initialize(True)
                                                               achou = editor.LoadModel("Etiqueta", 1, "Produtos")
                                                           Catch ex As Exception
                                                               erro = ex
                                                           End Try
                                                       End Sub)
            Mostra(vistas)
            saida.WriteLine("found " & achou & If(erro Is Nothing, "", " " & erro.ToString()))
            Assert.Null(erro)
            Assert.False(achou)
            Assert.EndsWith("(Produtos)", editor.Text)
            editor.Dispose()
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The styles of a label in the layout editor: a new label (the add button) is made italic and
    ''' then bold with the style boxes; each box changes only its own style, so the label is both.
    ''' </summary>
    <Fact>
    Public Sub ReportEngine_NegritoMantemOItalicoDaEtiqueta()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim editor As ReportEngine = Nothing
            Dim erro As Exception = Nothing
            Dim vistas As List(Of String) = CaixasTudo(Sub()
                                                           Try
                                                               editor = New ReportEngine()
                                                               editor.Initialize(True)
                                                               GetType(ReportEngine).GetMethod("addLabelButton_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(editor, New Object() {editor.addLabelButton, EventArgs.Empty})
                                                               editor.italicCheckBox.Checked = True
                                                               editor.boldCheckBox.Checked = True
                                                           Catch ex As Exception
                                                               erro = ex
                                                           End Try
                                                       End Sub)
            Mostra(vistas)
            Assert.Null(erro)
            Dim etiqueta As System.Windows.Forms.Label = editor.labelPanel.Controls.OfType(Of System.Windows.Forms.Label)().Single()
            saida.WriteLine("font: " & etiqueta.Font.ToString())
            Assert.True(etiqueta.Font.Italic)
            Assert.True(etiqueta.Font.Bold)
            editor.Dispose()
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The paper of the layout editor: choosing the letter paper ("Papel Carta") builds that
    ''' paper's field select (its code 2), not the first paper's.
    ''' </summary>
    <Fact>
    Public Sub ReportEngine_PapelEscolhidoMudaOSelect()
        Dim arquivo As String = AbrirSessao()
        Try
            Dim editor As ReportEngine = Nothing
            Dim erro As Exception = Nothing
            Dim vistas As List(Of String) = CaixasTudo(Sub()
                                                           Try
                                                               editor = New ReportEngine()
                                                               editor.Initialize(True)
                                                               editor.paperSizeCombo.SelectedIndex = editor.paperSizeCombo.Items.Cast(Of Object)().ToList().FindIndex(Function(i) CStr(i).Contains("Carta"))
                                                           Catch ex As Exception
                                                               erro = ex
                                                           End Try
                                                       End Sub)
            Mostra(vistas)
            Assert.Null(erro)
            Dim selecao As String = CStr(GetType(ReportEngine).GetField("strSelectEtiqueta", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(editor))
            saida.WriteLine("paper: " & editor.paperSizeCombo.Text & " select: " & selecao)
            Assert.Contains("Renomeação", selecao)
            editor.Dispose()
        Finally
            FecharSessao(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' The report file of an export: ReportFileWriter opens the file, writes a line and closes it;
    ''' after the close it no longer says that a file is open.
    ''' </summary>
    <Fact>
    Public Sub ReportFileWriter_FechadoNaoFicaAberto()
        Dim caminho As String = Path.Combine(Path.GetTempPath(), "g5-" & Guid.NewGuid().ToString("N") & ".txt")
        Try
            Dim escritor As New ReportFileWriter()
            Dim erro As String = ""
            escritor.SetFilePath(caminho)
            Assert.True(escritor.TryOpenFile(erro), erro)
            escritor.WriteLine("Linha do arquivo")
            escritor.CloseFile()
            Assert.False(escritor.IsFileOpen())
            Assert.Equal("Linha do arquivo", File.ReadAllText(caminho).TrimEnd())
        Finally
            Try : File.Delete(caminho) : Catch : End Try
        End Try
    End Sub

    ' ---- The report screens (ReportForm*, ReportGridForm2), opened as the program opens them.

    ''' <summary>
    ''' The session for the screens: as AbrirSessao, with the built-in administrator and the licence a
    ''' restored activation would hold (edition Basica, which the catalogue asks of these screens: the
    ''' test sets what the login would have set; the program itself has no way around the check), so
    ''' the dispatch lets the screen open.
    ''' </summary>
    Private Shared Function AbrirSessaoTelas(Optional edicao As NORRARA.Licencas.Lorrania.EdicoesQuadatro = NORRARA.Licencas.Lorrania.EdicoesQuadatro.Basica) As String
        Return AbrirSessaoLicenciada("g5", edicao)
    End Function

    Private Shared Sub FecharTelas(arquivo As String)
        For Each janela As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToList()
            Try : janela.Close() : Catch : End Try
        Next
        FecharSessao(arquivo)
    End Sub

    ''' <summary>
    ''' Like Caixas, but the screens of the given types stay open; exceptions raised in the screens'
    ''' events are kept.
    ''' </summary>
    Private Shared Function CaixasMenos(acao As Action, erros As List(Of Exception), ParamArray manter As Type()) As List(Of String)
        Dim vistas As New List(Of String)
        Dim aoErro As System.Threading.ThreadExceptionEventHandler = Sub(o, e) erros.Add(e.Exception)
        AddHandler System.Windows.Forms.Application.ThreadException, aoErro
        Using relogio As New System.Windows.Forms.Timer() With {.Interval = 100}
            AddHandler relogio.Tick,
                Sub()
                    For Each janela As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToList()
                        If manter.Any(Function(t) t.IsInstanceOfType(janela)) Then Continue For
                        Dim texto As String = janela.GetType().Name & ": " & janela.Text
                        Dim pilha As New Stack(Of System.Windows.Forms.Control)(janela.Controls.Cast(Of System.Windows.Forms.Control)())
                        While pilha.Count > 0
                            Dim c As System.Windows.Forms.Control = pilha.Pop()
                            If c.Text <> "" Then texto &= " | " & c.Text
                            For Each f As System.Windows.Forms.Control In c.Controls : pilha.Push(f) : Next
                        End While
                        vistas.Add(texto)
                        janela.Close()
                    Next
                End Sub
            relogio.Start()
            Try
                acao()
            Catch ex As Exception
                erros.Add(ex)
            End Try
            System.Windows.Forms.Application.DoEvents()
            relogio.Stop()
        End Using
        RemoveHandler System.Windows.Forms.Application.ThreadException, aoErro
        Return vistas
    End Function

    Private Sub MostraErros(vistas As List(Of String), erros As List(Of Exception))
        Mostra(vistas)
        For Each e In erros
            saida.WriteLine("exception: " & e.GetType().Name & ": " & e.Message)
            saida.WriteLine(String.Join(vbLf, (If(e.StackTrace, "")).Split(CChar(vbLf)).Where(Function(l) l.Contains("Quadatro.Recursos")).Take(3)))
        Next
    End Sub

    ''' <summary>
    ''' ReportForm6 (the menu routines query) opens from the dispatch: FormStateHelpers.OpenScreenByCode
    ''' in query mode with its code (#1276646001, the code the main window's list gives it). The
    ''' administrator is let through and the screen is shown; its Load then stops where the query
    ''' screens stop: FormStateHelpers.ApplyQueryStatusStyle reaches the controls by hidden names
    ''' (#1276643883 ...), which no control has.
    ''' </summary>
    <Fact>
    Public Sub ReportForm6_AbrePeloDespacho()
        Dim arquivo As String = AbrirSessaoTelas()
        Try
            Dim aberta As Boolean = False
            Dim erros As New List(Of Exception)
            Dim vistas As List(Of String) = CaixasMenos(
                Sub()
                    FormStateHelpers.OpenScreenByCode(True, StringResources.GetCachedString(1276646001))
                    aberta = System.Windows.Forms.Application.OpenForms.OfType(Of ReportForm6)().Any(Function(f) f.Visible)
                End Sub, erros, GetType(ReportForm6))
            MostraErros(vistas, erros)
            saida.WriteLine("ReportForm6 shown: " & aberta)
            Assert.True(aberta)
            Assert.Contains(erros, Function(e) TypeOf e Is MissingMemberException AndAlso e.Message.Contains("#1276643883"))
        Finally
            FecharTelas(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' ReportForm7 (the system log and session reports) opens from the dispatch: OpenScreenByCode in
    ''' query mode with its code (#1276646485; the licence catalog gives it to edition 6 only).
    ''' </summary>
    <Fact>
    Public Sub ReportForm7_AbrePeloDespacho()
        ' The catalog gives this screen to one edition only (a special item of edition 6, Extintores).
        Dim arquivo As String = AbrirSessaoTelas(NORRARA.Licencas.Lorrania.EdicoesQuadatro.Extintores)
        Try
            Dim aberta As Boolean = False
            Dim erros As New List(Of Exception)
            Dim vistas As List(Of String) = CaixasMenos(
                Sub()
                    FormStateHelpers.OpenScreenByCode(True, StringResources.GetCachedString(1276646485))
                    aberta = System.Windows.Forms.Application.OpenForms.OfType(Of ReportForm7)().Any(Function(f) f.Visible)
                End Sub, erros, GetType(ReportForm7))
            MostraErros(vistas, erros)
            saida.WriteLine("ReportForm7 shown: " & aberta)
            Assert.True(aberta)
            ' Its Load stops at the same hidden control names as the other query screens.
            Assert.Contains(erros, Function(e) TypeOf e Is MissingMemberException AndAlso e.Message.Contains("#1276643883"))
        Finally
            FecharTelas(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' ReportForm7 with its second type ("Por Data Pre-definido") chosen and no line range typed:
    ''' the search asks for the line range instead of running the first type's system-log query.
    ''' </summary>
    <Fact>
    Public Sub ReportForm7_SegundoTipoPedeALinha()
        Dim arquivo As String = AbrirSessaoTelas(NORRARA.Licencas.Lorrania.EdicoesQuadatro.Extintores)
        Try
            Dim tela As ReportForm7 = Nothing
            Dim erros As New List(Of Exception)
            CaixasMenos(Sub()
                            FormStateHelpers.OpenScreenByCode(True, StringResources.GetCachedString(1276646485))
                            tela = System.Windows.Forms.Application.OpenForms.OfType(Of ReportForm7)().First()
                        End Sub, erros, GetType(ReportForm7))
            ' The type's handler stops at the hidden control names (as in the test above); the
            ' index is set by then.
            CaixasMenos(Sub() tela.ReportTypeCombo.SelectedIndex = 1, erros, GetType(ReportForm7))
            Dim vistas As List(Of String) = CaixasMenos(Sub() tela.RunReport(False), erros, GetType(ReportForm7))
            MostraErros(vistas, erros)
            Assert.Equal(1, tela.ReportTypeCombo.SelectedIndex)
            ' The warning that the line range is missing (OK only), not the error box of a query.
            Assert.DoesNotContain(vistas, Function(v) v.Contains("Erro"))
            Assert.Contains(vistas, Function(v) v.StartsWith("MessageBoxForm") AndAlso v.EndsWith("| OK"))
        Finally
            FecharTelas(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' ReportGridForm (the assets list) opens and colours the due dates: a row with no due date
    ''' shows no error and the list loads.
    ''' </summary>
    <Fact>
    Public Sub ReportGridForm_AtivoSemVencimento()
        Dim arquivo As String = AbrirSessaoTelas()
        Try
            Dim rs As NORRARA.Dados.Recordset = Nothing
            Dim db As NORRARA.Dados.BaseDadosX = CType(AppSession.GetDatabase(), NORRARA.Dados.BaseDadosX)
            AppSession.ProgressPopup = New NORRARA.Visual.PopUpProgress()
            db.TBExecutaSql("CREATE TABLE Ativos (Codigo INTEGER, Descricao VARCHAR(40), Situacao VARCHAR(4), Vencimento VARCHAR(10), Local VARCHAR(20), Horas DOUBLE)", rs, "", False, "", False)
            db.TBExecutaSql("INSERT INTO Ativos VALUES (1, 'Extintor da recepcao', 'pt', '', 'Recepcao', 1.5)", rs, "", False, "", False)
            db.TBExecutaSql("INSERT INTO Ativos VALUES (2, 'Extintor da garagem', 'pt', '01/01/2020', 'Garagem', 2)", rs, "", False, "", False)
            Dim tela As ReportGridForm = Nothing
            Dim erros As New List(Of Exception)
            Dim vistas As List(Of String) = CaixasMenos(
                Sub()
                    FormStateHelpers.ShowOrActivateForm(Quadatro.Recursos.My.MyProject.Forms.ReportGridForm, False, False, True, True, String.Empty, 0, System.Windows.Forms.DialogResult.None)
                    tela = System.Windows.Forms.Application.OpenForms.OfType(Of ReportGridForm)().FirstOrDefault()
                End Sub, erros, GetType(ReportGridForm))
            MostraErros(vistas, erros)
            Assert.NotNull(tela)
            Assert.Equal(2, tela.flexClientes.Rows)
            Assert.DoesNotContain(vistas, Function(v) v.Contains("Erro"))
        Finally
            FecharTelas(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' ReportForm8 (the payments/receipts reports and chart) opens from the dispatch: OpenScreenByCode
    ''' in query mode with its code (#1276643792).
    ''' </summary>
    <Fact>
    Public Sub ReportForm8_AbrePeloDespacho()
        Dim arquivo As String = AbrirSessaoTelas()
        Try
            Dim aberta As Boolean = False
            Dim erros As New List(Of Exception)
            Dim vistas As List(Of String) = CaixasMenos(
                Sub()
                    FormStateHelpers.OpenScreenByCode(True, StringResources.GetCachedString(1276643792))
                    aberta = System.Windows.Forms.Application.OpenForms.OfType(Of ReportForm8)().Any(Function(f) f.Visible)
                End Sub, erros, GetType(ReportForm8))
            MostraErros(vistas, erros)
            saida.WriteLine("ReportForm8 shown: " & aberta)
            Assert.True(aberta)
            ' Its Load stops at the same hidden control names as the other query screens.
            Assert.Contains(erros, Function(e) TypeOf e Is MissingMemberException AndAlso e.Message.Contains("#1276643883"))
        Finally
            FecharTelas(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' ReportForm4 (the cash-flow ledger) opens from the dispatch: OpenScreenByCode
    ''' in query mode with its code (#1276647012). The screen is shown; its Load shows an error box
    ''' on the way and Initialize stops with an index out of range (printed), before the grid's menus.
    ''' </summary>
    <Fact>
    Public Sub ReportForm4_AbrePeloDespacho()
        Dim arquivo As String = AbrirSessaoTelas()
        Try
            Dim aberta As Boolean = False
            Dim erros As New List(Of Exception)
            Dim vistas As List(Of String) = CaixasMenos(
                Sub()
                    FormStateHelpers.OpenScreenByCode(True, StringResources.GetCachedString(1276647012))
                    aberta = System.Windows.Forms.Application.OpenForms.OfType(Of ReportForm4)().Any(Function(f) f.Visible)
                End Sub, erros, GetType(ReportForm4))
            MostraErros(vistas, erros)
            saida.WriteLine("ReportForm4 shown: " & aberta)
            Assert.True(aberta)
        Finally
            FecharTelas(arquivo)
        End Try
    End Sub

    ''' <summary>
    ''' ReportForm2 (the stock and visit reports) opens from the dispatch: OpenScreenByCode
    ''' in query mode with its code (#1276646325). The screen is shown; its Load shows error boxes on
    ''' the way (its lists are read with hidden SQL).
    ''' </summary>
    <Fact>
    Public Sub ReportForm2_AbrePeloDespacho()
        Dim arquivo As String = AbrirSessaoTelas()
        Try
            Dim aberta As Boolean = False
            Dim erros As New List(Of Exception)
            Dim vistas As List(Of String) = CaixasMenos(
                Sub()
                    FormStateHelpers.OpenScreenByCode(True, StringResources.GetCachedString(1276646325))
                    aberta = System.Windows.Forms.Application.OpenForms.OfType(Of ReportForm2)().Any(Function(f) f.Visible)
                End Sub, erros, GetType(ReportForm2))
            MostraErros(vistas, erros)
            saida.WriteLine("ReportForm2 shown: " & aberta)
            Assert.True(aberta)
        Finally
            FecharTelas(arquivo)
        End Try
    End Sub

    '@@NEXT@@

    Private Shared Function EPdf(caminho As String) As Boolean
        Try
            Using f As New FileStream(caminho, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Dim b(3) As Byte
                Return f.Read(b, 0, 4) = 4 AndAlso System.Text.Encoding.ASCII.GetString(b) = "%PDF"
            End Using
        Catch
            Return False
        End Try
    End Function

End Class
