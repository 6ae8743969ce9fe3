''' -----------------------------------------------------------------------------
''' <summary>
''' Visualiza impressão de dados no RichTextBox e Browser
''' </summary>
''' *****************************************************************************
Partial Public NotInheritable Class PrintPreviewForm : Inherits Form

#Region " Variáveis "

	Public CopyCount As Integer = 0
	Private _tempFileName As String = String.Empty	'Arquivo temporário exibido no browser
	Public Items As Array
	''' <summary>
	''' Page indexes run from 0 to _pageCount - 1.
	''' </summary>
	Public _pageCount As Integer = 0
	Public _currentPage As Integer = 0
	''' <summary>
	''' This changes only when Initialize is called with pblnCarregarAgora set to True.
	''' </summary>
	Private _printMode As NORRARA.Visual.ModosImpressao
	Public _documentTitle As String = String.Empty
	Private _documentSource As String
	Private _htmlText As String
	''' <summary>
	''' _pages holds display text and _printPages holds the text sent to the printer. Both hold one
	''' entry per page, at the same index.
	''' </summary>
	Private _pages() As String
	Private _printPages() As String
	''' <summary>
	''' These hold one slot more than the page count and are indexed by page.
	''' </summary>
	Private _selectionStarts() As Integer
	Private _selectionLengths() As Integer
	Private _navigationCompleted As Boolean = False

#End Region

#Region " Init "
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Inicializa form
	''' </summary>
	''' <param name="pimModoImpressao">Modo no qual exibir</param>
	''' <param name="pblnCarregarAgora">Reinicializa e aplica o modo de exibição</param>
	''' *****************************************************************************
	Public Sub Initialize(Optional ByVal pimModoImpressao As NORRARA.Visual.ModosImpressao = NORRARA.Visual.ModosImpressao.Texto, Optional ByVal pblnCarregarAgora As Boolean = True)

		' This clears the flag that PrintDocument leaves set.
		AppSession.Session.IsPrinting = False

		'Garante estado inicial sem texto
		'------------------------------------------------------------------------------
		TextViewer.ReadOnly = True

		'Garante estado inicial sem texto
		'------------------------------------------------------------------------------
		Me.ClearPages()

		'Configura SMTP
		'------------------------------------------------------------------------------
		Dim Usar_SMTP As Boolean = Trim(AppSession.Session.FeatureFlags.Params.SMTP) <> String.Empty And Trim(AppSession.Session.FeatureFlags.Params.Senha) <> String.Empty And Trim(AppSession.Session.FeatureFlags.Params.Email) <> String.Empty
		' A configuration counts only when all three of its fields are non-blank. The menu item
		' appears if either the global or the per-user set qualifies.
		Dim Usar_Share_SMTP As Boolean = Trim(AppSession.Session.FeatureFlags.Params.Usuario_SMTP) <> String.Empty And Trim(AppSession.Session.FeatureFlags.Params.Usuario_Senha) <> String.Empty And Trim(AppSession.Session.FeatureFlags.Params.Usuario_Email) <> String.Empty

		SendImageMenuItem.Visible = (Usar_SMTP Or Usar_Share_SMTP)

		'Verifica qual tipo de config SMTP é usado:
		'Se for a exclusiva para cada usuário ou a global (onde o usuário tem permissão de usar o smtp do admin)
		'------------------------------------------------------------------------------
		If Usar_Share_SMTP Then
			' When a per-user configuration exists, it decides the label even if the global one is
			' also complete.
			SendImageMenuItem.Text = "Enviar console de &visualização por E-mail"
		Else
			SendImageMenuItem.Text = "Enviar esse arquivo por E-&mail"
		End If

		'Reinicializa formulário
		'------------------------------------------------------------------------------
		If pblnCarregarAgora Then

			' This runs before _printMode is updated, so the UpdateNavigation inside ClearPages
			' still acts in the previous mode.
			ClearPages()

			'Modo de Exibição do Formulário
			'------------------------------------------------------------------------------
			_printMode = pimModoImpressao
		End If

		'Reseta opções
		'------------------------------------------------------------------------------
		ViewModeComboBox.Items.Clear()

		'Módulos da exibição
		'------------------------------------------------------------------------------
		Select Case _printMode

			'Texto (RichTextBox)
			'------------------------------------------------------------------------------
			Case NORRARA.Visual.ModosImpressao.Texto

				'Exibir controles auxiliares
				'Exibir o Control RichTextBox
				'Ocultar o Control Browser
				'------------------------------------------------------------------------------
				FirstButton.Visible = True
				Me.PreviousButton.Visible = True
				Me.NextButton.Visible = True
				Me.LastButton.Visible = True
				NavSeparator.Visible = True
				LineSeparator.Visible = True
				CursorLabel.Visible = True
				TextViewer.Visible = True
				PreviewBrowser.Visible = False

				'Alimenta opções
				'------------------------------------------------------------------------------
				ViewModeComboBox.Items.Add("Ajustar à janela...")
				ViewModeComboBox.Items.Add("Margens da imagem")

			'Somente Browser (HTML)
			'------------------------------------------------------------------------------
			Case NORRARA.Visual.ModosImpressao.HTML

				'Ocultar controles auxiliares
				'Ocultar o Control RichTextBox
				'Exibir o Control Browser
				'------------------------------------------------------------------------------
				FirstButton.Visible = False
				Me.PreviousButton.Visible = False
				Me.NextButton.Visible = False
				Me.LastButton.Visible = False
				NavSeparator.Visible = False
				LineSeparator.Visible = False
				CursorLabel.Visible = False
				TextViewer.Visible = False
				PreviewBrowser.Visible = True

				'Alimenta opções
				'------------------------------------------------------------------------------
				ViewModeComboBox.Items.Add("Ajustar à janela...")
				ViewModeComboBox.Items.Add("Margens da imagem")

				'Opção disponível somente se o Internet Explorer for encontrado
				'------------------------------------------------------------------------------
				If EncontrarPastaArquivosProgramas() <> String.Empty Then
					ViewModeComboBox.Items.Add("Arquivo: ")
				End If

				ViewModeComboBox.Items.Add("Ampliar em 100%")

		End Select

		'Seleciona o primeiro item se houver opções na combo
		'------------------------------------------------------------------------------
		If ViewModeComboBox.Items.Count > 0 Then

			'Seleciona o primeiro item
			'------------------------------------------------------------------------------
			ViewModeComboBox.SelectedIndex = 0

		End If

	End Sub

