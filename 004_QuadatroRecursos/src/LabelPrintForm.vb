' Fills a form's fields from database lookups and sends them to a label printer in one of several
' print modes. BtnConfirmar picks a routine from the leading number of the selected mode text.
' Each routine may replace AppSession.DefaultPrinter with the printer chosen in the combo,
' configures a new Printer2 from ReportHelper settings, and passes the field texts after
' Tira_Acentos or So_Numeros. Lookups chain: a change of table type or sequence number reloads the
' client code, and that reloads the client fields. Initialize fills the combos and must run before
' printing; the inicializado flag guards it.
#Region "Option & Import"
Imports NORRARA.Dados
Imports NORRARA.Impressao
Imports NORRARA.Visual
#End Region
Public NotInheritable Class LabelPrintForm

    Private inicializado As Boolean        'se já foi inicializado o form

    ''' <summary>
    ''' Reruns the sequence lookup when the table type changes, because that lookup filters on this
    ''' combo's text. Initialize keeps the combo disabled while filling it, so this handler does
    ''' nothing until the list is complete.
    ''' </summary>
    Private Sub CmbTipoTabela_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbTipoTabela.SelectedIndexChanged
        If CmbTipoTabela.Enabled Then
            TxtSeqRegistro_TextChanged(TxtSeqRegistro, New EventArgs)
        End If
    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Val reads only the leading number of the mode text. Text with no leading digits gives 0 and
    ''' goes to Case Else, the client address print. Modes 2 and 3 share one routine and differ only
    ''' in the imprimir_nome_empresa flag.
    ''' </summary>
    Private Sub BtnConfirmar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnConfirmar.Click
        Select Case Val(CmbModoImpressao.Text)
            Case 5
                ImprimirEtiquetaCompleta()
            Case 4
                ImprimirEtiquetaCodigoBarras()
            Case 3
                ImprimirEtiquetaRemetente(False)
            Case 2
                ImprimirEtiquetaRemetente(True)
            Case 1
                ImprimirRegistrosNumerados()
            Case Else
                ImprimirEnderecoCliente()
        End Select
    End Sub

    ''' <summary>
    ''' Prints one label from the client tab fields. Unlike the numbered and full modes, it does not
    ''' check that the record exists first. Any runtime error jumps to Trata_Erro.
    ''' </summary>
    Private Sub ImprimirEnderecoCliente()
        On Error GoTo Trata_Erro
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)

        ' AppSession.DefaultPrinter is shared application state, so choosing a printer here
        ' changes the default for later prints as well. An empty combo keeps whatever default was
        ' already set.
        If CmbImpressora.Text <> String.Empty Then
            AppSession.DefaultPrinter = NORRARA.Impressao.Printer.GetPrinterInfoEx(CmbImpressora.Text)
        End If

        ' Every print path calls the same six setters in this order before printing, with values
        ' read from the ReportHelper getters. SetInterfaceFromName comes last and uses the port of
        ' the printer that was just resolved.
        Dim ud_ImpEt As New Printer2()
        ud_ImpEt.SetAutoFeed(ReportHelper.IsCompactPrint())
        ud_ImpEt.SetPrintSpeed(ReportHelper.GetPageLines())
        ud_ImpEt.SetDarknessLevel(ReportHelper.GetLeftMargin())
        ud_ImpEt.SetModel(CType(ReportHelper.GetRightMargin(), Printer2.PrinterModel))
        ud_ImpEt.SetMeasureText(ChkIncludeSerial.Checked)
        ud_ImpEt.SetInterfaceFromName(AppSession.DefaultPrinter.Port, ReportHelper.GetPrinterModel())

        ' The final argument is passed as an empty string in this mode.
        ud_ImpEt.PrintLabelLines(NORRARA.Formatacao.Tira_Acentos(TxtNomeCliente.Text),
                                 NORRARA.Formatacao.Tira_Acentos(TxtEnderecoCliente.Text),
                                 NORRARA.Formatacao.Tira_Acentos(TxtBairroCliente.Text),
                                 NORRARA.Formatacao.Tira_Acentos(TxtCidadeCliente.Text),
                                 NORRARA.Formatacao.Tira_Acentos(TxtCepCliente.Text),
                                 NORRARA.Formatacao.Tira_Acentos(TxtUfCliente.Text),
                                 NORRARA.Formatacao.Tira_Acentos(TxtComplementoCliente.Text),
                                 String.Empty)

        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Me.BringToFront()
        Me.Focus()
        Exit Sub

