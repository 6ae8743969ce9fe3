' Exports label files from two tabs: one gives matched records sequential EAN-13 barcodes, the
' other writes purchase-order product labels. GenerateButton_Click picks the export by the
' selected tab. Each export checks the product and item fields, runs a filtered query into a
' Dados.Recordset, writes a delimited file in the temp folder, updates each record it handles, and
' opens the file when at least one label was written. Initialize configures the combo and typed
' text boxes once per form and calls LoadFormFields. FormClosing stores the three prefix boxes and
' calls SaveFormFields, so the two calls pair across sessions.
Imports NORRARA

Public NotInheritable Class EanLabelForm

#Region "Eventos"

    ''' <summary>
    ''' The quantity box, limit box and limit label are shown only while the checkbox is checked.
    ''' ExportarEtiquetasComCodigoBarrasEAN13 reads both boxes only when it is checked, so hidden
    ''' values never take effect.
    ''' </summary>
    Private Sub UseLimitCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles UseLimitCheckBox.CheckedChanged
        If Me.UseLimitCheckBox.Checked Then
            Me.QuantityTextBox.Visible = True
            Me.LimitTextBox.Visible = True
            Me.LimitLabel.Visible = True
        Else
            Me.QuantityTextBox.Visible = False
            Me.LimitTextBox.Visible = False
            Me.LimitLabel.Visible = False
        End If
    End Sub

    Private Sub GenerateButton_Click(sender As Object, e As EventArgs) Handles GenerateButton.Click
        ' Only tab indexes 0 and 1 start an export; any other selected tab makes the button do
        ' nothing.
        Select Case Me.OptionsTabControl.SelectedIndex
            Case 0 'Etiquetas de Códigos de Barra EAN-13
                Me.ExportarEtiquetasComCodigoBarrasEAN13()
            Case 1 'Etiquetas de Produtos para Pedidos de Compra
                Me.ExportarEtiquetasProdutoPedidoCompra()
        End Select
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub ItemSearchButton_Click(sender As Object, e As EventArgs) Handles ItemSearchButton.Click
        ' Opens the shared lookup dialog, keyed by a cached string, with ItemCodeTextBox as the
        ' box that receives the chosen value. The same cached key is passed to the access check in
        ' OpenItemLookup.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645968), Me.ItemCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub ProductSearchButton_Click(sender As Object, e As EventArgs) Handles ProductSearchButton.Click
        ' Same lookup call as the item search, but with ProductCodeTextBox as the target and its
        ' own cached key, which OpenProductLookup also uses.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), Me.ProductCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub EanLabelForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon("Impressora", 0)
        ' The same UpdateWindowList call is made again in FormClosed with identical arguments.
        AppHost.AppSession.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        Me.Initialize(False)
    End Sub

    Private Sub EanLabelForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        ' The form disposes itself once closed, so this instance cannot be shown again afterwards.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Passing True forces a full reset. Passing False, as Load does, runs the setup only on the
    ''' first call for this instance.
    ''' </summary>
    Public Sub Initialize(Optional pblnInicializacao As Boolean = False)
        ' A Static local in an instance method keeps its value per form instance between calls, so
        ' it records whether setup has already run here.
        Static mblnJaIniciado As Boolean

        If Not pblnInicializacao AndAlso mblnJaIniciado Then
            Exit Sub
        End If

        ' The export queries compare the combo text literally with "SEM FILTRO" and otherwise use
        ' its first character as the status filter. For example, "C - COMPRADO" filters by 'C'.
        ' New entries must start with their filter letter.
        Me.StatusComboBox.Items.Clear()
        Me.StatusComboBox.Items.Add("SEM FILTRO")
        Me.StatusComboBox.Items.Add("P - PENDÊNCIAS")
        Me.StatusComboBox.Items.Add("C - COMPRADO")
        Me.StatusComboBox.Items.Add("E - ENTREGUE")
        Me.StatusComboBox.Items.Add("I - INOVALOG")
        Me.StatusComboBox.SelectedIndex = 0

        ' The product code is configured as integers, while the item and numeric boxes use the
        ' numeric type. Each box with a search button and link label gets them wired here.
        Me.ProductCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiros, Me.ProductSearchButton, Me.ProductLinkLabel, 0, False)
        Me.ItemCodeTextBox.Configura(NORRARA.Visual.TiposDados.Numericos, Me.ItemSearchButton, Me.ItemLinkLabel, 0, False)
        Me.QuantityTextBox.Configura(NORRARA.Visual.TiposDados.Numericos, Nothing, Nothing, 0, False)
        Me.LimitTextBox.Configura(NORRARA.Visual.TiposDados.Numericos, Nothing, Nothing, 0, False)
        Me.PrefixTextBox.Configura(NORRARA.Visual.TiposDados.Numericos, Nothing, Nothing, 0, False)
        Me.MiddleTextBox.Configura(NORRARA.Visual.TiposDados.Numericos, Nothing, Nothing, 0, False)
        Me.SequenceTextBox.Configura(NORRARA.Visual.TiposDados.Numericos, Nothing, Nothing, 0, False)

        ' Ten characters caps each prefix. The EAN-13 export needs room in a 12-digit body for the
        ' sequence number, so a long prefix leaves few sequence digits before the overflow stop.
        Me.PrefixTextBox.MaxLength = 10
        Me.MiddleTextBox.MaxLength = 10
        Me.SequenceTextBox.MaxLength = 10

        ' Saved field values are loaded after configuration so they land in boxes whose types and
        ' limits are already set.
        Call FormStateHelpers.LoadFormFields(Me, String.Empty)
        Me.OptionsTabControl.SelectedIndex = 0
        ' The handler is called directly so control visibility matches the restored checkbox
        ' state. A restored value equal to the designer default would not raise CheckedChanged.
        Me.UseLimitCheckBox_CheckedChanged(Me.UseLimitCheckBox, New EventArgs)

        mblnJaIniciado = True
    End Sub

    Private Sub EanLabelForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' The three prefix boxes are stored explicitly under one cached section key before the
        ' general field save.
        AppSession.CurrentState.FieldValues.SetValue(StringResources.GetCachedString(1276842962), StringResources.GetCachedString(1276955746), Me.PrefixTextBox.Text, True)
        AppSession.CurrentState.FieldValues.SetValue(StringResources.GetCachedString(1276842962), StringResources.GetCachedString(1276955757), Me.MiddleTextBox.Text, True)
        AppSession.CurrentState.FieldValues.SetValue(StringResources.GetCachedString(1276842962), StringResources.GetCachedString(1276955772), Me.SequenceTextBox.Text, True)
        Call FormStateHelpers.SaveFormFields(Me, String.Empty)
    End Sub

    ''' <summary>
    ''' After the access check passes, the target form is hidden if already open, reinitialized,
    ''' filled with the current item code and shown. The hide and reinitialize steps leave the form
    ''' reset even when it was already open.
    ''' </summary>
    Public Sub OpenItemLookup(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ItemLinkLabel.LinkClicked
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645968), StringResources.GetCachedString(1276644140), DialogMode.None, True, String.Empty, False) Then
            If FormStateHelpers.IsFormOpen(StringResources.GetCachedString(1276955727)) Then
                AppHost.AppSession.PageEntryForm.Hide()
            End If

            AppHost.AppSession.PageEntryForm.Initialize(False)
            AppHost.AppSession.PageEntryForm.CodeBox.Text = Me.ItemCodeTextBox.Text
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.PageEntryForm, True, False, True, True, String.Empty, DialogMode.None, DialogResult.None)
        End If
    End Sub

    Public Sub OpenProductLookup(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ProductLinkLabel.LinkClicked
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276644140), DialogMode.None, True, String.Empty, False) Then
            If FormStateHelpers.IsFormOpen(StringResources.GetCachedString(1276956065)) Then
                AppHost.AppSession.ProductForm.Hide()
            End If

            AppHost.AppSession.ProductForm.Initialize(False)
            ' The product code is copied into the target form's PhoneBox, the field that form uses
            ' for its code lookup.
            AppHost.AppSession.ProductForm.PhoneBox.Text = Me.ProductCodeTextBox.Text
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, True, False, True, True, String.Empty, DialogMode.None, DialogResult.None)
        End If
    End Sub

    Private Sub ItemCodeTextBox_TextChanged(sender As Object, e As EventArgs) Handles ItemCodeTextBox.TextChanged
        ' Runs on every keystroke and re-reads the name from the database. Val turns the text into
        ' a number, so empty or non-numeric text queries code 0.
        Me.ItemNameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & CStr(Val(Me.ItemCodeTextBox.Text)), False)
    End Sub

    Private Sub ProductCodeTextBox_TextChanged(sender As Object, e As EventArgs) Handles ProductCodeTextBox.TextChanged
        ' The product code is treated as text. It passes through SqlText and sits between two
        ' cached fragments, like the existence checks in both exports.
        Me.ProductNameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(Me.ProductCodeTextBox.Text) & StringResources.GetCachedString(1276645316), False)
    End Sub

