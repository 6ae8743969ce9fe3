' Lets a user load, edit, search, save and run a text script held in a rich text box. Running
' either passes RTF text to the session's shared print preview form, or executes the text as SQL
' through the session database and shows a count or error message as a single preview page. Each
' text change recolours fixed word lists by selecting every match in turn, saving and restoring
' the user's selection around the pass. Load calls Initialize, which fills the print mode combo,
' so a selection exists before Run reads it. The searchText field is shared by Find and Find Next.
Imports NORRARA

Partial Public NotInheritable Class SqlScriptForm
    Private Sub OpenButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenButton.Click
        On Error GoTo errHandler

        Dim fileName As String = String.Empty
        ' A cancelled dialog or a missing file exits silently; any runtime error jumps to
        ' errHandler and is shown through Geral.ExibeErros.
        If Not Arquivos.DialogoAbrirArquivo(fileName, "Seleccionar Documento", String.Empty, "Word*|*.rtf;*.doc|Txt*|*.txt|Todos*|*.*") _
            OrElse Not Arquivos.ArquivoExiste(fileName, False) Then Exit Sub
        ' The file is read as plain text, so an .rtf file arrives as its raw markup, which is what
        ' lets Run detect "{\rtf1" at the start of the text.
        Me.ScriptBox.LoadFile(fileName, RichTextBoxStreamType.PlainText)
        Exit Sub