' Shows the exception and restores the cursor but, unlike the success path, does not bring the
' form to the front.
Trata_Erro:
        Dim uf_Ex As System.Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(uf_Ex, String.Empty)
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Prints a numbered run of labels. The run is bounded by the sequence number and the
    ''' last-number field, and its output depends on RdoPadrao and the initial-number field.
    ''' </summary>
    Private Sub ImprimirRegistrosNumerados()
        On Error GoTo Trata_Erro

        ' This filter is built the same way in four places: cached fragments, the table type with
        ' single quotes doubled so it can sit inside a quoted literal, and Val of the sequence
        ' text, so non-numeric input becomes 0. The filters must stay identical, or the existence
        ' check and the reads would target different rows.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & CmbTipoTabela.Text.Replace("'", "''") & StringResources.GetCachedString(1276870915) & CStr(Val(TxtSeqRegistro.Text)), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276488690), MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(TxtSeqRegistro, True, True)
            Exit Sub
        End If

        ' The wait cursor is set only after validation succeeds, so the early Exit Sub above has
        ' no cursor to restore.
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)

        If CmbImpressora.Text <> String.Empty Then
            AppSession.DefaultPrinter = NORRARA.Impressao.Printer.GetPrinterInfoEx(CmbImpressora.Text)
        End If

        Dim ud_ImpEt As New Printer2()
        With ud_ImpEt
            .SetAutoFeed(ReportHelper.IsCompactPrint())
            .SetPrintSpeed(ReportHelper.GetPageLines())
            .SetDarknessLevel(ReportHelper.GetLeftMargin())
            .SetModel(CType(ReportHelper.GetRightMargin(), Printer2.PrinterModel))
            .SetMeasureText(ChkIncludeSerial.Checked)
            .SetInterfaceFromName(AppSession.DefaultPrinter.Port, ReportHelper.GetPrinterModel())
            .PrintNumberedLabels(CInt(Val(TxtSeqRegistro.Text)), CInt(Val(TxtUltimoNumero.Text)),
                      NORRARA.Formatacao.Tira_Acentos(TxtNomeCliente.Text),
                      NORRARA.Formatacao.Tira_Acentos(TxtEnderecoCliente.Text),
                      NORRARA.Formatacao.Tira_Acentos(TxtBairroCliente.Text),
                      NORRARA.Formatacao.Tira_Acentos(TxtCidadeCliente.Text),
                      NORRARA.Formatacao.Tira_Acentos(TxtCepCliente.Text),
                      NORRARA.Formatacao.Tira_Acentos(TxtUfCliente.Text),
                      NORRARA.Formatacao.Tira_Acentos(TxtComplementoCliente.Text),
                      RdoPadrao.Checked,
                      CInt(Val(TxtNumeroInicial.Text)))
        End With

        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Me.BringToFront()
        Me.Focus()
        Exit Sub