#End Region


#Region "Métodos"

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal. For example,
    ''' O'NEIL becomes O''NEIL.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    Private Sub ExportarEtiquetasComCodigoBarrasEAN13()
        Dim strLinha As String = String.Empty,
            strPrefixoSequencial As String = String.Empty,
            strNomeArquivoSaida As String = String.Empty,
            intOrdem As Integer,
            intQuantidadeExportada As Integer,
            dtr As Dados.Recordset = Nothing,
            intFila As Short,
            strUltimoCodigo As String

        ' The checked radio chooses which box supplies the barcode prefix, and an empty chosen box
        ' stops the export with focus on it. If no radio is checked, the prefix stays empty.
        If Me.FixedRadio.Checked Then
            If Me.PrefixTextBox.Text = vbNullString Then
                Geral.MsgBox(StringResources.GetCachedString(1276952680), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(Me.PrefixTextBox, True, True)
                Exit Sub
            Else
                strPrefixoSequencial = Me.PrefixTextBox.Text
            End If
        ElseIf Me.MiddleRadio.Checked Then
            If Me.MiddleTextBox.Text = vbNullString Then
                Geral.MsgBox(StringResources.GetCachedString(1276952653), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(Me.MiddleTextBox, True, True)
                Exit Sub
            Else
                strPrefixoSequencial = Me.MiddleTextBox.Text
            End If
        ElseIf Me.SequenceRadio.Checked Then
            If Me.SequenceTextBox.Text = vbNullString Then
                Geral.MsgBox(StringResources.GetCachedString(1276953014), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(Me.SequenceTextBox, True, True)
                Exit Sub
            Else
                strPrefixoSequencial = Me.SequenceTextBox.Text
            End If
        End If

        ' Product and item codes are optional filters. They are checked for existence only when
        ' typed, so a wrong code aborts before any query or file is made.
        If Me.ProductCodeTextBox.Text <> vbNullString Then
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(Me.ProductCodeTextBox.Text) & StringResources.GetCachedString(1276645316), True, "Impressões") Then
                Geral.MsgBox(StringResources.GetCachedString(1276953900), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(Me.ProductCodeTextBox, True, True)
                Exit Sub
            End If
        End If
        If Me.ItemCodeTextBox.Text <> vbNullString Then
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & CStr(Val(Me.ItemCodeTextBox.Text)), True, "Impressões") Then
                Geral.MsgBox(StringResources.GetCachedString(1276953884), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(Me.ItemCodeTextBox, True, True)
                Exit Sub
            End If
        End If

        ' Builds the criteria from up to three optional parts. The item filter is skipped when Val
        ' gives 0, the product code is trimmed and escaped, and the status is the combo's first
        ' letter in quotes. TBExecutaSql fills dtr, and a result of zero or less ends the export
        ' before the output file is created.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276952987) & AppSession.GetDatabase().MontaCriteriosSql( _
                If(Val(Me.ItemCodeTextBox.Text) = 0, String.Empty, StringResources.GetCachedString(1276953278) & CStr(Val(Me.ItemCodeTextBox.Text))) _
                & If(Trim(Me.ProductCodeTextBox.Text) = vbNullString, String.Empty, StringResources.GetCachedString(1276872175) & SqlText(Trim(Me.ProductCodeTextBox.Text)) & StringResources.GetCachedString(1276645316)) _
                & If(Me.StatusComboBox.Text = "SEM FILTRO", String.Empty, StringResources.GetCachedString(1276953228) & "'" & Strings.Left(Me.StatusComboBox.Text, 1) & "'") _
                & StringResources.GetCachedString(1276953034), True) & StringResources.GetCachedString(1276953310), dtr, String.Empty, False, String.Empty, False) <= 0 Then
            Geral.MsgBox(StringResources.GetCachedString(1276952865), MsgBoxStyle.Exclamation, String.Empty)
            dtr = Nothing
            Exit Sub
        End If

        AppSession.CurrentState.Logger.Write(Me.Text, "Iniciando processamento de impressão de etiquetas de produtos com código de barras EAN-13", Dados.TiposLog.Informacao, String.Empty)

        ' The file name is fixed inside the temp folder. OpenMode.Output truncates it, so each run
        ' replaces the previous export.
        strNomeArquivoSaida = Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & "EtiquetasComCódBarrasParaExportação.lss"
        intFila = CShort(FreeFile())
        FileOpen(intFila, strNomeArquivoSaida, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
        ' The header lines are framed by "EF-COM-EAN13" markers, and the "MI-" line lists the
        ' semicolon-separated column titles. The same marker pairs frame the limit and overflow
        ' notices written from the loop.
        PrintLine(intFila, "EF-COM-EAN13")
        PrintLine(intFila, StringResources.GetCachedString(1276956375))
        PrintLine(intFila, StringResources.GetCachedString(1276956185) & strPrefixoSequencial)
        PrintLine(intFila, "FN-" & Me.StatusComboBox.Text)
        PrintLine(intFila, "DT-" & CStr(Now))
        PrintLine(intFila, "EF-COM-EAN13")
        PrintLine(intFila, "MI-" & "Seq. ABC" & ";" & "COD.PRODUTO" & ";" & "Código" & ";" & "CÓDIGO DE BARRAS" & ";" & "Pront.")
        PrintLine(intFila, "EF-COM-EAN13")

        ' The progress total is the record count. Updates happen only when a record is consumed,
        ' not when a code collides.
        AppSession.ProgressPopup.Show(dtr.RecordCount, String.Empty, String.Empty, True, True)
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        Me.Enabled = False

        ' The sequence starts at the quantity box value when the limit option is checked and that
        ' value is positive; otherwise it starts at 1. With quantity 5 and limit 8, codes use
        ' sequence numbers 5 to 8 at most.
        intOrdem = CInt(If(Me.UseLimitCheckBox.Checked And Val(Me.QuantityTextBox.Text) > 0, Val(Me.QuantityTextBox.Text), 1))
        intQuantidadeExportada = 0

        ' Prefixes shorter than five characters are reformatted with a cached mask before any code
        ' is built. The loop below derives its padding width from the prefix length after this
        ' step.
        If Len(strPrefixoSequencial) < 5 Then
            strPrefixoSequencial = Formatacao.FormatEx(strPrefixoSequencial, StringResources.GetCachedString(1276884187), False, True, False, False)
        End If

        Do While Not dtr.EOF
            ' Stops once the next sequence number would pass the limit and writes a framed notice
            ' with the limit value. Records left in dtr get no code.
            If Me.UseLimitCheckBox.Checked AndAlso Val(Me.LimitTextBox.Text) > 0 AndAlso intOrdem > Val(Me.LimitTextBox.Text) Then
                PrintLine(intFila, "EF-COM-EAN13")
                PrintLine(intFila, StringResources.GetCachedString(1276956253) & CStr(Val(Me.LimitTextBox.Text)) & StringResources.GetCachedString(1276641638))
                PrintLine(intFila, "EF-COM-EAN13")
                Exit Do
            End If

            ' The sequence number is formatted with a mask of 12 minus the prefix length zeros, so
            ' prefix and sequence form the 12-digit body. With a 5-character prefix, order 42 is
            ' formatted with 7 zeros to 0000042. CalculaDigitoBarrasEAN13 then appends the check
            ' digit as the 13th character.
            strLinha = strPrefixoSequencial & Formatacao.FormatEx(CStr(intOrdem), New String("0"c, 12 - Len(strPrefixoSequencial)), False, True, False, False)
            strLinha &= CStr(Digitos.CalculaDigitoBarrasEAN13(strLinha))

            ' A line longer than 13 means the sequence outgrew its padding. The last code that fit
            ' is derived by dropping the check digit, removing the first occurrence of the prefix,
            ' and subtracting 1. A body of 7891210000000 with prefix 78912 gives 10000000 - 1 =
            ' 9999999.
            If Len(strLinha) > 13 Then
                strUltimoCodigo = CStr(Val(Replace(Strings.Left(strLinha, Len(strLinha) - 1), strPrefixoSequencial, String.Empty, 1, 1, CompareMethod.Binary)) - 1)
                Geral.MsgBox(StringResources.GetCachedString(1276956571) & strUltimoCodigo & StringResources.GetCachedString(1276956628), MsgBoxStyle.Exclamation, String.Empty)
                PrintLine(intFila, "EF-COM-EAN13")
                PrintLine(intFila, StringResources.GetCachedString(1276956571) & strUltimoCodigo & StringResources.GetCachedString(1276956628))
                PrintLine(intFila, "EF-COM-EAN13")
                Exit Do
            End If

            ' The sequence advances before the collision test, so an already used code is skipped
            ' and the next loop tries the following number for the same record.
            intOrdem += 1

            ' If the generated code already exists in the table used for the product checks, the
            ' line records the code and its current owner. The record is not moved, so it receives
            ' the next free number on a later pass.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276956474) & strLinha & StringResources.GetCachedString(1276645316), True, "Impressões") Then
                PrintLine(intFila, Formatacao.FormatEx(strLinha, StringResources.GetCachedString(1276834912), False, True, False, False) & StringResources.GetCachedString(1276679867) & _
                          Formatacao.FormatEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276956474) & strLinha & StringResources.GetCachedString(1276645316), False), StringResources.GetCachedString(1276834912), False, True, False, False) & _
                          StringResources.GetCachedString(1276956431))
            Else
                ' The free code is written onto the current record, selected by the record's key
                ' field. Only after that are the line printed, the counter raised, the record
                ' advanced and the progress bar moved.
                AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276956474) & strLinha & StringResources.GetCachedString(1276645316), _
                                                          CStr(StringResources.GetCachedString(1276648071) & dtr.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645316)), True, String.Empty)
                PrintLine(intFila, Formatacao.FormatEx(strLinha, StringResources.GetCachedString(1276834912), False, True, False, False) & StringResources.GetCachedString(1276679867) & _
                          Formatacao.FormatEx(CStr(dtr.Value(StringResources.GetCachedString(1276644844))), StringResources.GetCachedString(1276834912), False, True, False, False) & StringResources.GetCachedString(1276679867) & _
                          dtr.Value(StringResources.GetCachedString(1276650351)))
                intQuantidadeExportada += 1
                dtr.MoveNext()

                AppSession.ProgressPopup.Update(-1, String.Empty, False)
            End If
        Loop
        ' The file is closed before the popup and cursor are reset, so it is complete when
        ' ExecutarCMD opens it.
        FileClose(intFila)

        dtr = Nothing

        AppSession.ProgressPopup.Hide(True)

        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Me.Enabled = True

        ' The logged count covers assigned codes only; collision lines are not counted.
        AppSession.CurrentState.Logger.Write(Me.Text, StringResources.GetCachedString(1276956523) & CStr(intQuantidadeExportada), Dados.TiposLog.Informacao, String.Empty)
        ' The message wording depends on whether the limit option was used. The file is opened
        ' only when at least one code was assigned.
        If intQuantidadeExportada <= 0 Then
            Geral.MsgBox(StringResources.GetCachedString(1276956501) & If(Me.UseLimitCheckBox.Checked, StringResources.GetCachedString(1276955776), String.Empty) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
        Else
            Geral.MsgBox(StringResources.GetCachedString(1276955879) & If(Me.UseLimitCheckBox.Checked, StringResources.GetCachedString(1276955776), String.Empty) & StringResources.GetCachedString(1276955847) & CStr(intQuantidadeExportada) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Information, String.Empty)
        End If
        If intQuantidadeExportada > 0 Then
            Geral.ExecutarCMD(strNomeArquivoSaida, String.Empty, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same validation, query, file and progress pattern as the EAN-13 export, but
    ''' there is no prefix, limit or overflow handling. Every fetched record gets exactly one line.
    ''' </summary>
    Private Sub ExportarEtiquetasProdutoPedidoCompra()
        Dim strCodigo As String,
            strNomeArquivoSaida As String,
            intQuantidadeExportada As Integer,
            dtr As Dados.Recordset = Nothing,
            intFila As Short

        If Me.ProductCodeTextBox.Text <> vbNullString Then
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(Me.ProductCodeTextBox.Text) & StringResources.GetCachedString(1276645316), True, "Impressões") Then
                Geral.MsgBox(StringResources.GetCachedString(1276953900), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(Me.ProductCodeTextBox, True, True)
                Exit Sub
            End If
        End If
        If Me.ItemCodeTextBox.Text <> vbNullString Then
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & CStr(Val(Me.ItemCodeTextBox.Text)), True, "Impressões") Then
                Geral.MsgBox(StringResources.GetCachedString(1276953884), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(Me.ItemCodeTextBox, True, True)
                Exit Sub
            End If
        End If

        ' The criteria are built exactly as in the EAN-13 export; only the leading query text and
        ' the closing fragment differ.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276953922) & AppSession.GetDatabase().MontaCriteriosSql( _
                If(Val(Me.ItemCodeTextBox.Text) = 0, String.Empty, StringResources.GetCachedString(1276953278) & CStr(Val(Me.ItemCodeTextBox.Text))) _
                & If(Trim(Me.ProductCodeTextBox.Text) = vbNullString, String.Empty, StringResources.GetCachedString(1276872175) & SqlText(Trim(Me.ProductCodeTextBox.Text)) & StringResources.GetCachedString(1276645316)) _
                & If(Me.StatusComboBox.Text = "SEM FILTRO", String.Empty, StringResources.GetCachedString(1276953228) & "'" & Strings.Left(Me.StatusComboBox.Text, 1) & "'") _
                & StringResources.GetCachedString(1276953317), True) & StringResources.GetCachedString(1276953310), dtr, String.Empty, False, String.Empty, False) <= 0 Then
            Geral.MsgBox(StringResources.GetCachedString(1276953137), MsgBoxStyle.Exclamation, String.Empty)
            dtr = Nothing
            Exit Sub
        End If

        AppSession.CurrentState.Logger.Write(Me.Text, "Iniciando processamento de impressão de etiquetas de produtos com tamanhos em cm", Dados.TiposLog.Informacao, String.Empty)

        ' Uses its own fixed temp file name, so the two exports do not overwrite each other's
        ' output.
        strNomeArquivoSaida = Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & "EtiquetasComTamanhosEmCmParaExportação.lss"
        intFila = CShort(FreeFile())
        FileOpen(intFila, strNomeArquivoSaida, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
        PrintLine(intFila, "EF-PED-CMP")
        PrintLine(intFila, StringResources.GetCachedString(1276953395))
        PrintLine(intFila, "FN-" & Me.StatusComboBox.Text)
        PrintLine(intFila, "DT-" & CStr(Now))
        PrintLine(intFila, "EF-PED-CMP")
        PrintLine(intFila, "MI-" & "COD.PRODUTO" & ";" & "Código" & ";" &
                           "EMBALAGEM" & ";" & "SITUAÇÃO" & ";" & "PEÇAS" & ";" & "Nº Pedido")
        PrintLine(intFila, "EF-PED-CMP")
        AppSession.ProgressPopup.Show(dtr.RecordCount, String.Empty, String.Empty, True, True)
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        Me.Enabled = False

        intQuantidadeExportada = 0
        Do Until dtr.EOF
            ' GetOrCreateCode yields a code for the record's key field. It is written onto the
            ' matching row before the line is printed, so the field read back on the next line
            ' reflects the same table.
            strCodigo = AccountingRules.GetOrCreateCode(CStr(dtr.Value(StringResources.GetCachedString(1276644844))))

            AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276952809) & strCodigo & StringResources.GetCachedString(1276645316), _
                                                      CStr(StringResources.GetCachedString(1276648071) & dtr.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645316)), True, String.Empty)

            ' Each line holds a field re-read from the table by the record key, the code in its
            ' own mask, the key itself and one more recordset field, joined by the same cached
            ' separator used in the EAN-13 lines.
            PrintLine(intFila, Formatacao.FormatEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842962), StringResources.GetCachedString(1276685106), CStr(StringResources.GetCachedString(1276648071) & dtr.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645316)), False), StringResources.GetCachedString(1276834912), False, True, False, False) & StringResources.GetCachedString(1276679867) & _
                      Formatacao.FormatEx(strCodigo, StringResources.GetCachedString(1276845376), False, True, False, False) & StringResources.GetCachedString(1276679867) & _
                      Formatacao.FormatEx(CStr(dtr.Value(StringResources.GetCachedString(1276644844))), StringResources.GetCachedString(1276834912), False, True, False, False) & StringResources.GetCachedString(1276679867) & _
                      dtr.Value(StringResources.GetCachedString(1276650351)))
            ' Every record is counted and advanced unconditionally, so the exported total equals
            ' the number of rows the loop walked.
            intQuantidadeExportada += 1
            dtr.MoveNext()

            AppSession.ProgressPopup.Update(-1, String.Empty, False)
        Loop
        FileClose(intFila)

        dtr = Nothing

        AppSession.ProgressPopup.Hide(True)

        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Me.Enabled = True

        AppSession.CurrentState.Logger.Write(Me.Text, StringResources.GetCachedString(1276952775) & CStr(intQuantidadeExportada), Dados.TiposLog.Informacao, String.Empty)
        ' The count message is always shown as information, and the file is opened only when the
        ' count is positive.
        Geral.MsgBox(StringResources.GetCachedString(1276952636) & CStr(intQuantidadeExportada) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Information, String.Empty)
        If intQuantidadeExportada > 0 Then
            Geral.ExecutarCMD(strNomeArquivoSaida, String.Empty, False, True)
        End If
    End Sub

#End Region

End Class
