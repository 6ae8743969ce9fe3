' Imports rows into one database table, either by downloading one response per item from an HTTP
' service or by reading a semicolon-separated text file; which path runs depends on the tab that
' is active when OkButton is clicked. FormInitialize checks the input, disables the form and calls
' DownloadRecords or ImportFile. Both begin with the same SQL statement and log entry, write each
' parsed item through TBGravaRegistro with the same thirteen columns while event logging is
' switched off, and end by saving a value under the same field-values key. UpdateLastUpdateLabel
' refreshes the status label after either path and from Initialize. Saved field values are loaded
' in Initialize and written back on FormClosing through FormStateHelpers.
Imports NORRARA
Imports NORRARA.Dados

Public NotInheritable Class DataImportForm

    ''' <summary>
    ''' Set by Initialize, so that later calls without forceRefresh skip resetting the tab and
    ''' reloading the saved field values.
    ''' </summary>
    Private _isInitialized As Boolean

#Region "Form events"

    ''' <summary>
    ''' Handles OkButton.Click. Tab index 1 takes the download path, using TextInputBox plus two
    ''' address fields passed on as login and senha. Every other tab index takes the file path.
    ''' Empty input shows a warning and returns before the form is disabled, so nothing is cleared
    ''' or written.
    ''' </summary>
    Private Sub FormInitialize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click

        If MainTabs.SelectedIndex = 1 Then
            ' Trim makes whitespace-only input count as empty. Focus moves to BrowseButton on this
            ' tab as well.
            If Trim(TextInputBox.Text) = String.Empty Then
                Geral.MsgBox(StringResources.GetCachedString(1275725654), MsgBoxStyle.Exclamation, String.Empty)
                BrowseButton.Focus()
                Exit Sub
            End If
            ' Disabling the whole form blocks further clicks while the download runs synchronously
            ' on the UI thread. It is re-enabled when DownloadRecords returns.
            Me.Enabled = False
            Me.DownloadRecords(TextInputBox.Text, AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276647743)), AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276679439)))
            Me.Enabled = True
        Else
            If Trim(FilePathTextBox.Text) = String.Empty Then
                Geral.MsgBox(StringResources.GetCachedString(1275724935), MsgBoxStyle.Exclamation, String.Empty)
                BrowseButton.Focus()
                Exit Sub
            End If
            ' File existence is checked only here, because ImportFile goes straight to reading the
            ' file once its name passes the checks.
            If Not Arquivos.ArquivoExiste(FilePathTextBox.Text, False) Then
                Geral.MsgBox(StringResources.GetCachedString(1275725037), MsgBoxStyle.Exclamation, String.Empty)
                BrowseButton.Focus()
                Exit Sub
            End If
            Me.Enabled = False
            Me.ImportFile(FilePathTextBox.Text)
            Me.Enabled = True
        End If

        ' Runs after either path, including when ImportFile left early on a validation failure, so
        ' the label matches the current table contents.
        Me.UpdateLastUpdateLabel()

    End Sub

    ''' <summary>
    ''' Makes two passes over query results. For each item it builds a URL, downloads the response
    ''' and reads tagged values from it. Each response with a non-empty key tag becomes one row
    ''' written with login and with 0 (first pass) or 1 (second pass) in the third column. An empty
    ''' response marks the whole run as unsuccessful, but the loop carries on with the next item.
    ''' </summary>
    Private Sub DownloadRecords(ByVal codigo As String, ByVal login As String, ByVal senha As String)
        ' Counts rows written across both passes. The count is shown to the user only when some
        ' response came back empty.
        Dim downloads As Integer = 0
        Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        ' DoEvents lets the wait cursor appear before the long synchronous work begins.
        Visual.Forms.DoEvents()

        ' Same statement and log entry as at the start of ImportFile. It runs before any row is
        ' written, and its return value is not checked.
        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275725017), True, 0, False, String.Empty, String.Empty)
        AppSession.Session.Logger.WriteEntry(StringResources.GetCachedString(1276687544), StringResources.GetCachedString(1275724848), TiposLog.Sistema, String.Empty)

        Visual.Forms.DoEvents()

        Dim registros As Dados.Recordset = Nothing
        Dim sucesso As Boolean = True
        Dim periodoPadrao As String = String.Empty
        Dim dataFinalPadrao As String = String.Empty

        ' Fallback periods come from the current quarter: months 1-3 use month 3, 4-6 use 6, 7-9
        ' use 9, and 10-12 fall into Case Else with 12. For example, in May the final fallback
        ' joins the last day of June (from RetornaUltimoDiaMes), a fixed string and the current
        ' year.
        Select Case Now.Date.Month
            Case 1, 2, 3
                periodoPadrao = StringResources.GetCachedString(1277018174) & Now.Date.Year
                dataFinalPadrao = CStr(DataHora.RetornaUltimoDiaMes(3, Now.Date.Year, Date.MinValue)) & StringResources.GetCachedString(1275724813) & Now.Date.Year
            Case 4, 5, 6
                periodoPadrao = StringResources.GetCachedString(1275724824) & Now.Date.Year
                dataFinalPadrao = CStr(DataHora.RetornaUltimoDiaMes(6, Now.Date.Year, Date.MinValue)) & StringResources.GetCachedString(1275724901) & Now.Date.Year
            Case 7, 8, 9
                periodoPadrao = StringResources.GetCachedString(1275724912) & Now.Date.Year
                dataFinalPadrao = CStr(DataHora.RetornaUltimoDiaMes(9, Now.Date.Year, Date.MinValue)) & StringResources.GetCachedString(1275724925) & Now.Date.Year
            Case Else
                periodoPadrao = StringResources.GetCachedString(1275724872) & Now.Date.Year
                dataFinalPadrao = CStr(DataHora.RetornaUltimoDiaMes(12, Now.Date.Year, Date.MinValue)) & StringResources.GetCachedString(1275724885) & Now.Date.Year
        End Select


        '---------------------------------------------------------------------
        'REALIZAR DOWNLOAD DE NOVOS 
        '---------------------------------------------------------------------

        Dim chave As String
        ' The first pass runs only when the call returns more than zero. A return of zero or less
        ' skips straight to the second query.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275725216), registros, String.Empty, True, String.Empty, False) > 0 Then
            While Not registros.EOF

                Dim codigoItem As String = CStr(registros.Value(StringResources.GetCachedString(1276842564)))
                Dim sufixo As String = StringResources.GetCachedString(1276648305)
                ' Codes longer than 8 characters are split. The first 8 characters stay in
                ' codigoItem and the rest become the suffix, so ABCDEFGH12 gives ABCDEFGH and 12.
                ' Codes of 8 characters or fewer keep the default suffix from resources.
                If codigoItem.Length > 8 Then
                    sufixo = Strings.Right(codigoItem, codigoItem.Length - 8)
                    codigoItem = Strings.Left(codigoItem, 8)
                End If

                ' Fixed resource fragments surround codigo, senha, codigoItem, login and sufixo,
                ' which are inserted as-is in that order.
                Dim url As String = StringResources.GetCachedString(1275725075) & codigo & StringResources.GetCachedString(1275725128) & senha & StringResources.GetCachedString(1275725141) & codigoItem & StringResources.GetCachedString(1275724452) & login & StringResources.GetCachedString(1275724467) & sufixo & StringResources.GetCachedString(1275724478)
                Dim resposta As String = Rede.HttpTCP.DownloadString(url, String.Empty, -1, False, StringResources.GetCachedString(1275724526), Nothing)
                ' Only an empty response clears sucesso. A non-empty response without the key tag
                ' is skipped silently and does not count as a failure.
                If resposta <> String.Empty Then

                    chave = XHtml.LerTag(StringResources.GetCachedString(1276644844), resposta, True, String.Empty, False)
                    If chave <> String.Empty Then

                        Dim descricao As String = XHtml.LerTag(StringResources.GetCachedString(1276650351), resposta, True, String.Empty, False)
                        ' ValEx turns each tag's text into a Double. Its result for missing or
                        ' non-numeric text is whatever ValEx returns for such input.
                        Dim valor1 As Double = Numeros.ValEx(XHtml.LerTag(StringResources.GetCachedString(1275675743), resposta, True, String.Empty, False), Numeros.TiposNumerosValEx.Padrao)
                        Dim valor2 As Double = Numeros.ValEx(XHtml.LerTag(StringResources.GetCachedString(1275675747), resposta, True, String.Empty, False), Numeros.TiposNumerosValEx.Padrao)
                        Dim valor3 As Double = Numeros.ValEx(XHtml.LerTag(StringResources.GetCachedString(1276378407), resposta, True, String.Empty, False), Numeros.TiposNumerosValEx.Padrao)
                        Dim valor4 As Double = Numeros.ValEx(XHtml.LerTag(StringResources.GetCachedString(1276378422), resposta, True, String.Empty, False), Numeros.TiposNumerosValEx.Padrao)
                        Dim texto1 As String = XHtml.LerTag(StringResources.GetCachedString(1276651519), resposta, True, String.Empty, False)
                        Dim texto2 As String = XHtml.LerTag(StringResources.GetCachedString(1276645744), resposta, True, String.Empty, False)
                        Dim texto3 As String = XHtml.LerTag(StringResources.GetCachedString(1276378374), resposta, True, String.Empty, False)

                        ' Period tags missing from the response fall back to the quarter defaults
                        ' computed before the loop.
                        Dim periodoInicial As String = XHtml.LerTag(StringResources.GetCachedString(1275724537), resposta, True, String.Empty, False)
                        If periodoInicial = String.Empty Then
                            periodoInicial = periodoPadrao
                        End If
                        Dim periodoFinal As String = XHtml.LerTag(StringResources.GetCachedString(1276377833), resposta, True, String.Empty, False)
                        If periodoFinal = String.Empty Then
                            periodoFinal = dataFinalPadrao
                        End If

                        ' The flag is turned off only around this single write and set back once
                        ' TBGravaRegistro returns.
                        AppSession.GetDatabase().GravarLogEventos = False

                        ' Thirteen column names are paired by position with thirteen values, so
                        ' both arrays must keep the same length and order. The match condition is
                        ' built from chave and login with quotes doubled by SqlText. The third
                        ' value, 0, marks rows from this pass.
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276687544), _
                                    New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276647743), StringResources.GetCachedString(1277124824), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276378573), StringResources.GetCachedString(1276378613), StringResources.GetCachedString(1276378407), StringResources.GetCachedString(1276378422), StringResources.GetCachedString(1276377755), StringResources.GetCachedString(1276377833), StringResources.GetCachedString(1276651519), StringResources.GetCachedString(1276645744), StringResources.GetCachedString(1276378374)}, _
                                    New Object() {chave, login, 0, descricao, valor1, valor2, valor3, valor4, periodoInicial, periodoFinal, texto1, texto2, texto3}, _
                                    StringResources.GetCachedString(1276648071) & SqlText(chave) & StringResources.GetCachedString(1275724498) & SqlText(login) & StringResources.GetCachedString(1275724323), _
                                    False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                        AppSession.GetDatabase().GravarLogEventos = True
                        ' Incremented only after the write call returns, so skipped responses are
                        ' not counted.
                        downloads = downloads + 1

                    End If

                Else

                    sucesso = False

                End If

                registros.MoveNext()

            End While
        End If

        ' Drops the first result set before the second query reuses the variable.
        registros = Nothing

        Dim chave2 As String
        ' The second pass reads a different column and uses different leading and trailing URL
        ' fragments. There is no suffix, the third column stores 1, and a different tail ends the
        ' match condition.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275724350), registros, String.Empty, True, String.Empty, False) > 0 Then
            While Not registros.EOF

                Dim codigoItem2 As String = CStr(registros.Value(StringResources.GetCachedString(1276854102)))
                ' No 8-character split here: codigoItem2 is inserted whole.
                Dim url2 As String = StringResources.GetCachedString(1275724694) & codigo & StringResources.GetCachedString(1275725128) & senha & StringResources.GetCachedString(1275725141) & codigoItem2 & StringResources.GetCachedString(1275724452) & login & StringResources.GetCachedString(1275724751)
                Dim resposta2 As String = Rede.HttpTCP.DownloadString(url2, String.Empty, -1, False, StringResources.GetCachedString(1275724526), Nothing)

                If resposta2 <> String.Empty Then

                    chave2 = XHtml.LerTag(StringResources.GetCachedString(1276644844), resposta2, True, String.Empty, False)
                    If chave2 <> String.Empty Then

                        Dim descricao As String = XHtml.LerTag(StringResources.GetCachedString(1276650351), resposta2, True, String.Empty, False)
                        Dim valor1 As Double = Numeros.ValEx(XHtml.LerTag(StringResources.GetCachedString(1275675743), resposta2, True, String.Empty, False), Numeros.TiposNumerosValEx.Padrao)
                        Dim valor2 As Double = Numeros.ValEx(XHtml.LerTag(StringResources.GetCachedString(1275675747), resposta2, True, String.Empty, False), Numeros.TiposNumerosValEx.Padrao)
                        Dim valor3 As Double = Numeros.ValEx(XHtml.LerTag(StringResources.GetCachedString(1276378407), resposta2, True, String.Empty, False), Numeros.TiposNumerosValEx.Padrao)
                        Dim valor4 As Double = Numeros.ValEx(XHtml.LerTag(StringResources.GetCachedString(1276378422), resposta2, True, String.Empty, False), Numeros.TiposNumerosValEx.Padrao)
                        Dim texto1 As String = XHtml.LerTag(StringResources.GetCachedString(1276651519), resposta2, True, String.Empty, False)
                        Dim texto2 As String = XHtml.LerTag(StringResources.GetCachedString(1276645744), resposta2, True, String.Empty, False)
                        Dim texto3 As String = XHtml.LerTag(StringResources.GetCachedString(1276378374), resposta2, True, String.Empty, False)

                        Dim periodoInicial As String = XHtml.LerTag(StringResources.GetCachedString(1275724537), resposta2, True, String.Empty, False)
                        If periodoInicial = String.Empty Then
                            periodoInicial = periodoPadrao
                        End If
                        Dim periodoFinal As String = XHtml.LerTag(StringResources.GetCachedString(1276377833), resposta2, True, String.Empty, False)
                        If periodoFinal = String.Empty Then
                            periodoFinal = dataFinalPadrao
                        End If

                        AppSession.GetDatabase().GravarLogEventos = False

                        ' Same column list as the first pass and as ImportFile. Only the value 1
                        ' and the condition tail differ.
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276687544), _
                                New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276647743), StringResources.GetCachedString(1277124824), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276378573), StringResources.GetCachedString(1276378613), StringResources.GetCachedString(1276378407), StringResources.GetCachedString(1276378422), StringResources.GetCachedString(1276377755), StringResources.GetCachedString(1276377833), StringResources.GetCachedString(1276651519), StringResources.GetCachedString(1276645744), StringResources.GetCachedString(1276378374)}, _
                                New Object() {chave2, login, 1, descricao, valor1, valor2, valor3, valor4, periodoInicial, periodoFinal, texto1, texto2, texto3}, _
                                StringResources.GetCachedString(1276648071) & SqlText(chave2) & StringResources.GetCachedString(1275724498) & SqlText(login) & StringResources.GetCachedString(1275724596), _
                                False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                        AppSession.GetDatabase().GravarLogEventos = True
                        downloads = downloads + 1

                    End If

                Else

                    sucesso = False

                End If

                registros.MoveNext()

            End While
        End If

        registros = Nothing

        Visual.Forms.Cursor(Nothing, Nothing)

        ' Success needs every response in both passes to be non-empty. If neither query returned
        ' rows, downloads stays 0 and the success message still shows.
        If sucesso Then

            AppSession.Session.Logger.WriteEntry(StringResources.GetCachedString(1276687544), StringResources.GetCachedString(1275724563), TiposLog.Informacao, String.Empty)
            ' Saves today's date, formatted by CDataBrasil with one substring replaced and a
            ' resource prefix in front. ImportFile saves the file path under this same key.
            AppSession.Session.FieldValues.SaveValue(StringResources.GetCachedString(1276687544), StringResources.GetCachedString(1275724659), StringResources.GetCachedString(1275724668) & Replace(NORRARA.Formatacao.CDataBrasil(Now.Date, False, StringResources.GetCachedString(1276649005)), StringResources.GetCachedString(1276685616), StringResources.GetCachedString(1276641573)), True)
            Geral.MsgBox(StringResources.GetCachedString(1275724626), MsgBoxStyle.Information, String.Empty)
            Exit Sub

        End If

        ' Reached when at least one response was empty. The message reports how many rows were
        ' written before and after that failure.
        AppSession.Session.Logger.WriteEntry(StringResources.GetCachedString(1276687544), StringResources.GetCachedString(1275723875), TiposLog.Informacao, String.Empty)
        Geral.MsgBox(StringResources.GetCachedString(1275723853) & downloads & StringResources.GetCachedString(1275724285), MsgBoxStyle.Exclamation, String.Empty)

    End Sub

