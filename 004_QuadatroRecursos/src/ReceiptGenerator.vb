''' <summary>
''' Builds payment-slip markup, one record at a time. The constructor extracts template and support
''' files into a temp folder. GenerateReceipt loads a record through the CustomerRecord held in
''' OperacaoBD, then ImprimirNotificacao fills a copy of the template body and appends it to the
''' _ControleBoleto buffer. RenderOutput wraps that buffer either inside the template's body or
''' between a stripped header and a fixed footer. Events from the record object are re-raised
''' unchanged as FieldTransform and TextTransform. The buffer and page counter persist across calls
''' until Reset clears them together with the record.
''' </summary>
Public NotInheritable Class ReceiptGenerator

    ''' <summary>
    ''' All parameters are ByRef, so a handler may change them. The change flows back through
    ''' OperacaoBD_RecordChanged to whatever raised RecordChanged on the record object.
    ''' </summary>
    Public Delegate Sub FieldTransformHandler(ByRef Indice As Short, ByRef Campo As String, ByRef Valor As String, ByRef Tamanho As Short, ByRef Formato As String, ByRef Tipo As DocumentKind)
    Public Delegate Sub TextTransformHandler(ByRef Boleto As String, ByRef Tipo As String, ByRef Complemento As String, ByRef Conteudo As String)

    Public Event TextTransform As TextTransformHandler
    Public Event FieldTransform As FieldTransformHandler

    ''' <summary>
    ''' Accumulates the filled slip bodies and row markup across calls. Only Reset replaces it, and
    ''' RenderOutput reads it without clearing it.
    ''' </summary>
    Private _ControleBoleto As System.Text.StringBuilder
    ''' <summary>
    ''' When True, ImprimirNotificacao shows an error box and appends nothing. Reset sets it back to
    ''' False.
    ''' </summary>
    Private Impresso_Ultima_Pagina As Boolean
    ''' <summary>
    ''' Incremented once for each slip actually appended, not for error rows. Reset sets it back to
    ''' zero.
    ''' </summary>
    Private Impresso_Numero_Pagina As Int16
    ''' <summary>
    ''' Chooses the template name in TemplateFileName, is passed to LoadRecord, and enables the
    ''' parcel placeholder fill. It starts True, but the constructor leaves it False.
    ''' </summary>
    Private _ModoImpressao_ONLINE_ As Boolean = True
    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below bind to this instance's RecordChanged and
    ''' FieldsChanged events.
    ''' </summary>
    Private WithEvents OperacaoBD As CustomerRecord

    Public Sub New()

        'Copia o Template do Boleto.
        ResourceLoader.ExtractResourceFile(TemplateFileName, NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & TemplateFileName)

        ' Flipping the flag between the two extractions makes TemplateFileName return the other
        ' name. This means both templates end up in the temp folder, so SetTestMode can switch
        ' later without extracting again.
        _ModoImpressao_ONLINE_ = False

        ResourceLoader.ExtractResourceFile(TemplateFileName, NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & TemplateFileName)

        ' Each support resource is copied into the same temp folder under its own name. This is
        ' the folder that ImprimirNotificacao and RenderOutput read files from.
        ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1275681003), NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275681003))
        ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1275680961), NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275680961))
        ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1275680801), NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275680801))
        ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1275680828), NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275680828))
        ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1275680797), NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275680797))
        ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1275680889), NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275680889))
        ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1275680797), NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275680797))
        ResourceLoader.ExtractResourceFile(StringResources.GetCachedString(1275680857), NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & StringResources.GetCachedString(1275680857))

        ' Must be created before Reset, because Reset calls ClearRecord on it.
        OperacaoBD = New CustomerRecord()

        Reset()

    End Sub

    ''' <summary>
    ''' Returns the online flag exactly as stored. It is False right after construction and follows
    ''' whatever SetTestMode last set.
    ''' </summary>
    Public Function IsTestMode() As Boolean
        Return Me._ModoImpressao_ONLINE_
    End Function

    Public Sub SetTestMode(ByVal value As Boolean)
        Me._ModoImpressao_ONLINE_ = value
    End Sub

    ''' <summary>
    ''' Exposes the same instance the generator fills slips from, so reads through it see the
    ''' currently loaded record.
    ''' </summary>
    Public ReadOnly Property DataSource() As CustomerRecord
        Get
            Return OperacaoBD
        End Get
    End Property

    ''' <summary>
    ''' Evaluated on every access, so a SetTestMode call changes which temp file the next render or
    ''' slip reads.
    ''' </summary>
    Public ReadOnly Property TemplateFileName() As String
        Get
            If _ModoImpressao_ONLINE_ Then
                Return StringResources.GetCachedString(1275681210)
            Else
                Return StringResources.GetCachedString(1275681165)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Relays the record's field event, passing every ByRef argument through so handler edits reach
    ''' the raiser.
    ''' </summary>
    Private Sub OperacaoBD_RecordChanged(ByRef Indice As Short, ByRef Campo As String, ByRef Valor As String, ByRef Tamanho As Short, ByRef Formato As String, ByRef Tipo As DocumentKind) Handles OperacaoBD.RecordChanged
        RaiseEvent FieldTransform(Indice, Campo, Valor, Tamanho, Formato, Tipo)
    End Sub

    ''' <summary>
    ''' Relays the record's text event the same way, with all four strings passed by reference.
    ''' </summary>
    Private Sub OperacaoBD_FieldsChanged(ByRef Boleto As String, ByRef Tipo As String, ByRef Complemento As String, ByRef Conteudo As String) Handles OperacaoBD.FieldsChanged
        RaiseEvent TextTransform(Boleto, Tipo, Complemento, Conteudo)
    End Sub

    ''' <summary>
    ''' Starts a fresh empty buffer and clears the page state and the loaded record. Call it between
    ''' documents, or new slips are appended after old ones.
    ''' </summary>
    Public Sub Reset()
        If Not _ControleBoleto Is Nothing Then
            _ControleBoleto = Nothing
        End If
        _ControleBoleto = New System.Text.StringBuilder
        Impresso_Ultima_Pagina = False
        Impresso_Numero_Pagina = 0
        OperacaoBD.ClearRecord()
    End Sub

    ''' <summary>
    ''' Renders with the same three switches as RenderOutput and writes the resulting text to the
    ''' given path.
    ''' </summary>
    Public Sub SaveToFile(ByVal Arquivo As String, ByVal IsHTML As Boolean, ByVal ImprimirCabecalho As Boolean, ByVal ImprimirRodape As Boolean)
        Dim Destino As String = Arquivo
        Dim Origem As String = RenderOutput(IsHTML, ImprimirCabecalho, ImprimirRodape)
        NORRARA.Arquivos.GravarArquivoTexto(Destino, Origem, False, True, Nothing, String.Empty)
    End Sub

    ''' <summary>
    ''' Re-reads the current template from the temp folder on each call and fills its criteria
    ''' placeholder. In HTML mode the buffer becomes the template's body. Otherwise the result is
    ''' the optional header, then the buffer, then the optional footer. For example, with header
    ''' False and footer True, the result is the buffer followed by ".&lt;/body&gt;&lt;/html&gt;".
    ''' </summary>
    Public Function RenderOutput(ByVal IsHTML As Boolean, ByVal ImprimirCabecalho As Boolean, ByVal ImprimirRodape As Boolean) As String
        Dim ArquivoTemporario As String = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & TemplateFileName

        Dim dados As String = NORRARA.Arquivos.LerArquivoTexto(ArquivoTemporario, True, Nothing, String.Empty, False)

        ' CompareMethod.Text makes the placeholder match case-insensitive, as in most replacements
        ' in this class.
        dados = Replace(dados, "[Criterios_Codigo]", OperacaoBD.GetStatusMessage(), Compare:=CompareMethod.Text)

        If IsHTML Then
            ' The whole body content is swapped for the accumulated buffer, so everything else in
            ' the template stays around the slips.
            dados = NORRARA.XHtml.AlterarTag("body", dados, _ControleBoleto.ToString, True, String.Empty)
        Else
            ' The header is the full template with an emptied body and two placeholders removed.
            ' Its closing tags therefore remain in the header as well.
            Dim Cab As String = NORRARA.XHtml.AlterarTag("body", dados, String.Empty, True, String.Empty)
            Cab = Replace(Cab, "[CustomPage_BODY]", String.Empty, Compare:=CompareMethod.Text)
            Cab = Replace(Cab, "[Variavel_Corpo_HTML]", String.Empty, Compare:=CompareMethod.Text)

            'Altera o Rodapé
            Dim Rod As String = ".</body></html>"

            dados = (If(ImprimirCabecalho, Cab, String.Empty)) & _ControleBoleto.ToString & (If(ImprimirRodape, Rod, String.Empty))

        End If
        Return dados

    End Function

    Private Sub ImprimirNotificacao(ByVal ImprimirCabecalho As Boolean, ByVal ImprimirRodape As Boolean)

        Dim EmbutirImagens As Boolean = True

        ' Checks run in this order: last-page flag, then sequence number, then recipient. The
        ' first one that fails writes its message and leaves the page counter unchanged.
        If Impresso_Ultima_Pagina Then
            NORRARA.Geral.MsgBox("Controle de Descontos: Não é Possível Imprimir a partir da Última Página quando não está em Modo ON-LINE.", MsgBoxStyle.Critical, String.Empty)
            Exit Sub
        Else
            ' Val reads only a leading number, so an empty or non-numeric Sequencial counts as 0.
            ' In that case only the "no control" row is appended.
            If Val(OperacaoBD.Sequencial) <= 0 Then
                _ControleBoleto.Append("<tr><td>Prestador de Serviços sem Controle de Descontos Realizados!!!</td></tr>")
                Exit Sub
            Else

                ' Only the inner content of the template's body tag is taken. Each slip therefore
                ' contributes body markup, not a full document.
                Dim dados As String = NORRARA.XHtml.LerTag("body", NORRARA.Arquivos.LerArquivoTexto(NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & TemplateFileName, True, Nothing, String.Empty, False), True, String.Empty, False)

                Dim Destinatario_Nome As String = String.Empty
                Dim Destinatario_Codigo As String = String.Empty
                Dim CodigoBarras As String = String.Empty

                ' The three locals start empty and are passed by reference. Whatever
                ' NotifyFieldsChanged leaves in them decides the check below and feeds the
                ' recipient and barcode placeholders later.
                OperacaoBD.NotifyFieldsChanged(Destinatario_Codigo, Destinatario_Nome, CodigoBarras)

                ' A missing code or name produces one error row that quotes the record's last key
                ' and reference, and no slip.
                If Destinatario_Codigo = String.Empty OrElse Destinatario_Nome = String.Empty Then
                    _ControleBoleto.AppendLine("<tr><td><b>Não é Possível Processar este Registro:</b></td></tr><tr><td>A Notificação " & DataSource.GetLastKey() & " está Associada a um Usuário Inexistente: " & DataSource.GetReference() & "</td></tr>")
                    Exit Sub
                Else
                    Destinatario_Nome = Replace(Destinatario_Nome, StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1275684501))

                End If

                Dim NotificacaoMSG As String = String.Empty
                ' Only a non-blank code containing a dot gets an image tag. Anything else is
                ' replaced by an "unavailable" text in the same place.
                If Not String.IsNullOrWhiteSpace(OperacaoBD.GetRegistrationCode()) AndAlso OperacaoBD.GetRegistrationCode().Contains(".") = True Then

                    NotificacaoMSG = "<img alt="""" src=[Variavel_Imagem_Link] style=""[Controle_MenorQue_800_W][Controle_MenorQue_600_W][Controle_MenorQue_600_W] max-height:600px;max-width:100%;width:auto;height:auto;"">"

                    ' EmbutirImagens is a local set to True above, so the image is inlined as
                    ' Base64 rather than linked to the temp file path.
                    If EmbutirImagens Then

                        ' The file named by the registration code is read from the temp folder and
                        ' Base64-encoded. Its extension is placed between two cached prefixes
                        ' ahead of the encoded bytes.
                        NotificacaoMSG = Replace(NotificacaoMSG, "[Variavel_Imagem_Link]",
                                                 StringResources.GetCachedString(1276647454) &
                                                 NORRARA.Arquivos.RetornaExtensaoArquivo(OperacaoBD.GetRegistrationCode(), String.Empty) &
                                                 StringResources.GetCachedString(1276647532) &
                                                 NORRARA.Conversoes.ConverteParaBase64(NORRARA.Arquivos.LerArquivoBinario(NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & OperacaoBD.GetRegistrationCode(), True, String.Empty, False), Nothing),
                                                 Compare:=CompareMethod.Text)

                    Else

                        NotificacaoMSG = Replace(NotificacaoMSG, "[Variavel_Imagem_Link]", StringResources.GetCachedString(1275684403) & NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & OperacaoBD.GetRegistrationCode(), Compare:=CompareMethod.Text)

                    End If
                    NotificacaoMSG = Replace(NotificacaoMSG, "[CustomPage_HREF]", OperacaoBD.GetStatusMessage(), Compare:=CompareMethod.Text)

                Else
                    ' A blank or dotless code lands here, and the code text is printed as is, even
                    ' when it is empty.
                    NotificacaoMSG = "ID: " & OperacaoBD.GetRegistrationCode() & ", está Indisponível para impressão neste Modelo de Boleto"

                End If

                ' The inner placeholder in NotificacaoMSG was already replaced above. Inserting
                ' the message therefore cannot reintroduce [Variavel_Imagem_Link].
                dados = Replace(dados, "[Variavel_Imagem_Link]", NotificacaoMSG, Compare:=CompareMethod.Text)
                ' Each following Replace scans the whole string, including values inserted
                ' earlier. A record value that contains a later placeholder's text would be
                ' replaced too, so the order of these lines matters.
                dados = Replace(dados, StringResources.GetCachedString(1275684440), OperacaoBD.GetNumberWithVariant(), Compare:=CompareMethod.Text)
                dados = Replace(dados, StringResources.GetCachedString(1275684777), OperacaoBD.GetSearchName(), Compare:=CompareMethod.Text)
                dados = Replace(dados, StringResources.GetCachedString(1275684799), NORRARA.Formatacao.Formata_Data(OperacaoBD.GetBirthDate(), NORRARA.Formatacao.FormatoDatas.DD_MM_AAAA), Compare:=CompareMethod.Text)
                dados = Replace(dados, StringResources.GetCachedString(1275684744), UCase(Trim(OperacaoBD.GetUpperGroupName())), Compare:=CompareMethod.Text)
                dados = Replace(dados, StringResources.GetCachedString(1275684760), OperacaoBD.GetSourceKey(), Compare:=CompareMethod.Text)
                dados = Replace(dados, StringResources.GetCachedString(1275684851), UCase(Trim(OperacaoBD.GetTradeName())), Compare:=CompareMethod.Text)
                ' A session field that parses to 1 formats the session document as a CPF. Any
                ' other value, including blank, formats the same document as a CNPJ.
                dados = Replace(dados, StringResources.GetCachedString(1275684800), If(Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276682126))) = 1, NORRARA.Formatacao.Formata_CPF(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439))), NORRARA.Formatacao.Formata_CNPJ(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)))), Compare:=CompareMethod.Text)
                dados = Replace(dados, StringResources.GetCachedString(1275684820), AppSession.Session.FieldValues.GetEnderecoService().GetAddressMemo(1, EnderecoService.TipoEntidade.Empresa, EnderecoService.TipoRegistro.Principal, True, True), Compare:=CompareMethod.Text)
                dados = Replace(dados, StringResources.GetCachedString(1275684652), NORRARA.Formatacao.Formata_Data(OperacaoBD.GetDueDate(), NORRARA.Formatacao.FormatoDatas.DD_MM_AAAA), Compare:=CompareMethod.Text)
                dados = Replace(dados, StringResources.GetCachedString(1275684668), OperacaoBD.GetReference(), Compare:=CompareMethod.Text)
                dados = Replace(dados, StringResources.GetCachedString(1275684626), OperacaoBD.GetAgency(), Compare:=CompareMethod.Text)
                ' The paid flag picks one of two cached texts for this placeholder.
                dados = Replace(dados, StringResources.GetCachedString(1275684705), If(OperacaoBD.IsPaid(), StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734)), Compare:=CompareMethod.Text)
                dados = Replace(dados, StringResources.GetCachedString(1275684720), NORRARA.Formatacao.Formata_Data(OperacaoBD.GetOpenedAt(), NORRARA.Formatacao.FormatoDatas.DD_MM_AAAA), Compare:=CompareMethod.Text)
                dados = Replace(dados, StringResources.GetCachedString(1275684686), Destinatario_Codigo, Compare:=CompareMethod.Text)
                ' This placeholder is always cleared to an empty string.
                dados = Replace(dados, StringResources.GetCachedString(1275684002), String.Empty, Compare:=CompareMethod.Text)
                dados = Replace(dados, StringResources.GetCachedString(1275684019), OperacaoBD.GetFullName(), Compare:=CompareMethod.Text)
                dados = Replace(dados, StringResources.GetCachedString(1275683968), OperacaoBD.GetBankName(), Compare:=CompareMethod.Text)
                ' Zero or negative installments print nothing. Otherwise the number is converted
                ' implicitly, so 3 prints as "3".
                dados = Replace(dados, StringResources.GetCachedString(1275683984), If(OperacaoBD.GetInstallments() <= 0, String.Empty, OperacaoBD.GetInstallments()), Compare:=CompareMethod.Text)
                ' Prints the balance with two decimals unless the bank name equals one cached
                ' value, in which case it prints blank. The next placeholder gets the balance
                ' unconditionally.
                dados = Replace(dados, StringResources.GetCachedString(1275684071), If(OperacaoBD.GetBankName() <> StringResources.GetCachedString(1276851941), NORRARA.Formatacao.Formata_Numeros(OperacaoBD.GetBalance(), 2, False, String.Empty), String.Empty), Compare:=CompareMethod.Text)
                dados = Replace(dados, StringResources.GetCachedString(1275684081), NORRARA.Formatacao.Formata_Numeros(OperacaoBD.GetBalance(), 2, False, String.Empty), Compare:=CompareMethod.Text)
                ' Builds the text as: description, then a separator if the description is
                ' non-empty, then the observation. If a line summary exists, a separator follows
                ' when description or observation is non-empty, and then a prefix plus the
                ' summary. For example, description "A", observation "B" and no summary give "A",
                ' separator, "B". An empty description and observation with summary "S" give just
                ' the prefix plus "S".
                dados = Replace(dados, StringResources.GetCachedString(1275684038),
                                Trim(OperacaoBD.GetDescriptionText(True)) &
                                If(Trim(OperacaoBD.GetDescriptionText(True)) = String.Empty, String.Empty, StringResources.GetCachedString(1276679749)) &
                                Trim(OperacaoBD.GetObservation(True)) &
                                If(Trim(OperacaoBD.GetLineSummary()) <> String.Empty AndAlso (Trim(OperacaoBD.GetDescriptionText(True)) <> String.Empty OrElse Trim(OperacaoBD.GetObservation(True)) <> String.Empty), StringResources.GetCachedString(1276679749), String.Empty) &
                                If(Trim(OperacaoBD.GetLineSummary()) <> String.Empty, StringResources.GetCachedString(1275684053) & OperacaoBD.GetLineSummary(), String.Empty),
                                Compare:=CompareMethod.Text)
                ' ValEx at or below zero leaves the field blank. For example, 0 gives blank and
                ' 12.5 gives the two-decimal formatted value. The fine amount on the next line
                ' follows the same rule.
                dados = Replace(dados, StringResources.GetCachedString(1275683876), If(Not (NORRARA.Numeros.ValEx(OperacaoBD.GetDiscountAmount()) <= 0), NORRARA.Formatacao.Formata_Numeros(OperacaoBD.GetDiscountAmount(), 2, False, String.Empty), String.Empty), Compare:=CompareMethod.Text)
                dados = Replace(dados, StringResources.GetCachedString(1275683903), If(Not (NORRARA.Numeros.ValEx(OperacaoBD.GetFineAmount()) <= 0), NORRARA.Formatacao.Formata_Numeros(OperacaoBD.GetFineAmount(), 2, False, String.Empty), String.Empty), Compare:=CompareMethod.Text)

                Dim Tipo As DocumentKind = OperacaoBD.GetRecordKind()
                ' Only the Carne kind fills this placeholder with a cached text. Every other kind
                ' clears it.
                If Tipo = DocumentKind.Carne Then
                    dados = Replace(dados, StringResources.GetCachedString(1275683860), StringResources.GetCachedString(1275683951), Compare:=CompareMethod.Text)
                Else
                    dados = Replace(dados, StringResources.GetCachedString(1275683860), String.Empty, Compare:=CompareMethod.Text)
                End If

                ' This Replace has no Compare argument, so it uses the default binary,
                ' case-sensitive match, unlike the others.
                dados = Replace(dados, StringResources.GetCachedString(1275684284), OperacaoBD.GetAddressLine())
                dados = Replace(dados, StringResources.GetCachedString(1275684243), OperacaoBD.GetAddressLine() & StringResources.GetCachedString(1276679749) & OperacaoBD.GetStreetAndState(True) & StringResources.GetCachedString(1276679749) & OperacaoBD.GetFormattedAddress(True), Compare:=CompareMethod.Text)
                ' The formatted document is followed by a separator and the recipient code. Avulso
                ' records get the separator with nothing after it.
                dados = Replace(dados, StringResources.GetCachedString(1275684330), OperacaoBD.GetFormattedDocument() & StringResources.GetCachedString(1276679749) & If(OperacaoBD.GetRecordKind() = DocumentKind.Avulso, String.Empty, Destinatario_Codigo), Compare:=CompareMethod.Text)
                dados = Replace(dados, StringResources.GetCachedString(1275684348), Destinatario_Nome, Compare:=CompareMethod.Text)

                Dim ImagemBarras As String
                Dim TagBarras As String
                If EmbutirImagens Then
                    ' Renders the barcode digits as an interleaved 2 of 5 image, 640 by 28,
                    ' Base64-encoded. It is then prefixed and wrapped in cached tag text.
                    ImagemBarras = NORRARA.Barcode.GerarCodigoBarras_2De5_Base64(CodigoBarras, 640, 28)
                    ImagemBarras = StringResources.GetCachedString(1276425558) & ImagemBarras
                    TagBarras = StringResources.GetCachedString(1275684311) & ImagemBarras & StringResources.GetCachedString(1275684132)
                    dados = Replace(dados, StringResources.GetCachedString(1275684197), TagBarras, Compare:=CompareMethod.Text)
                Else
                    dados = Replace(dados, StringResources.GetCachedString(1275684197), Processar_Codigo_de_Barras(CodigoBarras), Compare:=CompareMethod.Text)
                End If

                ' Outside online mode this placeholder is not replaced and stays in the slip text.
                If _ModoImpressao_ONLINE_ Then
                    dados = Replace(dados, StringResources.GetCachedString(1275684222), OperacaoBD.GetParcelCount() & StringResources.GetCachedString(1276685616) & OperacaoBD.GetParcelNumber(), Compare:=CompareMethod.Text)
                End If

                _ControleBoleto.Append(dados)

                Impresso_Numero_Pagina += 1

                ' After each slip a new row and cell are opened for what follows. With the footer
                ' flag, a 15pt spacer row comes first.
                If ImprimirRodape Then
                    _ControleBoleto.Append("<tr><td height=""15pt""></td></tr><tr><td>")
                Else
                    _ControleBoleto.Append("<tr><td>")
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Builds an interleaved 2 of 5 pattern string. It assembles a 100-entry table of digit-pair
    ''' patterns from ten single-digit patterns, then emits start fragments, one fragment per
    ''' pattern character, and stop fragments. Even-length input is consumed two digits at a time.
    ''' </summary>
    Private Function Processar_Codigo_de_Barras(ByVal Boleto_CodigoBarras As String) As String

        Dim bsp As String = String.Empty

        Dim i, x As Integer

        Dim SpaceBar(99) As String

        SpaceBar(0) = StringResources.GetCachedString(1275683518)
        SpaceBar(1) = StringResources.GetCachedString(1275683466)
        SpaceBar(2) = StringResources.GetCachedString(1275683478)
        SpaceBar(3) = StringResources.GetCachedString(1275683554)
        SpaceBar(4) = StringResources.GetCachedString(1275683566)
        SpaceBar(5) = StringResources.GetCachedString(1275683578)
        SpaceBar(6) = StringResources.GetCachedString(1275683526)
        SpaceBar(7) = StringResources.GetCachedString(1275683538)
        SpaceBar(8) = StringResources.GetCachedString(1275683550)
        SpaceBar(9) = StringResources.GetCachedString(1275683370)

        Dim temp As String
        Dim UM, DOIS As Short

        ' Descending order keeps entries 0 to 9 intact until they are last read. Pass DOIS 0
        ' overwrites SpaceBar(UM) only after reading it, and SpaceBar(0) is overwritten last.
        ' Ascending order would overwrite SpaceBar(0) first and corrupt every pair built after it.
        For DOIS = 9 To 0 Step -1
            For UM = 9 To 0 Step -1
                temp = String.Empty
                For i = 1 To 5
                    ' Alternates characters of the two digits' patterns, so odd positions come
                    ' from the first digit and even positions from the second. The result is ten
                    ' characters long.
                    temp = temp & Mid(SpaceBar(DOIS), i, 1) & Mid(SpaceBar(UM), i, 1)
                Next
                i = DOIS * 10 + UM
                SpaceBar(i) = temp
            Next
        Next

        Dim codigo_de_barras As String = Boleto_CodigoBarras
        ' Odd lengths get a leading zero so the digits pair up. For example, "12345" becomes
        ' "012345", which is read as 01, 23 and 45.
        If Len(codigo_de_barras) Mod 2 <> 0 Then
            codigo_de_barras = "0" & codigo_de_barras
        End If

        ' The start sequence reuses the fragments that the loop below emits for a "0" in bar and
        ' space positions.
        bsp = bsp & StringResources.GetCachedString(1275683382)
        bsp = bsp & StringResources.GetCachedString(1275683359)
        bsp = bsp & StringResources.GetCachedString(1275683382)
        bsp = bsp & StringResources.GetCachedString(1275683359)

        While Len(codigo_de_barras) > 0
            ' Val reads only leading digits, so a pair like "1a" yields 1 and "a1" yields 0. The
            ' index always stays between 0 and 99.
            x = CInt(Val(Strings.Left(codigo_de_barras, 2)))
            ' Drops the consumed pair. Because the length is even, the loop ends exactly at zero
            ' characters.
            codigo_de_barras = Right(codigo_de_barras, Len(codigo_de_barras) - 2)
            Dim Padrao As String = SpaceBar(x)
            ' Odd pattern positions choose the bar fragment and even positions choose the space
            ' fragment. A "0" selects one fragment and any other character selects the other.
            For i = 1 To 10 Step 2
                If Mid(Padrao, i, 1) = "0" Then
                    bsp = bsp & StringResources.GetCachedString(1275683382)
                Else : bsp = bsp & StringResources.GetCachedString(1275683396)
                End If
                If Mid(Padrao, i + 1, 1) = "0" Then
                    bsp = bsp & StringResources.GetCachedString(1275683359)
                Else : bsp = bsp & StringResources.GetCachedString(1275683762)
                End If
            Next
        End While
        ' The stop sequence is the bar fragment used for a non-zero character, followed by the "0"
        ' space and "0" bar fragments.
        bsp = bsp & StringResources.GetCachedString(1275683396)
        bsp = bsp & StringResources.GetCachedString(1275683359)
        bsp = bsp & StringResources.GetCachedString(1275683382)
        Processar_Codigo_de_Barras = bsp

    End Function

    ''' <summary>
    ''' Loads the record by criterion and reference, honouring the online flag, then appends one
    ''' slip and renders the whole buffer. Because nothing here calls Reset, slips from earlier
    ''' calls are rendered again unless the caller resets first.
    ''' </summary>
    Public Function GenerateReceipt(ByVal Criterio_Pesquisa As String, ByVal Numero_Referencia As Double, ByVal IsHTML As Boolean, ByVal ImprimirCabecalho As Boolean, ByVal ImprimirRodape As Boolean) As String
        Try
            Dim Erro As String = String.Empty
            If OperacaoBD.LoadRecord(Criterio_Pesquisa, Numero_Referencia, _ModoImpressao_ONLINE_, Erro) Then
                ' The spacer choice is the inverse of the render footer flag. A footer-less render
                ' therefore gets the 15pt spacer row after the slip, and a render with a footer
                ' gets only "<tr><td>".
                ImprimirNotificacao(True, Not ImprimirRodape)
                Return RenderOutput(IsHTML, ImprimirCabecalho, ImprimirRodape)
            Else
                ' A failed load with a blank error text falls through to an empty result, the same
                ' as a caught exception.
                If Trim(Erro) <> String.Empty Then
                    Return "Não é possível Imprimir o Registro: " & Erro & ", por favor entre em contato com o administrador deste Sistema."
                End If
            End If
            Return String.Empty
        Catch ex As Exception
            ' Exceptions are shown to the user through the error helper rather than rethrown, and
            ' the caller receives an empty string.
            NORRARA.Geral.ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try

    End Function

End Class
