' Previews a report in one of two modes and passes it on to a printer, a temporary file or the
' mail form. In ModoTexto the report is a list of page strings in TablesTexts, shown one page at a
' time in RichTextBox, with first, previous, next and last navigation and a caret selection
' remembered for each page. In ModoPDF the report is one HTML string in DocumentText; it is
' written to a temporary .htm file, shown in wbBrowser, and PageCount stays at 1. Callers run
' Initialize to choose the mode and clear state, then fill content through LoadContent or
' AddContent, and ShowPage redraws the view. Most methods branch on PrintMode, so content added
' under one mode is not shown by the other.
Imports QUAVOTRA.Visual
Imports NORRARA
Imports NORRARA.Arquivos
Imports NORRARA.Dados
Imports NORRARA.Formatacao

Public NotInheritable Class ReportPreviewForm
    Public Copies As Integer = 0
    ''' <summary>
    ''' Empty until the first ModoPDF ShowPage call. After that it holds the file that wbBrowser was
    ''' last told to open.
    ''' </summary>
    Private CaminhoHtml As String = String.Empty
    Public ContentLines As Array
    ''' <summary>
    ''' In ModoTexto this is the number of used entries in TablesTexts. In ModoPDF it is set to 1
    ''' whenever content is loaded or added. The file-writing helpers show a message and return an
    ''' empty path when it is 0 or less.
    ''' </summary>
    Public PageCount As Integer = 0
    ''' <summary>
    ''' Zero-based index of the shown page. MudarPaginaTexto displays it plus one.
    ''' </summary>
    Public CurrentPage As Integer = 0
    Private PrintMode As ModosImpressao
    Public ReportName As String = String.Empty
    Private Subtitle As String
    ''' <summary>
    ''' ModoPDF content. LoadContent passes it to ReportFormatting.BuildHtmlPagedTable, and
    ''' AddObjectTexto appends to it.
    ''' </summary>
    Private DocumentText As String
    ''' <summary>
    ''' ModoTexto pages: one string per page, indexed by page number and parallel to TablesTitles.
    ''' </summary>
    Private TablesTexts() As String
    ''' <summary>
    ''' The title for each page. cmdImprimir_Click prints these entries, not TablesTexts.
    ''' </summary>
    Private TablesTitles() As String
    ''' <summary>
    ''' Caret start and length for each page. Tables_Navigate saves them and MudarPaginaHTML
    ''' restores them. CriarVetoresPosSelecaoHTML sizes them one slot beyond PageCount.
    ''' </summary>
    Private TablesCurrentSelStart() As Integer
    Private TablesCurrentSelLength() As Integer
    ''' <summary>
    ''' Set by wbBrowser_DocumentCompleted, cleared before each Navigate, and polled by Processar.
    ''' </summary>
    Private LoadWebDocument As Boolean = False
    ''' <summary>
    ''' Reset is called here before PrintMode is assigned, so its ShowPage(0) runs under the mode
    ''' from the previous use. When InicializarTextos is False, the old mode and the rest of the
    ''' state are kept, but the combo is still rebuilt.
    ''' </summary>
    Public Sub Initialize(Optional ByVal ModoImpressao As ModosImpressao = ModosImpressao.ModoTexto, Optional ByVal InicializarTextos As Boolean = True)
        AppRuntime.Config.ImpressaoEstaSendoExecutada = False
        RichTextBox.ReadOnly = True
        'Limpa os textos e arrays...
        Reset()
        'e o email...
        Dim _ExisteEmailDoUsuarioCadastrado As Boolean = Trim(AppRuntime.Config.CurrentUser.GetUserDataRow().SMTP) <> String.Empty And Trim(AppRuntime.Config.CurrentUser.GetUserDataRow().Senha) <> String.Empty And Trim(AppRuntime.Config.CurrentUser.GetUserDataRow().Email) <> String.Empty
        ' The menu shows if either the user's own SMTP, password and e-mail are all non-blank, or
        ' the general set of all three is. Only the general set changes the caption to the export
        ' wording.
        Dim _ExisteEmailGeralCadastrado As Boolean = Trim(AppRuntime.Config.CurrentUser.GetUserDataRow().Usuario_SMTP) <> String.Empty And Trim(AppRuntime.Config.CurrentUser.GetUserDataRow().Usuario_Senha) <> String.Empty And Trim(AppRuntime.Config.CurrentUser.GetUserDataRow().Usuario_Email) <> String.Empty
        EnviarPorEMailToolStripMenuItem.Visible = _ExisteEmailDoUsuarioCadastrado Or _ExisteEmailGeralCadastrado
        If _ExisteEmailGeralCadastrado Then
            EnviarPorEMailToolStripMenuItem.Text = "Exportar/Enviar por e-Mail"
        Else
            EnviarPorEMailToolStripMenuItem.Text = "Enviar por e-Mail"
        End If
        If InicializarTextos Then
            Reset()
            PrintMode = ModoImpressao
        End If
        'Combo do Modo de Visualizacao
        ToolComboBoxImpresora.Items.Clear()
        ' The combo entries are compared by index in crIniciarVisualizadorDeTextos (index 1 =
        ' "HTML") and by text in crPrint. Changing their order or wording changes which file gets
        ' written.
        Select Case PrintMode
            Case ModosImpressao.ModoTexto
                ToolStripButton1.Visible = True
                ToolStripButton2.Visible = True
                ToolStripButton3.Visible = True
                ToolStripButton4.Visible = True
                ToolStripSeparator1.Visible = True
                ToolStripSeparator5.Visible = True
                ToolStripLabel6.Visible = True
                RichTextBox.Visible = True
                wbBrowser.Visible = False
                ToolComboBoxImpresora.Items.Add("Relatório")
                ToolComboBoxImpresora.Items.Add("HTML")
            Case ModosImpressao.ModoPDF
                ToolStripButton1.Visible = False
                ToolStripButton2.Visible = False
                ToolStripButton3.Visible = False
                ToolStripButton4.Visible = False
                ToolStripSeparator1.Visible = False
                ToolStripSeparator5.Visible = False
                ToolStripLabel6.Visible = False
                RichTextBox.Visible = False
                wbBrowser.Visible = True
                ToolComboBoxImpresora.Items.Add("Adobe Reader/Acrobat Reader")
                ToolComboBoxImpresora.Items.Add("Internet Explorer")
                ' Listed only when GetFileWindowsInstalled finds its executable, because crPrint
                ' later runs that same path.
                If GetFileWindowsInstalled() <> String.Empty Then
                    ToolComboBoxImpresora.Items.Add("Microsoft Print to PDF (C/ Windows 10)")
                End If
                ToolComboBoxImpresora.Items.Add("Microsoft Word")
        End Select
        ' Selecting index 0 makes "Relatório" the default in text mode and "Adobe Reader/Acrobat
        ' Reader" the default in PDF mode.
        If ToolComboBoxImpresora.Items.Count > 0 Then _
            ToolComboBoxImpresora.SelectedIndex = 0
    End Sub
    Private Sub VisualizarToolStripButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImprimir.Click
        Select Case PrintMode
            Case ModosImpressao.ModoTexto
                crIniciarVisualizadorDeTextos(False)
            Case ModosImpressao.ModoPDF
                crPrint(False)
        End Select
    End Sub
    ''' <summary>
    ''' Writes all pages as one text file and, unless Imprimir is True, opens it with its associated
    ''' program. Pages are joined with vbNewLine, so pages "A" and "B" become "A", a line break,
    ''' then "B". The file is Text.txt when the combo's "HTML" entry is selected and Print.txt
    ''' otherwise. The return value is the path, or an empty string if nothing could be written.
    ''' </summary>
    Private Function crIniciarVisualizadorDeTextos(ByVal Imprimir As Boolean) As String
        If PageCount <= 0 Then
            Geral.MsgBox("Não há documentos para imprimir.", MsgBoxStyle.Exclamation, String.Empty)
            Return String.Empty
        End If
        Dim _FileText As String = Join(TablesTexts, vbNewLine)
        Dim _Caminho As String
        If Imprimir Then
            _Caminho = RetornaPastaTemp("VendasAssistidasPlus") & "Print.txt"
        Else
            If ToolComboBoxImpresora.SelectedIndex = 1 Then
                _Caminho = RetornaPastaTemp("VendasAssistidasPlus") & "Text.txt"
            Else
                _Caminho = RetornaPastaTemp("VendasAssistidasPlus") & "Print.txt"
            End If
        End If
        GravarArquivoTexto(_Caminho, _FileText, False, True, Nothing, String.Empty)
        ' GravarArquivoTexto's result is not checked. Success is judged only by whether the file
        ' now exists.
        If Not ArquivoExiste(_Caminho, False) Then
            Geral.MsgBox("Ocorreu um erro ao salvar o arquivo temporário para impressão.", MsgBoxStyle.Exclamation, String.Empty)
            _Caminho = String.Empty
        Else
            If Not Imprimir Then
                Geral.ExecutarCMD(_Caminho, String.Empty, False, True)
            End If
        End If
        Return _Caminho
    End Function
    ''' <summary>
    ''' Builds the same joined text as crIniciarVisualizadorDeTextos but does not open it.
    ''' ShowPreviewDialog uses the returned path as the mail attachment in text mode.
    ''' </summary>
    Private Function IniciarVisualizadorHTML() As String
        If PageCount <= 0 Then
            Geral.MsgBox("Não há documentos para imprimir.", MsgBoxStyle.Exclamation, String.Empty)
            Return String.Empty
        End If
        Dim _FileText As String = Join(TablesTexts, vbNewLine)
        Dim _Caminho As String
        ' An empty ReportName, or one that contains "InternetUrl" in any case, gives
        ' "ReportOutput.txt". Any other name is passed through Tira_Simbolos and then Tira_Acentos
        ' before ".txt" is added.
        Dim _Name As String = If(ReportName.Equals(String.Empty) OrElse ReportName.IndexOf("InternetUrl", StringComparison.OrdinalIgnoreCase) >= 0, "ReportOutput", Tira_Acentos(Tira_Simbolos(ReportName, False, False, True, String.Empty, False, False, True, False))) & ".txt"
        _Caminho = RetornaPastaTemp("VendasAssistidasPlus") & _Name
        GravarArquivoTexto(_Caminho, _FileText, False, True, Nothing, String.Empty)
        If Not ArquivoExiste(RetornaPastaTemp("VendasAssistidasPlus") & _Name, False) Then
            Geral.MsgBox("Ocorreu um erro ao salvar o arquivo temporário """ & _Name & """.", MsgBoxStyle.Exclamation, String.Empty)
            Return String.Empty
        Else
            Return RetornaPastaTemp("VendasAssistidasPlus") & _Name
        End If
    End Function
    ''' <summary>
    ''' The attachment is built according to the mode. If there are no pages, the helper shows its
    ''' message and returns an empty string, and the mail dialog still opens with that empty path.
    ''' Email is passed only to SetAuthenticated.
    ''' </summary>
    Public Sub ShowPreviewDialog(ByVal Email As Boolean, ByVal Assunto As String)
        Dim _ReportPath As String = String.Empty
        Select Case PrintMode
            Case ModosImpressao.ModoTexto
                _ReportPath = IniciarVisualizadorHTML()
            Case ModosImpressao.ModoPDF
                _ReportPath = VisualizarHTML()
        End Select
        ' The form is hidden and re-initialised before it is filled, so entries from an earlier
        ' use are cleared first.
        MailSenderForm.Hide()
        MailSenderForm.Initialize(True)
        With MailSenderForm
            .FillEntryFromCode(Copies)
            If Trim(Assunto) <> String.Empty Then .AddEntryValue(Assunto)
            ' This comparison ignores case, as do the file-name rules in IniciarVisualizadorHTML and
            ' VisualizarHTML.
            If ReportName.Equals("InternetURL", StringComparison.InvariantCultureIgnoreCase) Then
                .SetToAddress("Internet Explorer")
            Else
                .SetToAddress(If(ReportName = String.Empty, "Relatório", ReportName))
            End If
            .SetCcAddress("Relatório")
            .SetAttachmentPaths(_ReportPath)
            .SetAuthenticated(Email)
            .ShowDialog()
        End With
    End Sub
    Private Sub PrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        ' Short-circuit: in ModoPDF the printer is never selected here, because the browser's
        ' print dialog chooses it. In ModoTexto printing goes ahead only if SelectPrinter2
        ' succeeds.
        If PrintMode = ModosImpressao.ModoPDF OrElse NORRARA.Impressao.Printer.SelectPrinter2(AppRuntime.DefaultPrinter) Then
            PrintDocument()
        End If
    End Sub
    ''' <summary>
    ''' Disables the form and shows a wait cursor for the whole print, then restores both. The flag
    ''' is only cleared again by Initialize.
    ''' </summary>
    Public Sub PrintDocument()
        AppRuntime.Config.ImpressaoEstaSendoExecutada = True
        NORRARA.Visual.WinForms.Base.AtualizaCursor(Cursors.WaitCursor)
        Me.Enabled = False
        Select Case PrintMode
            Case ModosImpressao.ModoTexto
                cmdImprimir_Click()
            Case ModosImpressao.ModoPDF
                IniciarVisualizacaoOriginal()
        End Select
        NORRARA.Visual.WinForms.Base.AtualizaCursor(Nothing)
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' Each entry of TablesTitles becomes one printed page in 7-point Courier New. AddObjectHTML
    ''' fills an entry with the page text itself when no title was given. If an exception occurs,
    ''' the form stays disabled here, and PrintDocument re-enables it after this returns.
    ''' </summary>
    Private Sub cmdImprimir_Click()
        Try
            Me.Enabled = False
            Dim frPrint As NORRARA.Impressao.SimplePrinter = New NORRARA.Impressao.SimplePrinter
            If frPrint.Printer.SelectPrinter(AppRuntime.DefaultPrinter, 1, False, False, String.Empty) Then
                For Each TableText As String In TablesTitles
                    frPrint.NewPage(TableText, New Font("Courier New", 7), KnownColor.Black)
                Next
                frPrint.Print()
            Else
                Geral.MsgBox("Não foi possível selecionar a impressora """ & AppRuntime.DefaultPrinter.Name & """.", MsgBoxStyle.Exclamation, String.Empty)
            End If
            frPrint = Nothing
            Me.Enabled = True
        Catch ex As Exception
            Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub
    ''' <summary>
    ''' In ModoTexto the caret of the page being left is saved before CurrentPage moves, so
    ''' returning to that page restores it. Moves are clamped: with PageCount 3 and CurrentPage 2,
    ''' "next" leaves it at 2, and "last" with 0 or 1 pages gives 0.
    ''' </summary>
    Private Sub Tables_Navigate(ByVal Movimento As BaseDadosX.MovimentosTabelas)
        If PrintMode = ModosImpressao.ModoTexto Then
            TablesCurrentSelStart(CurrentPage) = RichTextBox.SelectionStart
            TablesCurrentSelLength(CurrentPage) = RichTextBox.SelectionLength
        End If

        Select Case Movimento
            Case BaseDadosX.MovimentosTabelas.tcSelecionarPrimeiro
                CurrentPage = 0
            Case BaseDadosX.MovimentosTabelas.tcSelecionarAnterior
                If CurrentPage > 0 Then
                    CurrentPage -= 1
                End If
            Case BaseDadosX.MovimentosTabelas.tcSelecionarProximo
                If CurrentPage < PageCount - 1 And Not (PageCount = 1) Then
                    CurrentPage += 1
                End If
            Case BaseDadosX.MovimentosTabelas.tcSelecionarUltimo
                If PageCount <= 1 Then
                    CurrentPage = 0
                Else
                    CurrentPage = PageCount - 1
                End If
        End Select
        ShowPage(CurrentPage)
    End Sub
    ''' <summary>
    ''' The temporary .htm file is removed when the form closes, provided it still exists.
    ''' </summary>
    Private Sub frPrint_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        wbBrowser = Nothing
        If Trim(CaminhoHtml) <> String.Empty Then
            If ArquivoExiste(CaminhoHtml, False) Then
                ApagarArquivo(CaminhoHtml, False, False, String.Empty)
            End If
        End If
    End Sub
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        TeclaPressionada(e.KeyCode, e.Control)
    End Sub
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = QUAVOTRA.ResLib.AppResLib.RecIcone("Print")
    End Sub
    ''' <summary>
    ''' Each array is cut to a single element rather than emptied, so index 0 stays valid for the
    ''' ShowPage(0) call that follows. In text mode that call shows an empty page.
    ''' </summary>
    Public Sub Reset()
        'Limpa os textos
        DocumentText = String.Empty
        'Limpa as arrays
        ReDim TablesTexts(0)
        ReDim TablesTitles(0)
        ReDim TablesCurrentSelStart(0)
        ReDim TablesCurrentSelLength(0)
        'Numero de tabelas = 0
        PageCount = 0
        'A tabela selecionada...
        CurrentPage = 0
        'Mudar de pagina...
        ShowPage(0)
    End Sub
    ''' <summary>
    ''' In ModoPDF, every call rewrites and reloads the temporary HTML file through
    ''' IniciarVisualizador, whatever index is passed. The navigation buttons are enabled only when
    ''' there are at least two pages.
    ''' </summary>
    Public Sub ShowPage(ByRef SelectedIndex As Integer)
        Select Case PrintMode
            Case ModosImpressao.ModoTexto
                MudarPaginaHTML(SelectedIndex)
            Case ModosImpressao.ModoPDF
                IniciarVisualizador()
        End Select
        Dim _Habilitado As Boolean = PageCount > 1
        ToolStripButton1.Enabled = _Habilitado
        ToolStripButton2.Enabled = _Habilitado
        ToolStripButton3.Enabled = _Habilitado
        ToolStripButton4.Enabled = _Habilitado
        MudarPaginaTexto()
        CursorVisor()
    End Sub
    Private Sub MudarPaginaHTML(ByRef SelectedIndex As Integer)
        Try
            ' The text is cleared here, but the method then reads the arrays at SelectedIndex
            ' anyway. An index beyond their bounds raises an exception, which the Catch reports
            ' through Geral.ExibeErros.
            If PageCount < SelectedIndex Or PageCount <= 0 Then
                RichTextBox.Text = String.Empty
            End If
            CurrentPage = SelectedIndex
            RichTextBox.Text = TablesTexts(SelectedIndex)
            RichTextBox.SelectionStart = TablesCurrentSelStart(SelectedIndex)
            RichTextBox.SelectionLength = TablesCurrentSelLength(SelectedIndex)
        Catch ex As Exception
            Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub
    ''' <summary>
    ''' Texto is ByRef. In ModoPDF, a report title added after content already exists gets
    ''' "InternetURL" put in front of it, and the caller's variable is changed too. TextoTitulo is
    ''' used only in ModoTexto.
    ''' </summary>
    Public Sub AddContent(ByRef Texto As String, ByRef TextoTitulo As String, ByRef FinalizarPagina As Boolean, ByVal ReportTitle As Boolean)
        Select Case PrintMode
            Case ModosImpressao.ModoTexto
                AddObjectHTML(Texto, TextoTitulo, FinalizarPagina)
            Case ModosImpressao.ModoPDF
                If ReportTitle AndAlso DocumentText.Length > 0 Then Texto = "InternetURL" & Texto
                AddObjectTexto(Texto, FinalizarPagina)
        End Select
    End Sub
    ''' <summary>
    ''' Adds one page at the end. Starting from PageCount 0, it becomes 1 and the page is stored at
    ''' index 0, replacing the empty slot left by Reset. RefreshSelections then zeroes the saved
    ''' carets of every page, not just the new one.
    ''' </summary>
    Private Sub AddObjectHTML(ByRef Texto As String, ByRef TextoTitulo As String, ByRef FinalizarPagina As Boolean)
        Try
            PageCount += 1
            ReDim Preserve TablesTexts(PageCount - 1)
            ReDim Preserve TablesTitles(PageCount - 1)
            TablesTitles(PageCount - 1) = If(TextoTitulo = String.Empty, Texto, TextoTitulo)
            TablesTexts(PageCount - 1) = Texto
            RefreshSelections()
            If FinalizarPagina Then ShowPage(PageCount - 1)
        Catch ex As Exception
            Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub
    ''' <summary>
    ''' ModoPDF content has a single page, so every call appends to DocumentText and keeps PageCount
    ''' at 1. ShowPage then writes the whole document again.
    ''' </summary>
    Private Sub AddObjectTexto(ByRef Texto As String, ByRef FinalizarPagina As Boolean)
        Try
            PageCount = 1
            DocumentText += Texto
            If FinalizarPagina Then ShowPage(PageCount - 1)
        Catch ex As Exception
            Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub
    ''' <summary>
    ''' Only ModoTexto keeps per-page selections, so this does nothing in ModoPDF.
    ''' </summary>
    Public Sub RefreshSelections()
        Select Case PrintMode
            Case ModosImpressao.ModoTexto
                CriarVetoresPosSelecaoHTML()
        End Select
    End Sub
    ''' <summary>
    ''' Stores the title, subtitle and lines, then lets ReportFormatting build the pages for the
    ''' current mode. Nothing is redrawn here, so a later ShowPage call shows the loaded content.
    ''' The method returns False on every path. In ModoTexto the font size, grid, header, footer,
    ''' line-count and style arguments are not passed on, and Orientacao is reduced to a Boolean:
    ''' any non-zero value gives True.
    ''' </summary>
    Public Function LoadContent(ByRef Titulo As String, ByRef Subtitulo As String, ByRef Linhas() As String, ByRef Rodape As String, ByRef TamanhoFonte As Integer, ByRef ExibirGrade As Boolean, ByRef ExibirCabecalho As Boolean, ByRef ExibirRodape As Boolean, ByRef Orientacao As Short, ByRef LinhasPorPagina As Integer, ByVal Progresso As EventHandler(Of EventArgs), ByVal Estilo As String) As Boolean
        ReportName = Titulo
        Subtitle = Subtitulo
        ContentLines = Linhas
        Select Case PrintMode
            Case ModosImpressao.ModoTexto
                ReportFormatting.PrintTextRecordset(Titulo, Subtitulo, Linhas, TablesTexts, TablesTitles, Rodape, True, CBool(Orientacao), 0, Nothing, Progresso)
                ' The page count comes from TablesTexts after formatting: an upper bound of 4
                ' gives 5 pages.
                PageCount = UBound(TablesTexts) + 1
                RefreshSelections()
            Case ModosImpressao.ModoPDF
                ReportName = Titulo
                ReportFormatting.BuildHtmlPagedTable(Titulo, Subtitulo, Linhas, DocumentText, Rodape, True, CShort(TamanhoFonte), ExibirGrade, ExibirCabecalho, ExibirRodape, Orientacao, CShort(LinhasPorPagina), Progresso, Estilo)
                PageCount = 1
        End Select
        CurrentPage = 0
        Return False
    End Function
    ''' <summary>
    ''' ReDim to PageCount gives PageCount + 1 slots. With 3 pages, indexes 0 to 3 exist, so index 0
    ''' is still valid when PageCount is 0.
    ''' </summary>
    Private Sub CriarVetoresPosSelecaoHTML()
        Try
            ReDim TablesCurrentSelStart(PageCount)
            ReDim TablesCurrentSelLength(PageCount)
            For i As Integer = 0 To PageCount - 1
                TablesCurrentSelStart(i) = 0
                TablesCurrentSelLength(i) = 0
            Next
        Catch ex As Exception
            Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub
    ''' <summary>
    ''' Writes DocumentText to a file whose name depends on the combo entry, and the extension
    ''' decides which associated program ExecutarCMD opens. "Microsoft Word" writes Text.txt,
    ''' "Internet Explorer" writes the accented "Relatório.PDF", and every other entry writes
    ''' "Relatorio.PDF". With Email set, nothing is opened and the path is only returned.
    ''' </summary>
    Private Function crPrint(ByVal Email As Boolean) As String
        Dim newPath As String
        If PageCount <= 0 Then
            Geral.MsgBox("Não há documentos para imprimir.", MsgBoxStyle.Exclamation, String.Empty)
            Return String.Empty
        End If
        If Email Then
            newPath = RetornaPastaTemp("VendasAssistidasPlus") & "Relatorio.PDF"
        Else
            Select Case ToolComboBoxImpresora.Text
                Case "Microsoft Word"
                    newPath = RetornaPastaTemp("VendasAssistidasPlus") & "Text.txt"
                Case "Internet Explorer"
                    newPath = RetornaPastaTemp("VendasAssistidasPlus") & "Relatório.PDF"
                Case Else
                    newPath = RetornaPastaTemp("VendasAssistidasPlus") & "Relatorio.PDF"
            End Select
        End If
        GravarArquivoTexto(newPath, DocumentText, False, True, Nothing, String.Empty)
        If Not ArquivoExiste(newPath, False) Then
            Geral.MsgBox("Ocorreu um erro ao salvar o arquivo temporário para impressão.", MsgBoxStyle.Exclamation, String.Empty)
            newPath = String.Empty
        Else
            If Not Email Then
                If ToolComboBoxImpresora.Text = "Microsoft Print to PDF (C/ Windows 10)" Then
                    ' This option, listed only when GetFileWindowsInstalled finds a file, opens the
                    ' file as an argument to that executable. Other options open the file with its
                    ' associated program.
                    Geral.ExecutarCMD(GetFileWindowsInstalled(), newPath, False, True)
                Else
                    Geral.ExecutarCMD(newPath, String.Empty, False, True)
                End If
            End If
        End If
        Return newPath
    End Function
    ''' <summary>
    ''' Saves DocumentText as a UTF-8 .htm file in the temporary folder. The name follows the same
    ''' rule as IniciarVisualizadorHTML, so ReportName "InternetURL" gives "ReportOutput.htm".
    ''' ShowPreviewDialog attaches the returned path in ModoPDF.
    ''' </summary>
    Private Function VisualizarHTML() As String
        Dim _ArquivoSaida As String = String.Empty
        Dim _ArquivoEntrada As String = String.Empty
        If PageCount <= 0 Then
            Geral.MsgBox("Não há documentos para imprimir.", MsgBoxStyle.Exclamation, String.Empty)
            Return String.Empty
        End If
        _ArquivoSaida = DocumentText
        Dim _Name As String = If(ReportName.Equals(String.Empty) OrElse ReportName.IndexOf("InternetUrl", StringComparison.OrdinalIgnoreCase) >= 0, "ReportOutput", Tira_Acentos(Tira_Simbolos(ReportName, False, False, True, String.Empty, False, False, True, False))) & ".htm"
        GravarArquivoTexto(RetornaPastaTemp("VendasAssistidasPlus") & _Name, _ArquivoSaida, False, False, System.Text.Encoding.UTF8, String.Empty)
        If Not ArquivoExiste(RetornaPastaTemp("VendasAssistidasPlus") & _Name, False) Then
            Geral.MsgBox("Ocorreu um erro ao salvar o arquivo temporário """ & _Name & """.", MsgBoxStyle.Exclamation, String.Empty)
            Return String.Empty
        Else
            ' _ArquivoEntrada is still empty at this point, so the returned string is just the
            ' file path.
            Return RetornaPastaTemp("VendasAssistidasPlus") & _Name & If(_ArquivoEntrada = String.Empty, String.Empty, vbNewLine) & _ArquivoEntrada
        End If
    End Function
    ''' <summary>
    ''' Waits until the page from IniciarVisualizador has finished loading before opening the
    ''' browser's print dialog, so the dialog acts on the current document. It then waits again
    ''' while the browser is busy and brings the form back to the front.
    ''' </summary>
    Private Sub IniciarVisualizacaoOriginal()
        Processar()
        wbBrowser.ShowPrintDialog()
        While wbBrowser.IsBusy
            Application.DoEvents()
        End While
        If Me.Visible Then Me.BringToFront()
    End Sub
    Private Sub IniciarVisualizador()
        NORRARA.Visual.WinForms.Base.AtualizaCursor(Cursors.WaitCursor)
        CurrentPage = 0
        ' Cleared before Navigate so that Processar waits for this load's DocumentCompleted, not
        ' an earlier one.
        LoadWebDocument = False
        ' Each call deletes the previous temporary file, creates a new one and keeps its path.
        ' FormClosed deletes the path held in CaminhoHtml.
        If Trim(CaminhoHtml) <> String.Empty AndAlso ArquivoExiste(CaminhoHtml, False) Then
            ApagarArquivo(CaminhoHtml, False, False, String.Empty)
        End If
        ' RetornaNovoArquivoTemp supplies a new file for each call, so the file the browser had
        ' open is not overwritten in place.
        CaminhoHtml = RetornaNovoArquivoTemp("Relatorio", "htm", False, String.Empty)
        GravarArquivoTexto(CaminhoHtml, DocumentText, False, True, Nothing, String.Empty)
        wbBrowser.Navigate(New Uri(CaminhoHtml))
        ' Pumps messages until the browser is no longer busy, so the caller regains control only
        ' after navigation has settled.
        While wbBrowser.IsBusy
            Application.DoEvents()
        End While
        NORRARA.Visual.WinForms.Base.AtualizaCursor(Nothing)
    End Sub
    ''' <summary>
    ''' With CurrentPage 0 and PageCount 3, the label shows "Página: 1 de 3". After Reset it shows
    ''' "Página: 1 de 0".
    ''' </summary>
    Private Sub MudarPaginaTexto()
        ToolStripLabel5.Text = "Página: " & CurrentPage + 1 & " de " & PageCount
    End Sub
    ''' <summary>
    ''' Subtitle is also overwritten by every LoadContent call.
    ''' </summary>
    Public Function GetSubtitle() As String
        Return Subtitle
    End Function
    Public Sub SetSubtitle(ByVal Value As String)
        Subtitle = Value
    End Sub
    ''' <summary>
    ''' Opens the mail form with authentication on. The export item below opens the same form with
    ''' it off.
    ''' </summary>
    Private Sub EnviarPorEMailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnviarPorEMailToolStripMenuItem.Click
        ShowPreviewDialog(True, String.Empty)
    End Sub
    Private Sub ExportarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportarToolStripMenuItem.Click
        ShowPreviewDialog(False, String.Empty)
    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Tables_Navigate(BaseDadosX.MovimentosTabelas.tcSelecionarPrimeiro)
    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Tables_Navigate(BaseDadosX.MovimentosTabelas.tcSelecionarAnterior)
    End Sub
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Tables_Navigate(BaseDadosX.MovimentosTabelas.tcSelecionarProximo)
    End Sub
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Tables_Navigate(BaseDadosX.MovimentosTabelas.tcSelecionarUltimo)
    End Sub
    Private Sub RichTextBox_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox.SelectionChanged
        CursorVisor()
    End Sub
    ''' <summary>
    ''' The column is the caret's distance from the last line feed before it. In "ab", line feed,
    ''' "cd", with the caret before "d" (SelectionStart 4), InStrRev searching from 4 finds the line
    ''' feed at position 3, so the column is 4 - 3 + 1 = 2. With no earlier line feed, InStrRev
    ''' returns 0 and the column is SelectionStart + 1.
    ''' </summary>
    Private Sub CursorVisor()
        If PrintMode = ModosImpressao.ModoTexto Then
            Dim _Column As Integer
            If RichTextBox.SelectionStart <= 0 Then
                _Column = 1
            Else
                _Column = InStrRev(RichTextBox.Text, vbLf, RichTextBox.SelectionStart)
                _Column = RichTextBox.SelectionStart - _Column + 1
            End If
            ToolStripLabel6.Text = "Lin: " & RichTextBox.GetLineFromCharIndex(RichTextBox.SelectionStart) + 1 & " Col: " & _Column
        End If
    End Sub
    ''' <summary>
    ''' Despite its name, this handles key presses inside wbBrowser, so the shortcuts also work
    ''' while the browser has focus.
    ''' </summary>
    Private Sub RichTextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles wbBrowser.PreviewKeyDown
        TeclaPressionada(e.KeyCode, e.Control)
    End Sub
    Private Sub TeclaPressionada(ByVal Key As Keys, ByVal Control As Boolean)
        Select Case Key
            Case Keys.Escape
                Me.Close()
            Case Keys.F5
                If PrintMode = ModosImpressao.ModoPDF Then Exit Sub
                Tables_Navigate(BaseDadosX.MovimentosTabelas.tcSelecionarPrimeiro)
            Case Keys.F6
                If PrintMode = ModosImpressao.ModoPDF Then Exit Sub
                Tables_Navigate(BaseDadosX.MovimentosTabelas.tcSelecionarAnterior)
            Case Keys.F7
                If PrintMode = ModosImpressao.ModoPDF Then Exit Sub
                Tables_Navigate(BaseDadosX.MovimentosTabelas.tcSelecionarProximo)
            Case Keys.F8
                If PrintMode = ModosImpressao.ModoPDF Then Exit Sub
                Tables_Navigate(BaseDadosX.MovimentosTabelas.tcSelecionarUltimo)
            Case Keys.I
                If Control Then PrintButton_Click(Me, New System.EventArgs)
        End Select
    End Sub
    ''' <summary>
    ''' First waits while the browser is busy, then until DocumentCompleted has set LoadWebDocument.
    ''' It gives up after 60 seconds, so if a load never completes, the caller continues after about
    ''' a minute.
    ''' </summary>
    Private Sub Processar()
        While wbBrowser.IsBusy
            Application.DoEvents()
        End While
        Dim _Timer As New NORRARA.Timer
        While Not LoadWebDocument
            NORRARA.Visual.WinForms.Base.DoEvents()
            Application.DoEvents()
            If _Timer.ElapsedTime().TotalSeconds > 60 Then
                Exit While
            End If
        End While
        _Timer = Nothing
    End Sub
    ''' <summary>
    ''' Pumps pending messages before raising the flag, then releases the wait loop in Processar.
    ''' </summary>
    Private Sub wbBrowser_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbBrowser.DocumentCompleted
        NORRARA.Visual.WinForms.Base.DoEvents()
        Application.DoEvents()
        LoadWebDocument = True
    End Sub
    ''' <summary>
    ''' Searches a fixed set of folders for Office12's WINWORD.EXE and returns the first path that
    ''' exists. The Windows folders are built from the first three characters of
    ''' RetornaPastaWindows, so a path on drive C gives "C:\Windows\System32" and so on. If nothing
    ''' is found, or any call throws, it returns an empty string, and Initialize then leaves the
    ''' related combo entry out.
    ''' </summary>
    Private Function GetFileWindowsInstalled() As String
        Try
            Dim _Lista() As String = {RetornaPastaArquivosDeProgramas(False, False), Strings.Left(RetornaPastaWindows(), 3) & "Windows\System32", Strings.Left(RetornaPastaWindows(), 3) & "Windows\SysWow64", Strings.Left(RetornaPastaWindows(), 3) & "Windows\Sys64", Strings.Left(RetornaPastaWindows(), 3) & "Windows"}
            For Each _Pasta As String In _Lista
                Dim _Full As String = AdDirSep(_Pasta, False, String.Empty, False) & "Microsoft Office\Office12\WINWORD.EXE"
                If ArquivoExiste(_Full, False) Then Return _Full
            Next
            Return String.Empty
        Catch
            Return String.Empty
        End Try
    End Function
End Class