#End Region

#Region "Carga do CSV"

    ''' <summary>
    ''' The dialog is seeded with the current path. The text box changes only when
    ''' DialogoAbrirArquivo returns True, so cancelling keeps the old path.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        ' Exibe uma dialog box para seleção do arquivo
        Dim caminhoArquivo As String = FilePathTextBox.Text
        If Arquivos.DialogoAbrirArquivo(caminhoArquivo, StringResources.GetCachedString(1275724236), String.Empty, StringResources.GetCachedString(1275724085)) Then
            FilePathTextBox.Text = caminhoArquivo
        End If
    End Sub

    ''' <summary>
    ''' Loads the icon and button image, updates the main window with the form's text and name, then
    ''' calls Initialize(False), which does nothing if the form was already initialized.
    ''' </summary>
    Private Sub DataImportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276961019), 0)

        BrowseButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276156712), 0)
        AppHost.AppSession.MainWindow().Update(Me.Text, Me.Name, False)
        Me.Initialize(False)
    End Sub

    ''' <summary>
    ''' Updates the main window with the same arguments as on load, then disposes the form.
    ''' </summary>
    Private Sub DataImportForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        AppHost.AppSession.MainWindow().Update(Me.Text, Me.Name, False)
        MyBase.Dispose()

    End Sub

    '-------------------------------------------------------------------------------------------------------
    'SUBROTINA DE INICIALIZAÇÃO GLOBAL DO FORMULÁRIO
    'DEVE SER USADO PARA INICIALIZAR O FORM NO EVENTO LOAD OU REALIZAR A INICIALIZAÇÃO EM RESUME
    '-------------------------------------------------------------------------------------------------------
    Public Overloads Sub Initialize(Optional ByVal forceRefresh As Boolean = False)
        ' With forceRefresh False this body runs once per instance; passing True repeats it. The
        ' body selects tab 0, refreshes the label and loads the saved field values.
        If forceRefresh OrElse Not _isInitialized Then
            MainTabs.SelectedIndex = 0
            Call UpdateLastUpdateLabel()
            Call FormStateHelpers.LoadFormFields(Me, String.Empty)
            _isInitialized = True
        End If
    End Sub