errHandler:
        Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub

    Private Sub RunButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RunButton.Click

        ' The form stays disabled while running; each return path below sets Enabled back to True.
        Me.Enabled = False

        Dim resultMessage As String
        ' Both line breaks and "ÿ" become RTF paragraph marks before either path uses the text, so
        ' the SQL path also receives "\par " in place of new lines: "a" & vbNewLine & "b" becomes
        ' "a\par b".
        Dim scriptText As String = Replace(Replace(Me.ScriptBox.Text, vbNewLine, "\par "), "ÿ", "\par ")
        ' The check ignores surrounding blanks and letter case, so "  {\RTF1..." also counts as
        ' RTF.
        Dim isRtf As Boolean = ((LCase(Strings.Left(Trim(scriptText), 6)) = "{\rtf1"))

        resultMessage = String.Empty

        ' Hiding and clearing first keeps pages from an earlier run out of this preview.
        AppHost.AppSession.PrintPreviewForm().Hide()
        AppHost.AppSession.PrintPreviewForm().ClearPages()

        If isRtf Then
            ' Landscape is used only when the second print mode is selected; anything else
            ' prints in portrait.
            If 1 = Me.PrintModeCombo.SelectedIndex Then
                AppHost.AppSession.PrintPreviewForm().Initialize(NORRARA.Visual.ModosImpressao.Landscape, True)
            Else
                AppHost.AppSession.PrintPreviewForm().Initialize(NORRARA.Visual.ModosImpressao.Portrait, True)
            End If
        Else
            AppHost.AppSession.PrintPreviewForm().Initialize(NORRARA.Visual.ModosImpressao.Portrait, True)
        End If

        Dim commandCount As Integer
        ' Starts True because only the RTF path assigns it; the SQL path therefore still gets the
        ' "no text" message if no page results.
        Dim hasText As Boolean = True
        If isRtf Then
            hasText = AppHost.AppSession.PrintPreviewForm().ConfigureSource("Landscape", scriptText, Nothing, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            ' If the confirmation helper returns False, the run is abandoned and the form
            ' re-enabled.
            If Not Geral.MsgBox_Pergunta("Pretende Avançar Com a Execução do Código SQL", MsgBoxStyle.OkOnly, String.Empty) Then
                Me.Enabled = True
                Exit Sub
            End If

            ' TBExecutaSql reports the executed count through commandCount; an empty resultMessage
            ' afterwards is treated as success.
            commandCount = 0
            AppSession.GetDatabase().TBExecutaSql(scriptText, False, commandCount, False, String.Empty, resultMessage)

            If resultMessage = String.Empty Then
                resultMessage = "Foram Executados " & CStr(commandCount) & " Comando(s) SQL."
                ' Trace for one command: "Foram Executados 1 Comando(s) SQL." becomes "Foram
                ' Executados 1 Comando SQL." and then "Foi Executados 1 Comando SQL."
                If 1 = commandCount Then
                    resultMessage = Replace(resultMessage, "Comando(s)", "Comando", 1, -1, CompareMethod.Text)
                    resultMessage = Replace(resultMessage, "Foram", "Foi", 1, -1, CompareMethod.Text)
                End If
            Else
                ' Failure text gets a header line and a rule of 134 dashes above the message
                ' returned by the database call.
                resultMessage = "SQL Falhou A Seguinte Alteração: " & vbNewLine & New String("-"c, 134) & vbNewLine & resultMessage
            End If

            ' Re-initialises in portrait before adding the message, passing the same string as
            ' both AddPage arguments.
            AppHost.AppSession.PrintPreviewForm().Initialize(NORRARA.Visual.ModosImpressao.Portrait, True)
            AppHost.AppSession.PrintPreviewForm().AddPage(resultMessage, resultMessage, True, False)
        End If
        ' With no pages, the preview is released without ever being shown.
        If AppHost.AppSession.PrintPreviewForm()._pageCount <= 0 Then
            AppHost.AppSession.ReleasePrintPreview(Nothing)
            If hasText Then
                Geral.MsgBox("Sem texto para imprimir" & vbCrLf & "Verifique se o programa imprime na impressora predefinida", MsgBoxStyle.Information, String.Empty)
            End If
            Me.Enabled = True
            Me.BringToFront()
            Visual.Forms.Foco(Me, True, True)
            Exit Sub
        End If

        ' Navigation is set to page index 0 before the modal ShowDialog; the preview is released
        ' only after the dialog closes.
        AppHost.AppSession.PrintPreviewForm().UpdateNavigation(0)

        AppHost.AppSession.PrintPreviewForm().ShowDialog()
        AppHost.AppSession.ReleasePrintPreview(Nothing)

        Me.Enabled = True
        Me.BringToFront()
        Visual.Forms.Foco(Me, True, True)
    End Sub
    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Close()
    End Sub
    Private Sub ClearButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearButton.Click
        Me.ScriptBox.Text = String.Empty
    End Sub
    Private Sub FindButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FindButton.Click
        ' The last term is offered as the default; input is limited to 254 characters.
        Dim word As String = Me.searchText
        If Visual.Forms.Digitar("Introduza a Palavra a Seleccionar", "Pesquisar", word, 254, Visual.TiposDados.dsBase, False, String.Empty) Then
            Me.searchText = word

            ' Find searches from the start of the text and selects the first match; HideSelection
            ' False keeps that highlight visible while focus is elsewhere.
            If (Me.ScriptBox.Find(Me.searchText, RichTextBoxFinds.None) = -1) Then
                Geral.MsgBox("Não Encontrei A Palavra", MsgBoxStyle.Information, String.Empty)
            Else
                Me.ScriptBox.HideSelection = False
            End If
        End If
    End Sub
    Private Sub FindNextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FindNextButton.Click

        ' With no term yet, Find Next falls back to prompting for one.
        If Me.searchText = String.Empty Then
            FindButton_Click(Me.FindButton, New EventArgs())
        Else
            Dim foundIndex As Integer

            ' Searching from one past the selection start skips the current match; when the caret
            ' is at the end, nothing happens and no message appears.
            If (Me.ScriptBox.SelectionStart < Len(Me.ScriptBox.Text)) Then
                foundIndex = Me.ScriptBox.Find(Me.searchText, Me.ScriptBox.SelectionStart + 1, RichTextBoxFinds.None)

                If foundIndex = -1 Then
                    Geral.MsgBox("Não Encontrei Mais Palavras Idênticas Acima", MsgBoxStyle.Information, String.Empty)
                Else
                    Me.ScriptBox.HideSelection = False
                End If
            End If
        End If

    End Sub
    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        On Error GoTo errHandler
        Dim fileName As String = String.Empty

        ' The open dialog also picks the save target; an existing file is deleted first, and the
        ' plain-text save writes no colours or formatting.
        If Not Arquivos.DialogoAbrirArquivo(fileName, "Guardar Documento", String.Empty, "Word*|*.rtf;*.doc|Txt*|*.txt|Todos*|*.*") Then Exit Sub
        Arquivos.ApagarArquivo(fileName, True)
        Me.ScriptBox.SaveFile(fileName, RichTextBoxStreamType.PlainText)
        Exit Sub
errHandler:
        Geral.ExibeErros(Err.GetException, String.Empty)
    End Sub
    Private Sub SqlScriptForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+L opens the same search prompt as the Find button.
        If e.KeyCode = Keys.L And e.Control = True Then
            FindButton_Click(Me.FindButton, New EventArgs)
            e.Handled = True
        End If
    End Sub
    Private Sub SqlScriptForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon("Text.ico", 0)
        Me.OpenButton.Image = ResourceLoader.LoadImage("Open.bmp", 0)
        Me.SaveButton.Image = ResourceLoader.LoadImage("disco.bmp", 0)

        AppHost.AppSession.MainWindow().Toggle(Me.Text, Me.Name, False)

        Me.Initialize(False)
    End Sub
    Private Sub SqlScriptForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().Toggle(Me.Text, Me.Name, False)
        ' The form is disposed once it has closed.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Last search term, shared by Find and Find Next; initialized stops Initialize refilling the
    ''' combo unless forced.
    ''' </summary>
    Private searchText As String
    Private initialized As Boolean
    Public Sub Initialize(Optional ByVal force As Boolean = False)
        If force OrElse Not Me.initialized Then
            Me.searchText = String.Empty

            Me.PrintModeCombo.Items.Clear()
            Me.PrintModeCombo.Items.Add("Pouco Espaço")
            Me.PrintModeCombo.Items.Add("Médio Espaço")

            ' Index 0 ("Pouco Espaço") makes RTF runs print portrait; index 1 selects landscape.
            Me.PrintModeCombo.SelectedIndex = 0
            Me.initialized = True
        End If
    End Sub

    Private Sub ScriptBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ScriptBox.TextChanged
        ' Run is enabled only when the text holds a non-blank character.
        Me.RunButton.Enabled = (Trim(Me.ScriptBox.Text) <> String.Empty)

        Dim keywords As Object
        ' "'''" appears twice, so it is simply coloured twice with the same result.
        keywords = New String() {"Procurar", "AcharProximo", "Ajuda", "ImprimirBut", "Fechar", "Titulo", "A_Letra",
            "<MODO>", "</MODO>", "<TITULO>", "</TITULO>", "'''", "'''", "<NOME_DOS>", "</NOME_DOS>", "<LINK_DEMO>", "</LINK_DEMO>"}
        Dim identifiers As Object
        identifiers = New String() {"Forma", "Conjunto", "Tabela_Origem", "Lista", "Linha_Erro", "Folha", "mGC", "_Report",
            "vDC", "cA", "_s", "vcx", "_Codigo", "_L", "_Titulo", "vDtmp", "vListBox"}

        Dim keywordColor, identifierColor As Color

        keywordColor = Color.Blue
        identifierColor = Color.Magenta

        Dim baseColor As KnownColor
        baseColor = KnownColor.Gray
        Me.HighlightWords(keywords, identifiers, keywordColor, identifierColor, baseColor)
    End Sub
    Private Sub HighlightWords(ByRef keywords As Object, ByRef identifiers As Object, ByRef keywordColor As Color, ByRef identifierColor As Color, ByRef baseColor As KnownColor)
        If IsNothing(keywordColor) Then keywordColor = Color.Blue

        If IsNothing(identifierColor) Then identifierColor = Color.Blue

        If Me.ScriptBox.ReadOnly = False Then

            ' A keyword list that is not an array ends the call before the box is touched.
            If IsNothing(keywords) Or (Not IsArray(keywords)) Then Return

            Dim selStart, selLength As Integer, upperText As String, word As String
            Dim i, position, found As Integer
            selStart = Me.ScriptBox.SelectionStart
            selLength = Me.ScriptBox.SelectionLength

            ' The selection is saved first and restored at the end; the box is locked and disabled
            ' while selections move during recolouring.
            Me.ScriptBox.ReadOnly = True
            Me.ScriptBox.Enabled = False

            ' Matching runs on an upper-cased copy, so it ignores case; InStr positions are
            ' 1-based, hence found - 1 below. For "SELECT FORMA" and "Forma", InStr gives 8,
            ' SelectionStart 7, length 5.
            upperText = UCase(Me.ScriptBox.Text)

            Me.ScriptBox.SelectionStart = 0
            Me.ScriptBox.SelectionLength = Len(upperText)

            ' The whole text is reset to the base colour first, so text that no longer matches
            ' loses an earlier highlight.
            Me.ScriptBox.SelectionColor = Color.FromKnownColor(baseColor)

            For i = 0 To UBound(keywords)
                position = 1
                While position <= Len(upperText)

                    word = UCase(keywords(i))

                    found = InStr(position, upperText, word)
                    If found = 0 Then Exit While


                    Me.ScriptBox.SelectionStart = found - 1
                    Me.ScriptBox.SelectionLength = Len(word)

                    Me.ScriptBox.SelectionColor = keywordColor

                    ' The next search starts after this match, so overlapping occurrences are
                    ' skipped; matches inside longer words still count, as "_s" matches within
                    ' "_SQL".
                    position = found + Len(word)
                End While
            Next

            ' Identifiers are coloured after keywords, so where the two overlap the identifier
            ' colour wins.
            If (Not IsNothing(identifiers)) And IsArray(identifiers) Then
                For i = 0 To UBound(identifiers)
                    position = 1

                    word = UCase(identifiers(i))

                    While position <= Len(upperText)
                        found = InStr(position, upperText, word)
                        If found = 0 Then Exit While

                        Me.ScriptBox.SelectionStart = found - 1
                        ' A trailing "(" is left uncoloured; none of the identifiers passed in
                        ' ends with "(".
                        If Strings.Right(word, 1) = "(" Then
                            Me.ScriptBox.SelectionLength = Len(word) - 1
                        Else
                            Me.ScriptBox.SelectionLength = Len(word)
                        End If
                        Me.ScriptBox.SelectionColor = identifierColor

                        position = found + Len(word)
                    End While
                Next
            End If

            Me.ScriptBox.SelectionStart = selStart
            Me.ScriptBox.SelectionLength = selLength
            Me.ScriptBox.ReadOnly = False
            Me.ScriptBox.Enabled = True
            ' Focus is returned to the box after it is re-enabled.
            If Me.ScriptBox.Enabled Then Me.ScriptBox.Focus()
        End If
    End Sub
End Class