Trata_Erro:
        Dim uf_Ex As System.Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(uf_Ex, String.Empty)
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Prints a sender-style label from the contact tab. The flag from BtnConfirmar is passed
    ''' straight to PrintFormattedLabel.
    ''' </summary>
    Private Sub ImprimirEtiquetaRemetente(ByVal imprimir_nome_empresa As Boolean)
        On Error GoTo Trata_Erro
        Dim uf_Endereco As String = String.Empty
        Dim uf_Montado As String = String.Empty
        Dim uf_Copias As Short

        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)

        ' Builds one address string from six fields. Each trimmed field is appended only if it is
        ' non-empty, and the cached separator goes before it only when something is already
        ' present. For example, Logradouro "A", an empty Numero and Bairro "B" give "A" +
        ' separator + "B", with no doubled separator.
        uf_Montado &= If(Trim(TxtLogradouro.Text) = String.Empty, String.Empty, If(uf_Montado = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & Trim(TxtLogradouro.Text))
        uf_Montado &= If(Trim(TxtNumeroEndereco.Text) = String.Empty, String.Empty, If(uf_Montado = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & Trim(TxtNumeroEndereco.Text))
        uf_Montado &= If(Trim(TxtBairro.Text) = String.Empty, String.Empty, If(uf_Montado = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & Trim(TxtBairro.Text))
        uf_Montado &= If(Trim(TxtCidadeEndereco.Text) = String.Empty, String.Empty, If(uf_Montado = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & Trim(TxtCidadeEndereco.Text))
        uf_Montado &= If(Trim(TxtUfEndereco.Text) = String.Empty, String.Empty, If(uf_Montado = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & Trim(TxtUfEndereco.Text))
        uf_Montado &= If(Trim(TxtCepEndereco.Text) = String.Empty, String.Empty, If(uf_Montado = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & Trim(TxtCepEndereco.Text))
        uf_Endereco = Trim(uf_Montado)

        ' Copy-count rules. A value that Val reads as 0 (empty or non-numeric) is replaced by a
        ' cached default. Above 20, the user must confirm, and declining returns focus to
        ' TxtCopias and skips printing through Finaliza.
        Select Case Val(TxtCopias.Text)
            Case 0
                TxtCopias.Text = StringResources.GetCachedString(1276651315)
            Case Is > 20
                If Not NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276491763) & CStr(Val(TxtCopias.Text)) & StringResources.GetCachedString(1276491732), MsgBoxStyle.DefaultButton2, String.Empty) Then
                    NORRARA.Visual.Forms.Foco(TxtCopias, True, True)
                    GoTo Finaliza
                End If
        End Select
        ' Reads the count back from the text box, so a replaced default is picked up. For example,
        ' "25" that the user confirms gives 25 copies.
        uf_Copias = CShort(Val(TxtCopias.Text))

        If CmbImpressora.Text <> String.Empty Then
            AppSession.DefaultPrinter = NORRARA.Impressao.Printer.GetPrinterInfoEx(CmbImpressora.Text)
        End If

        Dim ud_ImpEt As New Printer2()
        ud_ImpEt.SetAutoFeed(ReportHelper.IsCompactPrint())
        ud_ImpEt.SetPrintSpeed(ReportHelper.GetPageLines())
        ud_ImpEt.SetDarknessLevel(ReportHelper.GetLeftMargin())
        ud_ImpEt.SetModel(CType(ReportHelper.GetRightMargin(), Printer2.PrinterModel))
        ' Compares CheckState rather than Checked, so an Indeterminate box counts as off here but
        ' as on in the paths that read Checked.
        ud_ImpEt.SetMeasureText(ChkIncludeSerial.CheckState = CheckState.Checked)
        ud_ImpEt.SetInterfaceFromName(AppSession.DefaultPrinter.Port, ReportHelper.GetPrinterModel())
        ' The first two arguments come from session field values rather than from the form. The
        ' second one keeps only what So_Numeros leaves of its session value.
        ud_ImpEt.PrintFormattedLabel(NORRARA.Formatacao.Tira_Acentos(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214))),
                              NORRARA.Formatacao.So_Numeros(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)), False),
                              NORRARA.Formatacao.Tira_Acentos(TxtNome.Text),
                              NORRARA.Formatacao.Tira_Acentos(TxtComplemento.Text),
                              NORRARA.Formatacao.Tira_Acentos(TxtCodigo.Text),
                              NORRARA.Formatacao.Tira_Acentos(TxtDocumento.Text),
                              NORRARA.Formatacao.So_Numeros(TxtTelefone.Text, False),
                              uf_Endereco,
                              NORRARA.Formatacao.Tira_Acentos(TxtCidade.Text),
                              uf_Copias,
                              imprimir_nome_empresa)

Finaliza:
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Me.BringToFront()
        Me.Focus()
        Exit Sub