#Region " Mouse e Teclado Eventos "

    Private Sub FecharFormKey(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' FormClosing fires before FormClosed, so the fields are saved before the form is
        ' disposed.
        Call FormStateHelpers.SaveFormFields(Me, String.Empty)
    End Sub

#End Region

    Private Sub HelpLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles HelpLinkLabel.LinkClicked
        ' The link text itself is handed to ExecutarCMD.
        Geral.ExecutarCMD(HelpLinkLabel.Text, String.Empty, False, True)
    End Sub

#End Region

    ''' <summary>
    ''' Checks the user, the file name's prefix and suffix, and the header line, then writes one row
    ''' per usable data line. Every early exit restores the cursor, shows a warning and logs the
    ''' same entry used by DownloadRecords on failure.
    ''' </summary>
    Private Sub ImportFile(ByVal arquivo As String)

        Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        Visual.Forms.DoEvents()

        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275725017), True, 0, False, String.Empty, String.Empty)
        AppSession.Session.Logger.WriteEntry(StringResources.GetCachedString(1276687544), StringResources.GetCachedString(1275724848), TiposLog.Sistema, String.Empty)

        Visual.Forms.DoEvents()

        ' The user comes from the first address field, trimmed and upper-cased, and is stored in
        ' every row and used in every match condition.
        Dim usuario As String = UCase(Trim(AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276647743))))
        If usuario = String.Empty Then
            Visual.Forms.Cursor(Nothing, Nothing)
            Visual.Forms.DoEvents()
            Geral.MsgBox(StringResources.GetCachedString(1275724054), MsgBoxStyle.Exclamation, String.Empty)
            AppSession.Session.Logger.WriteEntry(StringResources.GetCachedString(1276687544), StringResources.GetCachedString(1275723875), TiposLog.Informacao, String.Empty)
            Exit Sub
        End If

        Dim nomeArquivo As String = Arquivos.RetornaNomeArquivo(arquivo, True)
        ' Case-insensitive: for user ANA, a file name made of the fixed prefix followed by ana
        ' still passes.
        If Not nomeArquivo.StartsWith(StringResources.GetCachedString(1275724117) & usuario.ToUpper(), StringComparison.InvariantCultureIgnoreCase) Then
            Visual.Forms.Cursor(Nothing, Nothing)
            Visual.Forms.DoEvents()
            Geral.MsgBox(StringResources.GetCachedString(1275727528) & usuario.ToUpper() & StringResources.GetCachedString(1276145455), MsgBoxStyle.Exclamation, String.Empty)
            AppSession.Session.Logger.WriteEntry(StringResources.GetCachedString(1276687544), StringResources.GetCachedString(1275723875), TiposLog.Informacao, String.Empty)
            Exit Sub
        End If

        ' The name must also end with a fixed resource string, again compared case-insensitively.
        If Not nomeArquivo.EndsWith(StringResources.GetCachedString(1275727552), StringComparison.InvariantCultureIgnoreCase) Then
            Visual.Forms.Cursor(Nothing, Nothing)
            Visual.Forms.DoEvents()
            Geral.MsgBox(StringResources.GetCachedString(1275727567), MsgBoxStyle.Exclamation, String.Empty)
            AppSession.Session.Logger.WriteEntry(StringResources.GetCachedString(1276687544), StringResources.GetCachedString(1275723875), TiposLog.Informacao, String.Empty)
            Exit Sub
        End If

        ' Splitting on carriage return only leaves any line feed at the start of each following
        ' line. The first line must equal the header string exactly, apart from case, so trailing
        ' spaces make it fail.
        Dim linhas As String() = Arquivos.LerArquivoTexto(arquivo, True, Nothing, String.Empty, False).Split(ControlChars.Cr)
        If linhas Is Nothing OrElse linhas.Count() <= 0 OrElse Not linhas(0).Equals(StringResources.GetCachedString(1275727365), StringComparison.InvariantCultureIgnoreCase) Then
            Visual.Forms.Cursor(Nothing, Nothing)
            Visual.Forms.DoEvents()
            Geral.MsgBox(StringResources.GetCachedString(1275727755), MsgBoxStyle.Exclamation, String.Empty)
            AppSession.Session.Logger.WriteEntry(StringResources.GetCachedString(1276687544), StringResources.GetCachedString(1275723875), TiposLog.Informacao, String.Empty)
            Exit Sub
        End If

        Dim contador As Integer
        contador = 0

        ' The popup's maximum is the full line count, header included. contador rises for every
        ' line, including skipped ones, so the bar reaches its end.
        AppSession.ProgressPopup.Show(linhas.Count(), String.Empty, StringResources.GetCachedString(1275727865), True, True)
        For Each linha As String In linhas

            contador = contador + 1
            AppSession.ProgressPopup.Update(contador, String.Empty, False)

            If linha.StartsWith(StringResources.GetCachedString(1276338861)) Then
                ' Replace removes every occurrence of that string in the line, not only the
                ' leading one.
                linha = linha.Replace(StringResources.GetCachedString(1276338861), String.Empty)
            End If

            ' Lines of zero or one character are skipped, such as the empty piece left after a
            ' trailing carriage return.
            If Len(linha) > 1 Then
                ' Columns sit at fixed positions 0 to 12. A line with fewer than 13 fields raises
                ' an index error inside the Try, which shows the error and moves on to the next
                ' line.
                Dim colChave1 As Short = 0, colChave2 As Short = 1, colLimpar As Short = 2, colDescricao As Short = 3
                Dim colValor1 As Short = 4, colValor2 As Short = 5, colValor3 As Short = 6
                Dim colValor4 As Short = 7, colPeriodoInicial As Short = 8, colPeriodoFinal As Short = 9
                Dim colTexto1 As Short = 10, colTexto2 As Short = 11, colTexto3 As Short = 12
                Dim campos As String()

                campos = linha.Split(";"c)

                ' Lines whose trimmed first field equals a fixed resource string are skipped. This
                ' check is outside the Try, which is safe because Split always returns at least
                ' one element.
                If Not Trim(campos(colChave1)).Equals(StringResources.GetCachedString(1276964611), StringComparison.InvariantCultureIgnoreCase) Then

                    Try

                        ' The key joins the first two fields untrimmed, so 12 and 345 give 12345.
                        Dim chave As String = campos(colChave1) & campos(colChave2)
                        ' Val of the third field must equal 1, so 1, " 1" and 1.0 all set limpar.
                        ' The flag is stored as 1 or 0 and also appended to the match condition.
                        Dim limpar As Boolean = (Val(campos(colLimpar)) = 1)
                        ' The loop strips the leading resource string one character at a time,
                        ' re-trimming each pass, until the description no longer starts with it.
                        Dim descricao As String = Trim(campos(colDescricao)) : Do While descricao.StartsWith(StringResources.GetCachedString(1276641573))
                            descricao = Trim(Strings.Right(descricao, Len(descricao) - 1))
                        Loop : descricao = Trim(descricao)
                        Dim valor1 As Double = Numeros.ValEx(campos(colValor1), Numeros.TiposNumerosValEx.Padrao)
                        Dim valor2 As Double = Numeros.ValEx(campos(colValor2), Numeros.TiposNumerosValEx.Padrao)
                        Dim valor3 As Double = Numeros.ValEx(campos(colValor3), Numeros.TiposNumerosValEx.Padrao)
                        Dim valor4 As Double = Numeros.ValEx(campos(colValor4), Numeros.TiposNumerosValEx.Padrao)
                        Dim periodoInicial As String = Trim(campos(colPeriodoInicial))
                        Dim periodoFinal As String = Trim(campos(colPeriodoFinal))
                        Dim texto1 As String = Trim(campos(colTexto1))
                        Dim texto2 As String = Trim(campos(colTexto2))
                        Dim texto3 As String = Trim(campos(colTexto3))

                        ' Logging is off only for this write. The Catch below turns it back on, so
                        ' one bad line cannot leave it disabled.
                        AppSession.GetDatabase().GravarLogEventos = False

                        Call AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276687544), _
                                      New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276647743), StringResources.GetCachedString(1277124824), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276378573), StringResources.GetCachedString(1276378613), StringResources.GetCachedString(1276378407), StringResources.GetCachedString(1276378422), StringResources.GetCachedString(1276377755), StringResources.GetCachedString(1276377833), StringResources.GetCachedString(1276651519), StringResources.GetCachedString(1276645744), StringResources.GetCachedString(1276378374)}, _
                                      New Object() {chave, usuario, If(limpar, 1, 0), descricao, valor1, valor2, valor3, valor4, periodoInicial, periodoFinal, texto1, texto2, texto3}, _
                                      StringResources.GetCachedString(1276648071) & SqlText(chave) & StringResources.GetCachedString(1275724498) & SqlText(usuario) & StringResources.GetCachedString(1276378527) & CStr(If(limpar, 1, 0)), _
                                      False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)

                        AppSession.GetDatabase().GravarLogEventos = True

                    Catch ex As System.Exception
                        ' A failed line shows its error, and the loop continues. Failures are not
                        ' counted, and the final message is the same either way.
                        AppSession.GetDatabase().GravarLogEventos = True
                        Geral.ExibeErros(ex, String.Empty)
                    End Try

                End If

            End If
        Next

        ' After all lines are processed, the popup is hidden, completion is logged, and the file
        ' path is saved under the key DownloadRecords uses for its date text.
        AppSession.ProgressPopup.Hide(True)
        Call AppSession.Session.Logger.WriteEntry(StringResources.GetCachedString(1276687544), StringResources.GetCachedString(1275724563), TiposLog.Informacao, String.Empty)
        AppSession.Session.FieldValues.SaveValue(StringResources.GetCachedString(1276687544), StringResources.GetCachedString(1275724659), arquivo, True)
        Visual.Forms.Cursor(Nothing, Nothing)
        Visual.Forms.DoEvents()
        Call Geral.MsgBox(StringResources.GetCachedString(1275727652), MsgBoxStyle.Information, String.Empty)

    End Sub

    Private Sub UpdateLastUpdateLabel()
        ' If a matching record exists, the label shows GetDateRangeText with the same date literal
        ' for both bounds; otherwise it shows fixed resource text. The value saved after an import
        ' is not read here.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276687544), StringResources.GetCachedString(1275665746), True, StringResources.GetCachedString(1276644844)) Then
            LastUpdateLabel.Text = FiscalItemRules.GetDateRangeText(#1/1/1753#, #1/1/1753#, String.Empty, String.Empty)
            Exit Sub
        End If
        LastUpdateLabel.Text = StringResources.GetCachedString(1276377855)
    End Sub

    Private Shared Function SqlText(ByVal value As String) As String
        ' Nothing becomes empty, and each single quote is doubled for use inside a single-quoted
        ' SQL literal, so it's becomes it''s.
        Return If(value, String.Empty).Replace("'", "''")
    End Function

End Class
