''' <summary>
''' Builds a text report for one quote and sends it by e-mail. BuildReport loads the quote, reads a
''' template from the executing assembly's resources and replaces its placeholders with header
''' fields, the opening user's name and a generated item table. PrintReport calls BuildReport, then
''' takes the recipient from BuildReport's ByRef second argument. It may append a copy address read
''' from the INI file before handing everything to ReportFormatting.SendEmailMessage.
''' </summary>
Friend NotInheritable Class ReceiptPrinter

    Private objImpressoraTexto As New NORRARA.Impressao.TextPrinterEsc(NORRARA.Impressao.TextPrinterEsc.PadroesImpressaoModoTexto.Custom_223CM)

    ''' <summary>
    ''' Returns the filled template, or an empty string when the quote fails to load or anything
    ''' throws. In both cases the error has already been shown, so callers only test for empty.
    ''' TtlLote is ByRef and is passed only to TituloLote; PrintReport reads it back afterwards as
    ''' the recipient.
    ''' </summary>
    Public Function BuildReport(ByVal IDLote As String, ByRef TtlLote As String) As String

        Try
            Dim objNeg_Lote As New QuoteService
            Dim objDados_Lote As New QuoteService.QuoteHeader
            Dim vError As String = String.Empty
            Dim vResult_Retorno_Elementos As NORRARA.Geral.TiposRetornos
            vResult_Retorno_Elementos = objNeg_Lote.LoadQuote(AppRuntime.Paths.Session.GetCompanyId(), IDLote, objDados_Lote, True, vError)
            ' Only ErroPadrao aborts; any other return value continues with whatever LoadQuote
            ' placed in the header.
            If vResult_Retorno_Elementos = NORRARA.Geral.TiposRetornos.ErroPadrao Then
                objDados_Lote = Nothing
                NORRARA.Geral.ExibeErros(vError)
                Return String.Empty
            End If

            Dim nomeArquivo_HTM As String = ResourceStrings.Lookup(735105301)
            ' The template is read from the executing assembly's resources, so renaming that
            ' resource or its lookup entry breaks every report.
            Dim strHTML_Doc As String = NORRARA.Recursos.RecArquivoTexto(nomeArquivo_HTM, Reflection.Assembly.GetExecutingAssembly(), True, Nothing)

            ' String.Replace swaps every occurrence of a placeholder, and a Nothing value removes
            ' the placeholder entirely.
            strHTML_Doc = strHTML_Doc.Replace(ResourceStrings.Lookup(735105784), objDados_Lote.QuoteCode)
            strHTML_Doc = strHTML_Doc.Replace(ResourceStrings.Lookup(735105771), objDados_Lote.TituloLote(TtlLote))
            strHTML_Doc = strHTML_Doc.Replace(ResourceStrings.Lookup(735105751), If(objDados_Lote.IsPaid = True, ResourceStrings.Lookup(735105660), ResourceStrings.Lookup(735105732)))
            strHTML_Doc = strHTML_Doc.Replace(ResourceStrings.Lookup(735105648), objDados_Lote.ModelId.ToString)

            Dim structDadosPessoa As New PermissionLoader.PermissionRecord
            Dim strNomePessoa_Usuario_Aber_o As String = String.Empty
            Dim objDados_BD As NORRARA.Dados.BaseDadosX = AppRuntime.GetDatabase()

            Dim objNeg_Pessoa_Usuario As New PermissionLoader(objDados_BD)
            AppRuntime.SetDatabase(objDados_BD)

            Dim Result_LeitureNomeUsuarioAberturaLote As NORRARA.Geral.TiposRetornos = objNeg_Pessoa_Usuario.LoadRule(objDados_Lote.TableId, structDadosPessoa, String.Empty)
            ' When the rule is not read, the raw TableId is shown instead of RuleId, separator and
            ' Label.
            If Result_LeitureNomeUsuarioAberturaLote = NORRARA.Geral.TiposRetornos.Leitura_Ok Then
                strNomePessoa_Usuario_Aber_o = structDadosPessoa.RuleId & ResourceStrings.Lookup(735080357) & structDadosPessoa.Label
            Else
                strNomePessoa_Usuario_Aber_o = objDados_Lote.TableId
            End If
            structDadosPessoa = Nothing

            strHTML_Doc = strHTML_Doc.Replace(ResourceStrings.Lookup(735105628), strNomePessoa_Usuario_Aber_o)
            strHTML_Doc = strHTML_Doc.Replace(ResourceStrings.Lookup(735105613), NORRARA.Formatacao.Formata_Data(objDados_Lote.StartDate.ToString, NORRARA.Formatacao.FormatoDatas.DataHoraSemSeg, False))
            strHTML_Doc = strHTML_Doc.Replace(ResourceStrings.Lookup(735105593), NORRARA.Formatacao.Formata_Data(objDados_Lote.EndDate.ToString, NORRARA.Formatacao.FormatoDatas.DataHoraSemSeg, False))
            strHTML_Doc = strHTML_Doc.Replace(ResourceStrings.Lookup(735105573), objDados_Lote.Remarks)
            strHTML_Doc = strHTML_Doc.Replace(ResourceStrings.Lookup(735105561), NORRARA.Formatacao.Formata_Numeros(objDados_Lote.ValorTotalItens.ToString, 2, False, String.Empty))
            ' Items.Count is converted to text implicitly; an empty item list gives "0" here and a
            ' table with only the header row.
            strHTML_Doc = strHTML_Doc.Replace(ResourceStrings.Lookup(735105540), objDados_Lote.Items.Count)

            Dim strHTML_TabelaItens_AgrupadoPor_Categoria As New Text.StringBuilder(ResourceStrings.Lookup(735080773))

            ' Seven column headers; each item row below appends its pieces in a fixed order, so
            ' adding or moving a column means editing both this array and that sequence.
            Dim colCabecalhosTabelaItensCategoria() As String = New String() {ResourceStrings.Lookup(735062240), ResourceStrings.Lookup(735053713), ResourceStrings.Lookup(735062229), ResourceStrings.Lookup(735059138), ResourceStrings.Lookup(735059114), ResourceStrings.Lookup(735059099), ResourceStrings.Lookup(735102834)}

            For Each strCabecalho As String In colCabecalhosTabelaItensCategoria
                strHTML_TabelaItens_AgrupadoPor_Categoria.Append(ResourceStrings.Lookup(735106032) & strCabecalho & ResourceStrings.Lookup(735080751))
            Next
            strHTML_TabelaItens_AgrupadoPor_Categoria.Append(ResourceStrings.Lookup(735080739))

            ' One row per item, in list order; nothing here groups or sorts the items.
            For W As Integer = 0 To objDados_Lote.Items.Count - 1
                strHTML_TabelaItens_AgrupadoPor_Categoria.Append(ResourceStrings.Lookup(735080773))
                strHTML_TabelaItens_AgrupadoPor_Categoria.Append(ResourceStrings.Lookup(735105974) & objDados_Lote.Items(W).ProductCode & ResourceStrings.Lookup(735080751))
                strHTML_TabelaItens_AgrupadoPor_Categoria.Append(ResourceStrings.Lookup(735105965))
                strHTML_TabelaItens_AgrupadoPor_Categoria.Append(ResourceStrings.Lookup(735105974) & objDados_Lote.Items(W).Unit & ResourceStrings.Lookup(735080751))
                ' Price and quantity use three decimals, while the two totals below use two.
                strHTML_TabelaItens_AgrupadoPor_Categoria.Append(ResourceStrings.Lookup(735105949) & NORRARA.Formatacao.Formata_Numeros(objDados_Lote.Items(W).FinalPrice.ToString, 3, False, String.Empty) & ResourceStrings.Lookup(735080751))
                strHTML_TabelaItens_AgrupadoPor_Categoria.Append(ResourceStrings.Lookup(735105949) & NORRARA.Formatacao.Formata_Numeros(objDados_Lote.Items(W).Quantity.ToString, 3, False, String.Empty) & ResourceStrings.Lookup(735080751))
                strHTML_TabelaItens_AgrupadoPor_Categoria.Append(ResourceStrings.Lookup(735105949) & NORRARA.Formatacao.Formata_Numeros(objDados_Lote.Items(W).VlrTotalComercial.ToString, 2, False, String.Empty) & ResourceStrings.Lookup(735080751))
                strHTML_TabelaItens_AgrupadoPor_Categoria.Append(ResourceStrings.Lookup(735105949) & NORRARA.Formatacao.Formata_Numeros(objDados_Lote.Items(W).VlrTotalCortesia.ToString, 2, False, String.Empty) & ResourceStrings.Lookup(735080751))
                strHTML_TabelaItens_AgrupadoPor_Categoria.Append(ResourceStrings.Lookup(735080739))
            Next

            strHTML_Doc = strHTML_Doc.Replace(ResourceStrings.Lookup(735105911), strHTML_TabelaItens_AgrupadoPor_Categoria.ToString)

            objDados_Lote = Nothing
            Return strHTML_Doc
        Catch ex As Exception
            ' Returns the same empty string as a load failure, so the caller cannot tell the two
            ' apart.
            NORRARA.Geral.ExibeErros(ex, String.Empty)
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when the message is sent; every False path has shown an error first,
    ''' either BuildReport's own or one shown here. TtlLote is used only as the body heading,
    ''' because the recipient comes from BuildReport's ByRef argument.
    ''' </summary>
    Public Function PrintReport(ByVal IDLote As String, ByVal TtlLote As String) As Boolean

        Dim strEmailDestino As String = String.Empty
        Dim strConteudo_Tela As String = BuildReport(IDLote, strEmailDestino)

        ' Empty means BuildReport has already displayed its error.
        If strConteudo_Tela = String.Empty Then Return False

        If strEmailDestino = String.Empty Then
            NORRARA.Geral.ExibeErros(ResourceStrings.Lookup(735105892))
            Return False
        End If

        ' Val turns the INI text into a number, and only exactly 1 enables the copy, so blank or
        ' non-numeric text leaves it off.
        Dim blnEnviaCopia As Boolean = Val(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735105806), True)) = 1
        Dim strEmailCopia As String = String.Empty
        If blnEnviaCopia Then
            strEmailCopia = AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735096055), True)
        End If

        Dim strDestinatarios As String = strEmailDestino
        ' InStr with CompareMethod.Text is a case-insensitive substring test. With recipients
        ' "abcdef" and copy "DEF" it returns 4, so the copy is not appended.
        If blnEnviaCopia AndAlso strEmailCopia <> String.Empty AndAlso InStr(1, strDestinatarios, strEmailCopia, CompareMethod.Text) <= 0 Then
            strDestinatarios = strDestinatarios & ResourceStrings.Lookup(735078907) & strEmailCopia
        End If

        ' The title block is prepended only when TtlLote is not empty; the report text follows
        ' unchanged.
        Dim strCorpo As String = If(TtlLote = String.Empty, String.Empty, ResourceStrings.Lookup(735096024) & TtlLote & ResourceStrings.Lookup(735096014)) & strConteudo_Tela
        Dim strErro As String = String.Empty

        If ReportFormatting.SendEmailMessage(strDestinatarios, ResourceStrings.Lookup(735096005), strCorpo, strErro, String.Empty, String.Empty, String.Empty, String.Empty, False, True, String.Empty, False) Then
            Return True
        End If

        ' Shows the error text that SendEmailMessage filled in.
        NORRARA.Geral.ExibeErros(strErro)
        Return False

    End Function

End Class