Trata_Erro:
        Dim uf_ex As System.Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(uf_ex, String.Empty)
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Prints a simple label built from the CPF, name and phone fields, with the same copy-count
    ''' rules as the sender label.
    ''' </summary>
    Private Sub ImprimirEtiquetaCodigoBarras()
        On Error GoTo Trata_Erro
        Dim uf_Copias As Short

        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)

        ' Same rules as in ImprimirEtiquetaRemetente: 0 becomes the cached default, and more than
        ' 20 needs confirmation or else printing is skipped.
        Select Case Val(TxtCopias.Text)
            Case 0
                TxtCopias.Text = StringResources.GetCachedString(1276651315)
            Case Is > 20
                If Not NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276491763) & CStr(Val(TxtCopias.Text)) & StringResources.GetCachedString(1276491732), MsgBoxStyle.DefaultButton2, String.Empty) Then
                    NORRARA.Visual.Forms.Foco(TxtCopias, True, True)
                    GoTo Finaliza
                End If
        End Select
        uf_Copias = CShort(Val(TxtCopias.Text))

        If CmbImpressora.Text <> String.Empty Then
            AppSession.DefaultPrinter = NORRARA.Impressao.Printer.GetPrinterInfoEx(CmbImpressora.Text)
        End If

        Dim ud_ImpEt As New Printer2()
        ud_ImpEt.SetAutoFeed(ReportHelper.IsCompactPrint())
        ud_ImpEt.SetPrintSpeed(ReportHelper.GetPageLines())
        ud_ImpEt.SetDarknessLevel(ReportHelper.GetLeftMargin())
        ud_ImpEt.SetModel(CType(ReportHelper.GetRightMargin(), Printer2.PrinterModel))
        ud_ImpEt.SetMeasureText(ChkIncludeSerial.CheckState = CheckState.Checked)
        ud_ImpEt.SetInterfaceFromName(AppSession.DefaultPrinter.Port, ReportHelper.GetPrinterModel())
        ' The session value is lower-cased after Tira_Acentos. TxtCpf is passed as typed, without
        ' any filtering.
        ud_ImpEt.PrintSimpleLabel(LCase(NORRARA.Formatacao.Tira_Acentos(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276681437)))),
                                    TxtCpf.Text,
                                    NORRARA.Formatacao.Tira_Acentos(TxtNome.Text),
                                    NORRARA.Formatacao.So_Numeros(TxtTelefone.Text, False),
                                    uf_Copias)

Finaliza:
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Me.BringToFront()
        Me.Focus()
        Exit Sub

Trata_Erro:
        Dim uf_Ex As System.Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(uf_Ex, String.Empty)
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Same flow as the numbered print, plus the observation text, the table type and one extra
    ''' field read from the selected record.
    ''' </summary>
    Private Sub ImprimirEtiquetaCompleta()
        On Error GoTo Trata_Erro
        Dim uf_Data As String

        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & CmbTipoTabela.Text.Replace("'", "''") & StringResources.GetCachedString(1276870915) & CStr(Val(TxtSeqRegistro.Text)), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276488690), MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(TxtSeqRegistro, True, True)
            Exit Sub
        End If

        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)

        If CmbImpressora.Text <> String.Empty Then
            AppSession.DefaultPrinter = NORRARA.Impressao.Printer.GetPrinterInfoEx(CmbImpressora.Text)
        End If

        Dim ud_ImpEt As New Printer2()
        ' Reads the extra field from the same row that the existence check above just validated,
        ' using the identical filter.
        uf_Data = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276822729), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & CmbTipoTabela.Text.Replace("'", "''") & StringResources.GetCachedString(1276870915) & CStr(Val(TxtSeqRegistro.Text)), False)
        ' CDataBrasil is applied only to a non-empty value, so a missing field is passed on as an
        ' empty string.
        If uf_Data <> String.Empty Then
            uf_Data = NORRARA.Formatacao.CDataBrasil(uf_Data, False, StringResources.GetCachedString(1276649005))
        End If

        ud_ImpEt.SetAutoFeed(ReportHelper.IsCompactPrint())
        ud_ImpEt.SetPrintSpeed(ReportHelper.GetPageLines())
        ud_ImpEt.SetDarknessLevel(ReportHelper.GetLeftMargin())
        ud_ImpEt.SetModel(CType(ReportHelper.GetRightMargin(), Printer2.PrinterModel))
        ud_ImpEt.SetMeasureText(ChkIncludeSerial.Checked)
        ud_ImpEt.SetInterfaceFromName(AppSession.DefaultPrinter.Port, ReportHelper.GetPrinterModel())
        ud_ImpEt.PrintFullLabel(CInt(Val(TxtSeqRegistro.Text)), CInt(Val(TxtUltimoNumero.Text)),
                                NORRARA.Formatacao.Tira_Acentos(TxtNomeCliente.Text),
                                NORRARA.Formatacao.Tira_Acentos(TxtEnderecoCliente.Text),
                                NORRARA.Formatacao.Tira_Acentos(TxtBairroCliente.Text),
                                NORRARA.Formatacao.Tira_Acentos(TxtCidadeCliente.Text),
                                NORRARA.Formatacao.Tira_Acentos(TxtCepCliente.Text),
                                NORRARA.Formatacao.Tira_Acentos(TxtUfCliente.Text),
                                NORRARA.Formatacao.Tira_Acentos(TxtComplementoCliente.Text),
                                RdoPadrao.Checked,
                                CInt(Val(TxtNumeroInicial.Text)),
                                TxtObservacao.Text,
                                CmbTipoTabela.Text,
                                uf_Data)

        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Me.BringToFront()
        Me.Focus()
        Exit Sub