#End Region

#Region " Formulário "

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Abre o conteúdo em um arquivo externo, de acordo com o modo de exibição
	''' </summary>
	''' *****************************************************************************
	Private Sub OpenButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenButton.Click

		Select Case _printMode

			Case NORRARA.Visual.ModosImpressao.Texto

				' Only Texto and HTML modes open a file. The other modes do nothing.
				GravarArquivoTXT(False)

			Case NORRARA.Visual.ModosImpressao.HTML

				GravarArquivoHTML(False)

		End Select
	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Grava as páginas de texto em arquivo temporário e, se não for anexo, abre o arquivo
	''' </summary>
	''' <param name="pblnAnexo">True = apenas grava o arquivo</param>
	''' *****************************************************************************
	Private Function GravarArquivoTXT(ByVal pblnAnexo As Boolean) As String

		Dim sRetorno As String

		If _pageCount <= 0 Then

			NORRARA.Geral.MsgBox("Não há páginas para gravar.", MsgBoxStyle.Exclamation, String.Empty)
			sRetorno = String.Empty

		Else

			Dim sArquivo As String
			Dim sConteudo As String = Join(_pages, vbCrLf)

			If pblnAnexo Then
				' The attachment copy always uses the .txt name, whatever the combo shows.
				sArquivo = NORRARA.Arquivos.RetornaPastaTemp("Relatorios") & "Relatorio.txt"
			ElseIf ViewModeComboBox.SelectedIndex = 1 Then
				sArquivo = NORRARA.Arquivos.RetornaPastaTemp("Relatorios") & "Relatorio.doc"
			Else
				sArquivo = NORRARA.Arquivos.RetornaPastaTemp("Relatorios") & "Relatorio.txt"
			End If

			NORRARA.Arquivos.GravarArquivoTexto(sArquivo, sConteudo, False, True, Nothing, String.Empty)

			' Success is judged by whether the file exists after writing. On failure an empty path
			' is returned and nothing is opened.
			If Not NORRARA.Arquivos.ArquivoExiste(sArquivo, False) Then
				NORRARA.Geral.MsgBox("Não foi possível gravar o arquivo.", MsgBoxStyle.Exclamation, String.Empty)
				sArquivo = String.Empty
			ElseIf Not pblnAnexo Then
				' Opens the file with the program associated with its extension.
				NORRARA.Geral.ExecutarCMD(sArquivo, String.Empty, False, True)
			End If

			sRetorno = sArquivo

		End If

		Return sRetorno

	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gera o arquivo de texto para ser anexado ao e-mail
	''' </summary>
	''' *****************************************************************************
	Private Function GerarAnexoTXT() As String

		Dim sRetorno As String

		If _pageCount <= 0 Then

			NORRARA.Geral.MsgBox("Não há conteúdo para enviar.", MsgBoxStyle.Exclamation, String.Empty)
			sRetorno = String.Empty

		Else

			Dim sConteudo As String = Join(_pages, vbCrLf)
			' An empty title, or one containing a backslash, falls back to "Relatorio". Any other
			' title has symbols and accents stripped before it is used as the file name.
			Dim sNomeArquivo As String = If(_documentTitle.Equals(String.Empty) OrElse _documentTitle.Contains("\"), "Relatorio", NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(_documentTitle, False, False, True, String.Empty, False, False, True, False))) & ".txt"

			NORRARA.Arquivos.GravarArquivoTexto(NORRARA.Arquivos.RetornaPastaTemp("Relatorios") & sNomeArquivo, sConteudo, False, True, Nothing, String.Empty)

			If Not NORRARA.Arquivos.ArquivoExiste(NORRARA.Arquivos.RetornaPastaTemp("Relatorios") & sNomeArquivo, False) Then
				NORRARA.Geral.MsgBox("Não foi possível gravar o arquivo " & sNomeArquivo & ".", MsgBoxStyle.Exclamation, String.Empty)
				sRetorno = String.Empty
			Else
				sRetorno = NORRARA.Arquivos.RetornaPastaTemp("Relatorios") & sNomeArquivo
			End If

		End If

		Return sRetorno

	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Exibe a tela de envio por e-mail com o conteúdo anexado
	''' </summary>
	''' *****************************************************************************
	Public Sub ShowEmailDialog(ByVal enviaremailautomaticamente As Boolean, ByVal avisoalterançãoarquivo As String)

		' Without the "Enviar_Email" permission, nothing is written and no dialog opens.
		If AccessControl.CheckAccess("Relatorios", "Enviar_Email", DialogMode.Normal, True, String.Empty, False) Then

			Dim sAnexo As String = String.Empty

			Select Case _printMode

				Case NORRARA.Visual.ModosImpressao.Texto

					' If there are no pages, the attachment is empty but the mail dialog still
					' opens.
					sAnexo = GerarAnexoTXT()

				Case NORRARA.Visual.ModosImpressao.HTML

					sAnexo = GerarAnexoHTML()

			End Select

			' The mail form is shared, so it is hidden and re-initialized before being filled.
			' This keeps values from an earlier use out of it.
			AppHost.AppSession.MailForm.Hide()
			AppHost.AppSession.MailForm.Initialize(True)
			With AppHost.AppSession.MailForm
				.AssignRecipient(Me.CopyCount)
				If Trim(avisoalterançãoarquivo) <> String.Empty Then
					.AddRecipient(avisoalterançãoarquivo)
				End If
				' This one title is compared ignoring case and gets a fixed subject.
				If Me._documentTitle.Equals("new mq.vcm.initialization", StringComparison.InvariantCultureIgnoreCase) Then
					.Subject = "PU = Mensagem de Problema de Sistema"
				Else
					.Subject = If(Me._documentTitle = String.Empty, "PU = Não identificado qual usuário fez essas cópias", Me._documentTitle)
				End If
				.SenderAddress = "PU = Título indefinido"
				.RecipientList = sAnexo
				' Only the e-mail menu item passes True here.
				.UseSmtp = enviaremailautomaticamente
				.ShowDialog()
			End With

		End If

	End Sub

	''' <summary>
	''' Imprime o conteúdo, verificando se há impressora definida
	''' </summary>
	Private Sub PrintButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintButton.Click

		'Verifica se em modo de impressão se existem impressoras instaladas
		'------------------------------------------------------------------------------
		If Me._printMode = NORRARA.Visual.ModosImpressao.HTML OrElse NORRARA.Impressao.Printer.SelectPrinter2(AppSession.DefaultPrinter) Then

			'Imprime o conteúdo atual
			'-----------------------------------------------------------------------------	
			PrintDocument()

		End If

	End Sub

	''' <summary>
	''' Executa a impressão do conteúdo de acordo com o modo
	''' </summary>
	Public Sub PrintDocument()

		' IsPrinting stays True after printing finishes. Only Initialize sets it back to False.
		AppSession.Session.IsPrinting = True
		NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor)
		Me.Enabled = False

		'Realiza a impressão de acordo com o modo
		'------------------------------------------------------------------------------
		Select Case _printMode

			Case NORRARA.Visual.ModosImpressao.Texto

				VisualizarControleRTB()

			Case NORRARA.Visual.ModosImpressao.HTML

				VisualizarControleBrowser()

		End Select

		' The cursor and the form are restored on every path, including the mode cases that do
		' nothing.
		NORRARA.Visual.Forms.Cursor(Nothing)
		Me.Enabled = True

	End Sub

	''' <summary>
	''' Imprime as páginas de texto na impressora texto ou na impressora do Windows
	''' </summary>
	Private Sub VisualizarControleRTB()

		Try

			' If an exception is caught, the form stays disabled until PrintDocument re-enables it
			' after this method returns.
			Me.Enabled = False

			Dim impressoraTexto As NORRARA.Impressao.TextPrinter
			Dim impressoraSimples As NORRARA.Impressao.SimplePrinter
			Dim textoPagina As String

			If ReportHelper.IsTextPrinterSelected() Then

				impressoraTexto = New NORRARA.Impressao.TextPrinter(AppSession.DefaultPrinter.DeviceName, ReportHelper.LoadTextPrintDefault(AppSession.DefaultPrinter.Name, True))

				For indice As Integer = 0 To UBound(_printPages, 1)

					textoPagina = _printPages(indice)
					impressoraTexto.PrintText(textoPagina, True)

					' Pages with 60 or more CRLF sequences get no extra SaltoPagina. Shorter pages
					' get one, but only while this form is visible. For example, a 45-line page is
					' followed by a page feed.
					If Me.Visible AndAlso NORRARA.Texto.CountStr(textoPagina, vbCrLf, StringComparison.CurrentCultureIgnoreCase, False) < 60 Then
						impressoraTexto.PrintText(impressoraTexto.PrinterModel.SaltoPagina, True)
					End If

				Next

				impressoraTexto = Nothing

			Else

				impressoraSimples = New NORRARA.Impressao.SimplePrinter()

				If impressoraSimples.Printer.SelectPrinter(AppSession.DefaultPrinter, 1, False, False, String.Empty) Then

					For Each pagina As String In _printPages
						' A fixed-width font keeps the columns of the text report aligned on a
						' Windows printer.
						impressoraSimples.NewPage(pagina, New System.Drawing.Font("Courier New", 7), System.Drawing.KnownColor.Black)
					Next

					impressoraSimples.Print()

				Else

					NORRARA.Geral.MsgBox("A impressora " & AppSession.DefaultPrinter.Name & " não está disponível.", MsgBoxStyle.Exclamation, String.Empty)

				End If

				impressoraSimples = Nothing

			End If

			Me.Enabled = True

		Catch ex As Exception
			NORRARA.Geral.ExibeErros(ex, String.Empty)
		End Try

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Salva a posição atual e muda de página
	''' </summary>
	''' <param name="pMovimento">Movimento desejado</param>
	''' *****************************************************************************
	Private Sub AlterarNumeroPagina(ByVal pMovimento As NORRARA.Dados.TiposMov)

		If _printMode = NORRARA.Visual.ModosImpressao.Texto Then
			' The selection of the page being left is stored first, so coming back to it restores
			' the caret and highlight. This relies on the selection arrays being longer than
			' _currentPage, which SalvaPosicao ensures.
			_selectionStarts(_currentPage) = TextViewer.SelectionStart
			_selectionLengths(_currentPage) = TextViewer.SelectionLength
		End If

		Select Case pMovimento

			Case NORRARA.Dados.TiposMov.PrimeiroRegistro

				_currentPage = 0

			Case NORRARA.Dados.TiposMov.AnteriorRegistro

				If _currentPage > 0 Then
					_currentPage -= 1
				End If

			Case NORRARA.Dados.TiposMov.ProximoRegistro

				' The index never passes the last page; on the last page this does nothing.
				If _currentPage < _pageCount - 1 And Not (_pageCount = 1) Then
					_currentPage += 1
				End If

			Case NORRARA.Dados.TiposMov.UltimoRegistro

				' With zero or one page the index stays at 0 and never becomes -1.
				If _pageCount <= 1 Then
					_currentPage = 0
				Else
					_currentPage = _pageCount - 1
				End If

		End Select

		UpdateNavigation(_currentPage)

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Limpa variáveis internas
	''' </summary>
	''' *****************************************************************************
	Private Sub PrintPreviewForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

		'Libera o Browser dos eventos
		'------------------------------------------------------------------------------
		PreviewBrowser = Nothing

		'Deleta arquivo temporário
		'------------------------------------------------------------------------------
		If Trim(_tempFileName) <> String.Empty Then
			' Deletes the file only if it exists, so closing without ever navigating does nothing
			' here.
			If NORRARA.Arquivos.ArquivoExiste(_tempFileName, False) Then
				NORRARA.Arquivos.ApagarArquivo(_tempFileName, False, False, String.Empty)
			End If
		End If

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Verifica comandos especiais de teclado
	''' </summary>
	''' *****************************************************************************
	Private Sub PrintPreviewForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

		VerificaTecla(e.KeyCode, e.Control)

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Grava icones
	''' </summary>
	''' *****************************************************************************
	Private Sub PrintPreviewForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

		' These images replace the ones set in the designer each time the form loads.
		Me.Icon = ResourceLoader.LoadIcon("Impressao", 0)

		FirstButton.Image = ResourceLoader.LoadImage("Etiqueta_Primeiro_Registro", 16)
		PreviousButton.Image = ResourceLoader.LoadImage("Etiqueta_Registro_Anterior", 16)
		NextButton.Image = ResourceLoader.LoadImage("Etiqueta_Registro_Seguinte", 16)
		LastButton.Image = ResourceLoader.LoadImage("Etiqueta_Ultimo_Registro", 16)
		PrintButton.Image = ResourceLoader.LoadImage("Etiqueta_Imprimir", 16)
		Me.OpenButton.Image = ResourceLoader.LoadImage("Etiqueta_Exibicao", 16)
		Me.OptionsDropDownButton.Image = ResourceLoader.LoadImage("Etiqueta_Relatorios", 16)

	End Sub

#End Region

#Region " Conteúdo "

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Reinicializa todas as variáveis auxiliares de texto
	''' </summary>
	''' *****************************************************************************
	Public Sub ClearPages()

		'Reinicializa as variáveis auxiliares
		'------------------------------------------------------------------------------
		_htmlText = String.Empty
		' Each array keeps exactly one slot, so index 0 can be read by MoverParaRichTextBox and
		' AlterarNumeroPagina even while _pageCount is 0.
		ReDim _pages(0)
		ReDim _printPages(0)
		ReDim _selectionStarts(0)
		ReDim _selectionLengths(0)

		Me._pageCount = 0
		Me._currentPage = 0

		Me.UpdateNavigation(0)

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Mover para o número definido
	''' </summary>
	''' <param name="pimNumero">Número</param>
	''' *****************************************************************************
	Public Sub UpdateNavigation(ByRef pimNumero As Integer)

		Select Case _printMode

			Case NORRARA.Visual.ModosImpressao.Texto

				MoverParaRichTextBox(pimNumero)

			Case NORRARA.Visual.ModosImpressao.HTML

				MoverParaBrowser()

		End Select

		'Habilita ou não os botões recuar e avançar página
		'------------------------------------------------------------------------------
		Dim blnDoisOuMaisRegistros As Boolean = (Me._pageCount > 1)

		FirstButton.Enabled = blnDoisOuMaisRegistros
		Me.PreviousButton.Enabled = blnDoisOuMaisRegistros
		NextButton.Enabled = blnDoisOuMaisRegistros
		Me.LastButton.Enabled = blnDoisOuMaisRegistros

		MostraNumeroPagina()
		MostraPosicao()

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Muda o texto e move o foco para a página do texto
	''' </summary>
	''' <param name="pimNumero">Página a exibir</param>
	''' *****************************************************************************
	Private Sub MoverParaRichTextBox(ByRef pimNumero As Integer)

		Try

			' When there are no pages, the reads below still use slot 0 left by ClearPages and
			' SalvaPosicao, so they do not go out of range.
			If Me._pageCount < pimNumero Or Me._pageCount <= 0 Then TextViewer.Text = System.String.Empty

			'Seleciona a posição anterior de exibição que foi salva
			'------------------------------------------------------------------------------
			Me._currentPage = pimNumero
			TextViewer.Text = _pages(pimNumero)
			TextViewer.SelectionStart = _selectionStarts(pimNumero)
			TextViewer.SelectionLength = _selectionLengths(pimNumero)

		Catch ex As Exception
			NORRARA.Geral.ExibeErros(ex, String.Empty)
		End Try

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Adiciona os dados passados de acordo com o modo de exibição
	''' </summary>
	''' <param name="pConteudoHTML">Conteúdo em HTML</param>
	''' <param name="pConteudoRichTextBox">Conteúdo RichTextBox</param>
	''' <param name="pblnMoverPara">Exibir a página adicionada</param>
	''' <param name="Forcar">Insere quebra de página antes do conteúdo HTML</param>
	''' *****************************************************************************
	Public Sub AddPage(ByRef pConteudoHTML As String, ByRef pConteudoRichTextBox As String, ByRef pblnMoverPara As Boolean, ByVal Forcar As Boolean)

		Select Case _printMode

			Case NORRARA.Visual.ModosImpressao.Texto

				AdicionarPaginaTextoFormatado(pConteudoHTML, pConteudoRichTextBox, pblnMoverPara)

			Case NORRARA.Visual.ModosImpressao.HTML

				' The break goes only before fragments that follow existing content, so the first
				' page never has an empty page before it. For example, three forced fragments
				' produce two page-break paragraphs.
				If Forcar AndAlso _htmlText.Length > 0 Then
					pConteudoHTML = "<p style=""page-break-before: always""></p>" & pConteudoHTML
				End If

				AdicionarPaginaTextoSimples(pConteudoHTML, pblnMoverPara)

		End Select

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Executa a inserção de página de texto no modo formatado
	''' </summary>
	''' <param name="pConteudoHTML">Conteúdo para exibição</param>
	''' <param name="pConteudoRichTextBox">Conteúdo para impressão</param>
	''' <param name="pblnChamarMoverPara">Exibir a página adicionada</param>
	''' *****************************************************************************
	Private Sub AdicionarPaginaTextoFormatado(ByRef pConteudoHTML As String, ByRef pConteudoRichTextBox As String, ByRef pblnChamarMoverPara As Boolean)

		Try

			'Adiciona um novo registro ao array
			'------------------------------------------------------------------------------
			Me._pageCount += 1
			ReDim Preserve _pages(Me._pageCount - 1)
			ReDim Preserve _printPages(Me._pageCount - 1)

			' When no separate print text is given, the printed copy falls back to the display
			' text.
			_printPages(Me._pageCount - 1) = If(pConteudoRichTextBox = String.Empty, pConteudoHTML, pConteudoRichTextBox)
			_pages(Me._pageCount - 1) = pConteudoHTML

			ResetSelectionState()

			'Se for para mover para a página adicionada
			'------------------------------------------------------------------------------
			If pblnChamarMoverPara Then

				Dim inp As Integer = _pageCount - 1
				UpdateNavigation(inp)

			End If

		Catch ex As Exception
			NORRARA.Geral.ExibeErros(ex, String.Empty)
		End Try

	End Sub

	''' <summary>
	''' Reinicializa as posições salvas de cada página
	''' </summary>
	Public Sub ResetSelectionState()

		Select Case Me._printMode

			Case NORRARA.Visual.ModosImpressao.Texto

				SalvaPosicao()

		End Select

	End Sub

	''' <summary>
	''' Gera o conteúdo do relatório de acordo com o modo de exibição
	''' </summary>
	Public Function ConfigureSource(ByRef pTitulo As String, ByRef pSQL As String, ByRef pCampos As String(), ByRef pCampoGrupo As String,
									ByRef pintTamanhoFonte As Integer, ByRef pblnNegrito As Boolean, ByRef pblnItálico As Boolean,
									ByRef pblnSublinhado As Boolean, ByRef pshtGrade As Short, ByRef pintLargura As Integer,
									ByVal Page_Print_Break As System.EventHandler(Of System.EventArgs),
									ByVal tipoSaida As String,
									ByVal lineSpacing As String) As Boolean

		_documentTitle = pTitulo
		_documentSource = pSQL
		Items = pCampos

		'Sintetiza conteúdo
		'------------------------------------------------------------------------------
		Select Case _printMode

			Case NORRARA.Visual.ModosImpressao.Texto

				' _pageCount is read back from _pages after the call. For example, an upper bound
				' of 4 means 5 pages.
				ReportHelper.PrintRecordsetAsText(pTitulo, pSQL, pCampos, _pages, _printPages, pCampoGrupo, True, CBool(pshtGrade), 0, Nothing, Page_Print_Break, False, Nothing, False, lineSpacing)

				_pageCount = UBound(_pages, 1) + 1

				' Positions are rebuilt for the new page count. Without this, the selection arrays
				' would keep the size they had from ClearPages.
				ResetSelectionState()

			Case NORRARA.Visual.ModosImpressao.HTML

				_documentTitle = pTitulo
				ReportHelper.PrintRecordsetAsHtml(pTitulo, pSQL, pCampos, _htmlText, pCampoGrupo, True, CShort(pintTamanhoFonte), pblnNegrito, pblnItálico, pblnSublinhado, pshtGrade, CShort(pintLargura), Page_Print_Break, tipoSaida, lineSpacing)

				' HTML output is always treated as one page.
				_pageCount = 1

			Case NORRARA.Visual.ModosImpressao.PDF

				ReportHelper.ExportRecordsetPdf(pTitulo, pSQL, pCampos, pCampoGrupo, True, CShort(pintTamanhoFonte), pblnNegrito, pblnItálico, pblnSublinhado, pshtGrade, CShort(pintLargura), Page_Print_Break, tipoSaida, lineSpacing)

				' After an export the form is disposed and must not be shown or reused.
				MyBase.Dispose()

			Case NORRARA.Visual.ModosImpressao.Excel

				ReportHelper.ExportRecordsetExcel(pTitulo, pSQL, pCampos, pCampoGrupo, True, CShort(pintTamanhoFonte), pblnNegrito, pblnItálico, pblnSublinhado, pshtGrade, CShort(pintLargura), Page_Print_Break, tipoSaida, lineSpacing)

				MyBase.Dispose()

		End Select

		'Desseleciona página
		'------------------------------------------------------------------------------
		_currentPage = 0

	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Reinicializa as posições salvas de seleção de cada página
	''' </summary>
	''' *****************************************************************************
	Private Sub SalvaPosicao()

		Try

			' The selection arrays get _pageCount + 1 slots, one more than there are pages, so
			' that index _currentPage is valid even when no page exists. Each call also discards
			' the saved positions of every page, so adding a page returns the caret of all earlier
			' pages to the start.
			ReDim Me._selectionStarts(Me._pageCount)
			ReDim Me._selectionLengths(Me._pageCount)

			'Inicia de zero
			'------------------------------------------------------------------------------
			For indice As Integer = 0 To Me._pageCount - 1

				Me._selectionStarts(indice) = 0
				Me._selectionLengths(indice) = 0

			Next

		Catch ex As Exception
			NORRARA.Geral.ExibeErros(ex, String.Empty)
		End Try

	End Sub

	''' <summary>
	''' Grava o conteúdo HTML em arquivo temporário e, se não for anexo, abre o arquivo
	''' </summary>
	''' <param name="pblnAnexo">True = apenas grava o arquivo</param>
	Private Function GravarArquivoHTML(ByVal pblnAnexo As Boolean) As String

		Dim sRetorno As String

		If _pageCount <= 0 Then

			NORRARA.Geral.MsgBox("Não há páginas para gravar.", MsgBoxStyle.Exclamation, String.Empty)
			sRetorno = String.Empty

		Else

			Dim sArquivo As String
			Dim sConteudo As String

			If pblnAnexo Then
				sArquivo = NORRARA.Arquivos.RetornaPastaTemp("Relatorios") & "Relatorio.htm"
			Else
				' 3 gives a .doc name, 1 gives .xls, and any other value gives .htm.
				Select Case Me.ViewModeComboBox.SelectedIndex
					Case 3
						sArquivo = NORRARA.Arquivos.RetornaPastaTemp("Relatorios") & "Relatorio.doc"
					Case 1
						sArquivo = NORRARA.Arquivos.RetornaPastaTemp("Relatorios") & "Relatorio.xls"
					Case Else
						sArquivo = NORRARA.Arquivos.RetornaPastaTemp("Relatorios") & "Relatorio.htm"
				End Select
			End If

			sConteudo = _htmlText

			NORRARA.Arquivos.GravarArquivoTexto(sArquivo, sConteudo, False, True, Nothing, String.Empty)

			If Not NORRARA.Arquivos.ArquivoExiste(sArquivo, False) Then
				NORRARA.Geral.MsgBox("Não foi possível gravar o arquivo HTML.", MsgBoxStyle.Exclamation, String.Empty)
				sArquivo = String.Empty
			ElseIf Not pblnAnexo Then
				' With 2, while Internet Explorer is found (2 is then its option), the file is passed
				' as an argument to its path. Otherwise it opens with the program associated with its
				' extension.
				If Me.ViewModeComboBox.SelectedIndex = 2 AndAlso EncontrarPastaArquivosProgramas() <> String.Empty Then
					NORRARA.Geral.ExecutarCMD(EncontrarPastaArquivosProgramas(), sArquivo, False, True)
				Else
					NORRARA.Geral.ExecutarCMD(sArquivo, String.Empty, False, True)
				End If
			End If

			sRetorno = sArquivo

		End If

		Return sRetorno

	End Function

	''' <summary>
	''' Gera o arquivo HTML para ser anexado ao e-mail
	''' </summary>
	Private Function GerarAnexoHTML() As String

		Dim sRetorno As String
		Dim sConteudo As String = String.Empty
		Dim sAnexoExtra As String = String.Empty

		If _pageCount <= 0 Then

			NORRARA.Geral.MsgBox("Não há conteúdo para enviar.", MsgBoxStyle.Exclamation, String.Empty)
			sRetorno = String.Empty

		Else

			sConteudo = _htmlText
			Dim sNomeArquivo As String = If(_documentTitle.Equals(String.Empty) OrElse _documentTitle.Contains("\"), "Relatorio", NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(_documentTitle, False, False, True, String.Empty, False, False, True, False))) & ".htm"

			' This write passes UTF8 explicitly, while the other writes in this form pass Nothing
			' for the encoding.
			NORRARA.Arquivos.GravarArquivoTexto(NORRARA.Arquivos.RetornaPastaTemp("Relatorios") & sNomeArquivo, sConteudo, False, False, System.Text.Encoding.UTF8, String.Empty)

			If Not NORRARA.Arquivos.ArquivoExiste(NORRARA.Arquivos.RetornaPastaTemp("Relatorios") & sNomeArquivo, False) Then
				NORRARA.Geral.MsgBox("Não foi possível gravar o arquivo " & sNomeArquivo & ".", MsgBoxStyle.Exclamation, String.Empty)
				sRetorno = String.Empty
			Else
				' The returned value becomes the mail form's attachment list, with entries
				' separated by ";".
				sRetorno = NORRARA.Arquivos.RetornaPastaTemp("Relatorios") & sNomeArquivo & If(sAnexoExtra = String.Empty, String.Empty, ";") & sAnexoExtra
			End If

		End If

		Return sRetorno

	End Function

	''' <summary>
	''' Imprime o conteúdo exibido no browser
	''' </summary>
	Private Sub VisualizarControleBrowser()

		AguardarNavegacao()

		'Exibe a caixa de impressão do browser
		'------------------------------------------------------------------------------
		Me.PreviewBrowser.ShowPrintDialog()
		' Waits again in case the print dialog started further browser activity.
		Do While Me.PreviewBrowser.IsBusy : Application.DoEvents() : Loop

		If Me.Visible Then
			Me.BringToFront()
		End If

	End Sub

	''' <summary>
	''' Grava o conteúdo HTML em arquivo temporário e carrega no browser
	''' </summary>
	Private Sub MoverParaBrowser()

		NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor)
		_currentPage = 0
		' The flag is cleared before navigating, so AguardarNavegacao waits for the
		' DocumentCompleted of this load and not of an earlier one.
		_navigationCompleted = False

		' A new temporary file is created on every call, and the previous one is deleted first.
		' _tempFileName keeps only the latest one, and that is the file deleted in FormClosed.
		If Trim(_tempFileName) <> String.Empty AndAlso NORRARA.Arquivos.ArquivoExiste(_tempFileName, False) Then
			NORRARA.Arquivos.ApagarArquivo(_tempFileName, False, False, String.Empty)
		End If
		_tempFileName = NORRARA.Arquivos.RetornaNovoArquivoTemp("Visualizacao", "htm", False, String.Empty)
		NORRARA.Arquivos.GravarArquivoTexto(_tempFileName, _htmlText, False, True, Nothing, String.Empty)

		PreviewBrowser.Navigate(New Uri(_tempFileName))

		' Messages are pumped until the load ends, so clicks and keys can run inside this loop.
		Do While PreviewBrowser.IsBusy : Application.DoEvents() : Loop
		NORRARA.Visual.Forms.Cursor(Nothing)

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''	Mostra número de página na barra de ferramentas, com base na página corrente
	''' </summary>
	''' *****************************************************************************
	Private Sub MostraNumeroPagina()

		' Shows the zero-based index plus 1. For example, index 0 of 3 pages reads "Página 1 de
		' 3".
		PageLabel.Text = "Página " & (Me._currentPage + 1) & " de " & Me._pageCount

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Adiciona conteúdo ao texto HTML
	''' </summary>
	''' *****************************************************************************
	Private Sub AdicionarPaginaTextoSimples(ByRef pConteudoHTML As String, ByRef pblnMoverPara As Boolean)

		Try

			' HTML mode always counts as a single page, however many fragments are appended, so
			' the navigation buttons stay disabled.
			Me._pageCount = 1
			Me._htmlText &= pConteudoHTML

			'Exibe a primeira página
			'------------------------------------------------------------------------------
			If pblnMoverPara Then
				Dim inp As Integer = _pageCount - 1
				UpdateNavigation(inp)
			End If

		Catch ex As Exception
			NORRARA.Geral.ExibeErros(ex, String.Empty)
		End Try

	End Sub

	''' <summary>
	''' Returns the SQL last passed to ConfigureSource, unless SetDocumentSource has replaced it
	''' since.
	''' </summary>
	Public Function GetDocumentSource() As String
		Return _documentSource
	End Function

	Public Sub SetDocumentSource(ByVal pFonte As String)
		_documentSource = pFonte
	End Sub

	Private Sub SendImageMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SendImageMenuItem.Click

		' Sends with automatic SMTP. Initialize shows this item only when an SMTP configuration is
		' complete.
		ShowEmailDialog(True, String.Empty)

	End Sub

	Private Sub SendTextMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SendTextMenuItem.Click

		' Opens the same mail dialog with automatic SMTP turned off.
		ShowEmailDialog(False, String.Empty)

	End Sub

#End Region

#Region " Botões de página "

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Seleciona a primeira página
	''' </summary>
	''' *****************************************************************************
	Private Sub FirstButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.Click

		AlterarNumeroPagina(NORRARA.Dados.TiposMov.PrimeiroRegistro)

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Seleciona a página anterior
	''' </summary>
	''' *****************************************************************************
	Private Sub PreviousButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click

		AlterarNumeroPagina(NORRARA.Dados.TiposMov.AnteriorRegistro)

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Seleciona a página seguinte
	''' </summary>
	''' *****************************************************************************
	Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click

		AlterarNumeroPagina(NORRARA.Dados.TiposMov.ProximoRegistro)

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Seleciona a última página
	''' </summary>
	''' *****************************************************************************
	Private Sub LastButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastButton.Click

		AlterarNumeroPagina(NORRARA.Dados.TiposMov.UltimoRegistro)

	End Sub

	Private Sub TextViewer_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextViewer.SelectionChanged

		MostraPosicao()

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Exibe posição exata dentro do texto
	''' </summary>
	''' *****************************************************************************
	Private Sub MostraPosicao()

		If _printMode = NORRARA.Visual.ModosImpressao.Texto Then

			Dim coluna As Integer

			' A caret at the very start is column 1. Otherwise the column counts from the last
			' line feed at or before the caret. Example: in "AB" & vbLf & "CD" with the caret
			' before D, SelectionStart is 4, InStrRev finds the line feed at position 3, and the
			' column is 4 - 3 + 1 = 2.
			If TextViewer.SelectionStart <= 0 Then
				coluna = 1
			Else
				coluna = InStrRev(TextViewer.Text, vbLf, TextViewer.SelectionStart)
				coluna = TextViewer.SelectionStart - coluna + 1
			End If

			' GetLineFromCharIndex is zero-based, so 1 is added for display.
			CursorLabel.Text = "Linha " & (TextViewer.GetLineFromCharIndex(TextViewer.SelectionStart) + 1) & ", Col. " & coluna

		End If

	End Sub

#End Region

#Region " Verifica ações "

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Captura as teclas pressionadas no browser
	''' </summary>
	''' *****************************************************************************
	Private Sub PreviewBrowser_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles PreviewBrowser.PreviewKeyDown

		' Routes keys pressed inside the browser to the same handler as the form's KeyDown.
		VerificaTecla(e.KeyCode, e.Control)

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Verifica teclas pressionadas
	''' </summary>
	''' <param name="pKeys">Tecla</param>
	''' <param name="pblnControl">Tecla Control pressionada</param>
	''' *****************************************************************************
	Private Sub VerificaTecla(ByVal pKeys As System.Windows.Forms.Keys, ByVal pblnControl As Boolean)

		Select Case pKeys

			Case Keys.Escape : Me.Close()

			' Page keys work only outside HTML mode, where the navigation buttons are hidden.
			Case Keys.F5 : If _printMode <> NORRARA.Visual.ModosImpressao.HTML Then AlterarNumeroPagina(NORRARA.Dados.TiposMov.PrimeiroRegistro)
			Case Keys.F6 : If _printMode <> NORRARA.Visual.ModosImpressao.HTML Then AlterarNumeroPagina(NORRARA.Dados.TiposMov.AnteriorRegistro)
			Case Keys.F7 : If _printMode <> NORRARA.Visual.ModosImpressao.HTML Then AlterarNumeroPagina(NORRARA.Dados.TiposMov.ProximoRegistro)
			Case Keys.F8 : If _printMode <> NORRARA.Visual.ModosImpressao.HTML Then AlterarNumeroPagina(NORRARA.Dados.TiposMov.UltimoRegistro)

			Case Keys.I : If pblnControl Then PrintButton_Click(Me, New System.EventArgs)

		End Select

	End Sub

	''' <summary>
	''' Aguarda o browser terminar de carregar o documento (até 60 segundos)
	''' </summary>
	Private Sub AguardarNavegacao()

		Do While PreviewBrowser.IsBusy : Application.DoEvents() : Loop

		Dim cronometro As New NORRARA.Timer()

		' The wait ends when DocumentCompleted fires or after 60 seconds, whichever comes first.
		' After a timeout, printing goes ahead with whatever has loaded.
		Do While Not _navigationCompleted
			NORRARA.Visual.Forms.DoEvents()
			System.Windows.Forms.Application.DoEvents()
			If cronometro.ElapsedTime().TotalSeconds > 60 Then
				Exit Do
			End If
		Loop

		cronometro = Nothing

	End Sub

	Private Sub PreviewBrowser_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles PreviewBrowser.DocumentCompleted

		NORRARA.Visual.Forms.DoEvents()
		System.Windows.Forms.Application.DoEvents()
		' The flag is set only after pending messages are pumped, so AguardarNavegacao resumes
		' after the document has been handled.
		Me._navigationCompleted = True

	End Sub

	''' <summary>
	''' Procura o executável do Internet Explorer nas pastas de programas
	''' </summary>
	Private Function EncontrarPastaArquivosProgramas() As String

		Try

			' The helper's program-files folder is tried first. After that come localized folder
			' names under the Windows drive root. For example, Windows at C:\Windows gives
			' "C:\Program Files".
			Dim pastas As String() = {NORRARA.Arquivos.RetornaPastaArquivosDeProgramas(False, False, False),
									  Strings.Left(NORRARA.Arquivos.RetornaPastaWindows(), 3) & "Arquivos de programas",
									  Strings.Left(NORRARA.Arquivos.RetornaPastaWindows(), 3) & "Program Files",
									  Strings.Left(NORRARA.Arquivos.RetornaPastaWindows(), 3) & "Programas",
									  Strings.Left(NORRARA.Arquivos.RetornaPastaWindows(), 3) & "Programs"}

			For Each pasta As String In pastas

				' The first folder that contains the executable wins.
				Dim fExe As String = NORRARA.Arquivos.AdDirSep(pasta, False, String.Empty, False) & "Internet Explorer\iexplore.exe"
				If NORRARA.Arquivos.ArquivoExiste(fExe, False) Then
					Return fExe
				End If

			Next

			Return String.Empty

		Catch

			' Any exception is treated as "not found", which hides the Internet Explorer option.
			Return String.Empty

		End Try

	End Function

#End Region

End Class