Trata_Erro:
        Dim uf_Ex As System.Exception = Err.GetException()
        NORRARA.Geral.ExibeErros(uf_Ex, String.Empty)
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    End Sub

    Private Sub BtnSearchCodigo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSearchCodigo.Click
        ' Opens a lookup dialog that writes its result into TxtCodigo; that change then triggers
        ' TxtCodigo_TextChanged.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), New NORRARA.Visual.TextBox() {TxtCodigo}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub BtnSearchCliente_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSearchCliente.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), New NORRARA.Visual.TextBox() {TxtCodigoCliente}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Runs once unless Force is True; Force clears and rebuilds both combos. inicializado is set
    ''' at the end even when no printer was found, so later unforced calls do nothing.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Force As Boolean = False)
        If Force OrElse Not inicializado Then
            CmbModoImpressao.Items.Clear()
            CmbModoImpressao.Items.Add(StringResources.GetCachedString(1276488666))
            CmbModoImpressao.Items.Add(StringResources.GetCachedString(1276488462))
            CmbModoImpressao.Items.Add(StringResources.GetCachedString(1276488571))
            CmbModoImpressao.Items.Add(StringResources.GetCachedString(1276487865))
            CmbModoImpressao.Items.Add(StringResources.GetCachedString(1276487923))
            CmbModoImpressao.Items.Add(StringResources.GetCachedString(1276487723))

            ' Selecting the first mode and calling the mode handler directly makes sure the tabs
            ' and field visibility match the selection before anything else is loaded.
            CmbModoImpressao.SelectedIndex = 0
            CmbModoImpressao_SelectedIndexChanged(CmbModoImpressao, New EventArgs)

            CmbImpressora.Items.Clear()
            For Each uf_Name As Object In NORRARA.Impressao.Printer.InstalledPrinters()
                ' Keeps only installed printers whose names contain any of four cached substrings.
                ' CompareMethod.Text makes each match case-insensitive.
                If InStr(1, CStr(uf_Name), StringResources.GetCachedString(1276683709), CompareMethod.Text) <> 0 OrElse InStr(1, CStr(uf_Name), StringResources.GetCachedString(1276643535), CompareMethod.Text) <> 0 OrElse InStr(1, CStr(uf_Name), StringResources.GetCachedString(1276683660), CompareMethod.Text) <> 0 OrElse InStr(1, CStr(uf_Name), StringResources.GetCachedString(1276683673), CompareMethod.Text) <> 0 Then
                    CmbImpressora.Items.Add(uf_Name)
                End If
            Next

            CmbImpressora.Tag = String.Empty

            ' If the configured printer model is neither empty nor the one cached value, the
            ' filtered list is replaced by a single entry made of a cached prefix plus the
            ' upper-cased model name. CmbImpressora.Tag marks which case applied.
            Select Case ReportHelper.GetPrinterModel()
                Case StringResources.GetCachedString(1276486494), String.Empty
                    'não faz nada
                Case Else
                    CmbImpressora.Items.Clear()
                    CmbImpressora.Items.Add(StringResources.GetCachedString(1276487700) & UCase(ReportHelper.GetPrinterModel()))
                    CmbImpressora.Tag = StringResources.GetCachedString(1276644140)
            End Select

            ' Sets the data type and paired search button of each input. Only the two code fields
            ' are linked to search buttons.
            TxtCodigoCliente.Configura(TiposDados.Numerico, BtnSearchCliente, Nothing, 0, False)
            TxtCodigo.Configura(TiposDados.Alfanumerico, BtnSearchCodigo, Nothing, 0, False)
            TxtDocumento.Configura(TiposDados.Alfanumerico, Nothing, Nothing, 0, False)
            TxtTelefone.Configura(TiposDados.Numerico, Nothing, Nothing, 0, False)
            TxtSeqRegistro.Configura(TiposDados.Numerico, Nothing, Nothing, 0, False)
            TxtNumeroInicial.Configura(TiposDados.Numerico, Nothing, Nothing, 0, False)
            TxtUltimoNumero.Configura(TiposDados.Numerico, Nothing, Nothing, 0, False)
            TxtCopias.Configura(TiposDados.Numerico, Nothing, Nothing, 0, False)
            TxtCepCliente.Configura(TiposDados.Numerico, Nothing, Nothing, 0, False)
            TxtCpf.Configura(TiposDados.Valor, Nothing, Nothing, 0, False)

            ' The table types are loaded only when at least one printer entry exists. Otherwise
            ' the user is warned and CmbTipoTabela stays empty.
            If CmbImpressora.Items.Count > 0 Then
                CmbImpressora.SelectedIndex = 0
                CmbModoImpressao_SelectedIndexChanged(CmbModoImpressao, New EventArgs)

                ' Disabling the combo stops its SelectedIndexChanged handler from running database
                ' lookups on every item added or selected during the fill.
                CmbTipoTabela.Enabled = False
                CmbTipoTabela.Items.Clear()
                Dim rs As Recordset = Nothing
                Dim uf_BD As BaseDadosX = AppSession.GetDatabase()
                Dim uf_SQL As String = StringResources.GetCachedString(1276487780)
                Dim uf_Msg_ERRO As String = String.Empty
                If uf_BD.TBExecutaSql(uf_SQL, rs, uf_Msg_ERRO, True, String.Empty, False) > 0 Then
                    Do While Not rs.EOF
                        CmbTipoTabela.Items.Add(rs.Value(StringResources.GetCachedString(1276644844)))
                        ' A row whose flag column has the value 1 becomes the selection. If
                        ' several rows do, the last one read wins, because each match overwrites
                        ' the index.
                        If Val(rs.Value(StringResources.GetCachedString(1276964386))) = 1 Then
                            CmbTipoTabela.SelectedIndex = CmbTipoTabela.Items.Count - 1
                        End If
                        rs.MoveNext()
                    Loop
                End If
                rs = Nothing

                ' Enables the combo again and runs the sequence lookup once for the final
                ' selection.
                CmbTipoTabela.Enabled = True
                CmbTipoTabela_SelectedIndexChanged(CmbTipoTabela, New EventArgs)
            Else
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276488097), MsgBoxStyle.Exclamation, String.Empty)
            End If

            inicializado = True
        End If
    End Sub

    ''' <summary>
    ''' Sets the icon and image, registers the form with the main window, runs the one-time setup
    ''' and puts the focus on the client code.
    ''' </summary>
    Private Sub LabelPrintForm_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load

        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1277002618), 0)
        Me.PicIcone.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276643535), 32)

        AppHost.AppSession.MainWindow().RegisterForm(Me.Text, Me.Name, False)

        Initialize(False)

        Me.TxtCodigoCliente.Select()
    End Sub

    ''' <summary>
    ''' Registers the form with the same arguments as on load and then releases it, so a closed
    ''' instance is not reused.
    ''' </summary>
    Private Sub LabelPrintForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().RegisterForm(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Switches tabs and field visibility by the mode number. Modes 2, 3 and 4 use the contact tab.
    ''' Modes 1 and 5 use the client tab with a read-only client code taken from the sequence
    ''' lookup. Any other value uses the client tab with an editable code and its search button.
    ''' </summary>
    Private Sub CmbModoImpressao_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbModoImpressao.SelectedIndexChanged

        Select Case Val(CmbModoImpressao.Text)
            Case 4
                NORRARA.Visual.Forms.ExibeTab(TabsPrincipal, TabPageEtiqueta, 0)
                NORRARA.Visual.Forms.OcultaTab(TabsPrincipal, TabPageCliente)

            Case 2, 3
                NORRARA.Visual.Forms.ExibeTab(TabsPrincipal, TabPageEtiqueta, 0)
                NORRARA.Visual.Forms.OcultaTab(TabsPrincipal, TabPageCliente)

            Case 1, 5
                NORRARA.Visual.Forms.ExibeTab(TabsPrincipal, TabPageCliente, 0)
                NORRARA.Visual.Forms.OcultaTab(TabsPrincipal, TabPageEtiqueta)

                ' In modes 1 and 5 the client code is derived from the table type and sequence
                ' number, so manual entry and search are turned off.
                TxtCodigoCliente.ReadOnly = True
                TxtCodigoCliente.BackColor = SystemColors.Control
                TxtCodigoCliente.TabStop = False
                BtnSearchCliente.Visible = False

                ' Refreshes the derived client code right away, because the current sequence
                ' number may already point to a record.
                TxtSeqRegistro_TextChanged(TxtSeqRegistro, New EventArgs)

            Case Else
                NORRARA.Visual.Forms.ExibeTab(TabsPrincipal, TabPageCliente, 0)
                NORRARA.Visual.Forms.OcultaTab(TabsPrincipal, TabPageEtiqueta)

                TxtCodigoCliente.ReadOnly = False
                TxtCodigoCliente.BackColor = SystemColors.Window
                TxtCodigoCliente.TabStop = True
                BtnSearchCliente.Visible = True

        End Select


        ' The observation field is shown only in mode 5, the only mode whose print call passes
        ' TxtObservacao.
        If Val(CmbModoImpressao.Text) = 5 Then
            LblObservacao.Visible = True
            TxtObservacao.Visible = True
        Else
            LblObservacao.Visible = False
            TxtObservacao.Visible = False
        End If


        ' Mode 4 shows only the CPF among these fields and hides document, complement, city and
        ' the split address fields. Every other mode reverses this.
        If Val(CmbModoImpressao.Text) = 4 Then
            LblCpf.Visible = True
            TxtCpf.Visible = True
            LblDocumento.Visible = False
            TxtDocumento.Visible = False
            LblComplemento.Visible = False
            TxtComplemento.Visible = False
            LblCidade.Visible = False
            TxtCidade.Visible = False
            LblEnderecoTitulo.Visible = False
            TxtLogradouro.Visible = False
            TxtNumeroEndereco.Visible = False
            TxtBairro.Visible = False
            TxtCidadeEndereco.Visible = False
            TxtUfEndereco.Visible = False
            TxtCepEndereco.Visible = False
        Else
            LblCpf.Visible = False
            TxtCpf.Visible = False
            LblDocumento.Visible = True
            TxtDocumento.Visible = True
            LblComplemento.Visible = True
            TxtComplemento.Visible = True
            LblCidade.Visible = True
            TxtCidade.Visible = True
            LblEnderecoTitulo.Visible = True
            TxtLogradouro.Visible = True
            TxtNumeroEndereco.Visible = True
            TxtBairro.Visible = True
            TxtCidadeEndereco.Visible = True
            TxtUfEndereco.Visible = True
            TxtCepEndereco.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Derives the client code and the last label number from the record found by table type and
    ''' sequence number.
    ''' </summary>
    Private Sub TxtSeqRegistro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSeqRegistro.TextChanged
        TxtCodigoCliente.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & CmbTipoTabela.Text.Replace("'", "''") & StringResources.GetCachedString(1276870915) & CStr(Val(TxtSeqRegistro.Text)), False)
        ' Calls the client handler directly, so the client fields reload even when the new code
        ' equals the old one.
        TxtCodigoCliente_TextChanged(TxtCodigoCliente, New EventArgs)

        ' Val turns a missing or non-numeric field into 0. The check below then replaces any value
        ' of 0 or less with the cached default.
        TxtUltimoNumero.Text = CStr(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277124286), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & CmbTipoTabela.Text.Replace("'", "''") & StringResources.GetCachedString(1276870915) & CStr(Val(TxtSeqRegistro.Text)), False)))

        If Val(TxtUltimoNumero.Text) <= 0 Then
            TxtUltimoNumero.Text = StringResources.GetCachedString(1276651315)
        End If
    End Sub

    ''' <summary>
    ''' Loads the contact fields for the code typed in TxtCodigo, or clears them all when the query
    ''' returns no rows.
    ''' </summary>
    Private Sub TxtCodigo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCodigo.TextChanged
        Dim rs As Recordset = Nothing
        Dim UD_STR As Object

        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        Dim uf_BD As BaseDadosX = AppSession.GetDatabase()
        ' The code is quoted inside the query text, so its single quotes are doubled.
        Dim uf_SQL As String = StringResources.GetCachedString(1276488190) & TxtCodigo.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316)
        Dim uf_Msg_ERRO As String = String.Empty
        If uf_BD.TBExecutaSql(uf_SQL, rs, uf_Msg_ERRO, True, String.Empty, False) > 0 Then
            TxtNome.Text = CStr(rs.Value(StringResources.GetCachedString(1276650351)))
            TxtTelefone.Text = CStr(rs.Value(StringResources.GetCachedString(1276842962)))
            TxtDocumento.Text = CStr(rs.Value(StringResources.GetCachedString(1276645010)))
            ' A CPF value of 0 or less, as read by ValueDouble, leaves the box empty. A positive
            ' value is assigned after implicit conversion of the Double to text.
            TxtCpf.Text = If(rs.ValueDouble(StringResources.GetCachedString(1277148570), 9) <= 0, String.Empty, rs.ValueDouble(StringResources.GetCachedString(1277148570), 9))

            TxtComplemento.Text = CStr(rs.Value(StringResources.GetCachedString(1276491451)))
            TxtCidade.Text = CStr(rs.Value(StringResources.GetCachedString(1276491414)))
            ' Splits the stored address on the same cached separator that
            ' ImprimirEtiquetaRemetente uses to join the six parts. The parts are taken in the
            ' same order: logradouro, number, bairro, city, UF, CEP.
            UD_STR = Split(Trim(CStr(rs.Value(StringResources.GetCachedString(1276491500)))), StringResources.GetCachedString(1276644135), -1, CompareMethod.Binary)
            ' Resizes the array to six elements, indexes 0 to 5. Missing parts become Nothing,
            ' which CStr turns into empty text, and any parts beyond the sixth are dropped.
            ReDim Preserve UD_STR(5)
            TxtLogradouro.Text = Trim(CStr(UD_STR(0)))
            TxtNumeroEndereco.Text = Trim(CStr(UD_STR(1)))
            TxtBairro.Text = Trim(CStr(UD_STR(2)))
            TxtCidadeEndereco.Text = Trim(CStr(UD_STR(3)))
            TxtUfEndereco.Text = Trim(CStr(UD_STR(4)))
            TxtCepEndereco.Text = Trim(CStr(UD_STR(5)))
        Else
            TxtNome.Text = String.Empty
            TxtComplemento.Text = String.Empty
            TxtCidade.Text = String.Empty
            TxtTelefone.Text = String.Empty
            TxtDocumento.Text = String.Empty
            TxtLogradouro.Text = String.Empty
            TxtNumeroEndereco.Text = String.Empty
            TxtBairro.Text = String.Empty
            TxtCidadeEndereco.Text = String.Empty
            TxtUfEndereco.Text = String.Empty
            TxtCepEndereco.Text = String.Empty
            TxtCpf.Text = String.Empty
        End If

        'objetos
        rs = Nothing
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Loads the client's main-address data for the numeric code. Val turns non-numeric text into
    ''' 0, and when no row comes back every client field is cleared.
    ''' </summary>
    Private Sub TxtCodigoCliente_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCodigoCliente.TextChanged
        Dim rs As Recordset = Nothing

        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        Dim uf_BD As BaseDadosX = AppSession.GetDatabase()
        ' The key fragment comes from EnderecoService.BuildKeyString for a client's main record,
        ' and the code is appended as a number.
        Dim uf_SQL As String = StringResources.GetCachedString(1276491460) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1276491667) & CStr(Val(TxtCodigoCliente.Text))
        Dim uf_Msg_ERRO As String = String.Empty
        If uf_BD.TBExecutaSql(uf_SQL, rs, uf_Msg_ERRO, True, String.Empty, False) > 0 Then
            TxtNomeCliente.Text = CStr(rs.Value(StringResources.GetCachedString(1276645214)))
            ' The first line of the address is built by NORRARA.Enderecos.MontaEndereco from three
            ' columns and a cached fourth argument, while the CEP is formatted with Formata_CEP.
            TxtEnderecoCliente.Text = NORRARA.Enderecos.MontaEndereco(CStr(rs.Value(StringResources.GetCachedString(1276647885))), CStr(rs.Value(StringResources.GetCachedString(1276647699))), CStr(rs.Value(StringResources.GetCachedString(1276648922))), StringResources.GetCachedString(1276647805))
            TxtBairroCliente.Text = CStr(rs.Value(StringResources.GetCachedString(1276647899)))
            TxtCidadeCliente.Text = CStr(rs.Value(StringResources.GetCachedString(1276647716)))
            TxtCepCliente.Text = NORRARA.Formatacao.Formata_CEP(CStr(rs.Value(StringResources.GetCachedString(1276647729))), False)
            TxtUfCliente.Text = CStr(rs.Value(StringResources.GetCachedString(1276647743)))
            TxtObservacao.Text = CStr(rs.Value(StringResources.GetCachedString(1276679521)))
        Else
            TxtNomeCliente.Text = String.Empty
            TxtEnderecoCliente.Text = String.Empty
            TxtBairroCliente.Text = String.Empty
            TxtCidadeCliente.Text = String.Empty
            TxtCepCliente.Text = String.Empty
            TxtUfCliente.Text = String.Empty
            TxtObservacao.Text = String.Empty
        End If

        'objetos
        rs = Nothing
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    End Sub
End Class
