Imports NORRARA

''' <summary>
''' Formatação e montagem dos relatórios
''' </summary>
''' <remarks></remarks>
Module ReportFormatting
#Region "Coisas acerca de formatação"
    ''' <summary>
    ''' Formatação de valores com duas casas decimais
    ''' </summary>
    ''' <param name="Valor"></param>
    ''' <param name="Mascara">Se for vazio, formata para o modo antigo</param>
    Public Function FormatTwoDecimals(ByVal Valor As String, ByVal Mascara As String) As String
        ' An empty mask selects Formata_Numeros with two fixed decimals. Any other mask gets a
        ' looked-up suffix and is applied by FormatEx to the number parsed by ValEx, so Valor is
        ' parsed numerically only on that branch. Mascara must not be Nothing, because Equals is
        ' called on it.
        If Mascara.Equals(String.Empty) Then
            Return Formatacao.Formata_Numeros(Valor, 2, False, String.Empty)
        Else
            Return Formatacao.FormatEx(Numeros.ValEx(Valor, Numeros.TiposNumerosValEx.Padrao), Mascara & ResourceStrings.Lookup(735082171), False, True, False, False)
        End If
    End Function

    ''' <summary>
    ''' Formatação de valores com duas casas decimais
    ''' </summary>
    ''' <param name="Valor"></param>
    ''' <param name="Mascara">Se for vazio, formata para o modo antigo</param>
    Public Function FormatTwoDecimalsAlt(ByVal Valor As String, ByVal Mascara As String) As String
        ' Same branches and arguments as FormatTwoDecimals, so both return identical strings for
        ' the same input.
        If Mascara.Equals(String.Empty) Then
            Return Formatacao.Formata_Numeros(Valor, 2, False, String.Empty)
        Else
            Return Formatacao.FormatEx(Numeros.ValEx(Valor, Numeros.TiposNumerosValEx.Padrao), Mascara & ResourceStrings.Lookup(735082171), False, True, False, False)
        End If
    End Function

    ''' <summary>
    ''' Formatação de valores com quatro casas decimais
    ''' </summary>
    ''' <param name="Valor"></param>
    ''' <param name="Mascara">Se for vazio, formata para o modo antigo</param>
    Public Function FormatFourDecimals(ByVal Valor As String, ByVal Mascara As String) As String
        ' Same structure as FormatTwoDecimals, but with four fixed decimals and a different
        ' looked-up suffix on the mask branch.
        If Mascara.Equals(String.Empty) Then
            Return Formatacao.Formata_Numeros(Valor, 4, False, String.Empty)
        Else
            Return Formatacao.FormatEx(Numeros.ValEx(Valor, Numeros.TiposNumerosValEx.Padrao), Mascara & ResourceStrings.Lookup(735082158), False, True, False, False)
        End If
    End Function

    ''' <summary>
    ''' Formatação de valores com quatro casas decimais
    ''' </summary>
    ''' <param name="Valor"></param>
    ''' <param name="Mascara">Se for vazio, formata para o modo antigo</param>
    Public Function FormatFourDecimalsAlt(ByVal Valor As String, ByVal Mascara As String) As String
        ' Same branches and arguments as FormatFourDecimals, so both return identical strings for
        ' the same input.
        If Mascara.Equals(String.Empty) Then
            Return Formatacao.Formata_Numeros(Valor, 4, False, String.Empty)
        Else
            Return Formatacao.FormatEx(Numeros.ValEx(Valor, Numeros.TiposNumerosValEx.Padrao), Mascara & ResourceStrings.Lookup(735082158), False, True, False, False)
        End If
    End Function

    ''' <summary>
    ''' Formatação de valores considerando impressão certificada ou normal
    ''' </summary>
    ''' <param name="Valor"></param>
    ''' <param name="Mascara"></param>
    ''' <param name="Certificado"></param>
    Public Function FormatNumberWithCondition(ByVal Valor As String, ByVal Mascara As String, ByVal Certificado As Boolean) As String
        ' Four outcomes. Certified with an empty mask uses AppRuntime.Paths.QuantityDecimals
        ' decimals. Certified with a mask appends a looked-up string plus QuantityDecimals copies
        ' of another looked-up character. Non-certified output matches FormatFourDecimals.
        ' Example: QuantityDecimals 3 with mask "X" gives "X", the looked-up string, then three
        ' repeats of the character.
        If Certificado Then
            If Mascara.Equals(String.Empty) Then
                ' CByte raises OverflowException if QuantityDecimals lies outside 0 to 255, and
                ' there is no Catch here, so it reaches the caller.
                Return Formatacao.Formata_Numeros(Valor, CByte(AppRuntime.Paths.QuantityDecimals), False, String.Empty)
            Else
                ' When QuantityDecimals is 0, StrDup adds nothing, leaving only the looked-up
                ' string after the mask.
                Return Formatacao.FormatEx(Numeros.ValEx(Valor, Numeros.TiposNumerosValEx.Padrao), Mascara & ResourceStrings.Lookup(735082147) & StrDup(AppRuntime.Paths.QuantityDecimals, ResourceStrings.Lookup(735076490)), False, True, False, False)
            End If
        ElseIf Mascara.Equals(String.Empty) Then
            Return Formatacao.Formata_Numeros(Valor, 4, False, String.Empty)
        Else
            Return Formatacao.FormatEx(Numeros.ValEx(Valor, Numeros.TiposNumerosValEx.Padrao), Mascara & ResourceStrings.Lookup(735082158), False, True, False, False)
        End If
    End Function

    ''' <summary>
    ''' Formatação de valores considerando impressão certificada ou normal
    ''' </summary>
    ''' <param name="Valor"></param>
    ''' <param name="Mascara"></param>
    ''' <param name="Certificado"></param>
    Public Function FormatNumberWithConditionAlt(ByVal Valor As String, ByVal Mascara As String, ByVal Certificado As Boolean) As String
        ' Differs from FormatNumberWithCondition only on the certified side. There the empty-mask
        ' case is fixed at four decimals, and with a mask the repeat count comes from
        ' AppRuntime.Paths.UnitDecimals instead of QuantityDecimals.
        If Certificado Then
            If Mascara.Equals(String.Empty) Then
                Return Formatacao.Formata_Numeros(Valor, 4, False, String.Empty)
            Else
                Return Formatacao.FormatEx(Numeros.ValEx(Valor, Numeros.TiposNumerosValEx.Padrao), Mascara & ResourceStrings.Lookup(735082147) & StrDup(AppRuntime.Paths.UnitDecimals, ResourceStrings.Lookup(735076490)), False, True, False, False)
            End If
        ElseIf Mascara.Equals(String.Empty) Then
            Return Formatacao.Formata_Numeros(Valor, 4, False, String.Empty)
        Else
            Return Formatacao.FormatEx(Numeros.ValEx(Valor, Numeros.TiposNumerosValEx.Padrao), Mascara & ResourceStrings.Lookup(735082158), False, True, False, False)
        End If
    End Function

    ''' <summary>
    ''' Detalhado prepends the same looked-up string that precedes the decimal run in
    ''' FormatNumberWithCondition. The trailing looked-up string is always present.
    ''' </summary>
    Public Function BuildSignPrefix(ByVal Detalhado As Boolean) As String
        Return If(Detalhado, ResourceStrings.Lookup(735082147), String.Empty) & ResourceStrings.Lookup(735082136)
    End Function

    ''' <summary>
    ''' Fixed at 2 regardless of configuration. Unlike ResolveDecimalPlaces, it never reads
    ''' AppRuntime.Paths.
    ''' </summary>
    Public Function QuantityDecimalPlaces() As Integer
        Return 2
    End Function

    ''' <summary>
    ''' Identical expression to BuildSignPrefix.
    ''' </summary>
    Public Function BuildSignPrefixAlt(ByVal Detalhado As Boolean) As String
        Return If(Detalhado, ResourceStrings.Lookup(735082147), String.Empty) & ResourceStrings.Lookup(735082136)
    End Function

    ''' <summary>
    ''' Same shape as BuildSignPrefix, but it ends with the looked-up string that FormatPaddedLabel
    ''' uses as its non-certified format.
    ''' </summary>
    Public Function BuildNegativeSignPrefix(ByVal Detalhado As Boolean) As String
        Return If(Detalhado, ResourceStrings.Lookup(735082147), String.Empty) & ResourceStrings.Lookup(735082129)
    End Function

    ''' <summary>
    ''' Retorna a formatação considerando Impressora Certificada ou normal
    ''' </summary>
    ''' <param name="Certificado"></param>
    ''' <param name="Detalhado"></param>
    Public Function FormatPaddedLabel(ByVal Certificado As Boolean, ByVal Detalhado As Boolean) As String
        ' Certified builds QuantityDecimals copies of a looked-up character; otherwise Formato is
        ' a fixed looked-up string. Example: certified with QuantityDecimals 2 gives two copies,
        ' and with 0 Formato is empty.
        Dim Formato As String = If(Certificado, StrDup(AppRuntime.Paths.QuantityDecimals, ResourceStrings.Lookup(735076490)), ResourceStrings.Lookup(735082129))
        ' Detalhado adds a looked-up leading character. The looked-up separator after it is added
        ' only when Formato is non-empty. So certified, Detalhado and QuantityDecimals 0 return
        ' just that leading character.
        Return If(Detalhado, ResourceStrings.Lookup(735076490) & If(Formato = String.Empty, String.Empty, ResourceStrings.Lookup(735079348)), String.Empty) & Formato
    End Function

    ''' <summary>
    ''' Retorna o número de casas decimais, considerando Impressora Certificada ou normal
    ''' </summary>
    ''' <param name="Certificado"></param>
    Public Function ResolveDecimalPlaces(ByVal Certificado As Boolean) As Integer
        ' Non-certified is always 4, matching the fixed four-decimal branch of
        ' FormatNumberWithCondition. Certified returns the configured QuantityDecimals, the same
        ' count FormatNumberWithCondition and FormatPaddedLabel use on their certified side.
        If Not Certificado Then
            Return 4
        End If
        Return AppRuntime.Paths.QuantityDecimals
    End Function

    ''' <summary>
    ''' Retorna a formatação considerando Impressora Certificada ou normal
    ''' </summary>
    ''' <param name="Certificado"></param>
    ''' <param name="Detalhado"></param>
    Public Function FormatPaddedLabelAlt(ByVal Certificado As Boolean, ByVal Detalhado As Boolean) As String
        ' Same as FormatPaddedLabel except the repeat count comes from UnitDecimals, pairing it
        ' with FormatNumberWithConditionAlt.
        Dim Formato As String = If(Certificado, StrDup(AppRuntime.Paths.UnitDecimals, ResourceStrings.Lookup(735076490)), ResourceStrings.Lookup(735082129))
        Return If(Detalhado, ResourceStrings.Lookup(735076490) & If(Formato = String.Empty, String.Empty, ResourceStrings.Lookup(735079348)), String.Empty) & Formato
    End Function
#End Region

#Region "Funções de Relatórios"
    ''' <summary>
    ''' Gera as páginas de um relatório em modo texto a partir do SQL
    ''' </summary>
    Public Sub PrintTextRecordset(ByVal TituloRel As String, ByVal SQL As String, ByVal ListaCampos() As String,
                                  ByRef Saida() As String, ByRef SaidaFix() As String, ByVal Criterios As String,
                                  ByVal MsgErros As Boolean, ByVal QuebrarLinhas As Boolean, ByVal LinhasPorPagina As Integer,
                                  ByRef Impressora As Impressao.TextPrinter, ByVal PrepararDados As EventHandler(Of EventArgs))
        ' Saida receives one plain-text page per element. SaidaFix receives the same page wrapped
        ' in the printer's Normal and Compactado codes plus a trailing looked-up string. Both
        ' arrays are re-created on every call, so results from an earlier call are discarded.
        Dim DS As Dados.Recordset
        Dim i As Short
        Dim Coluna As Short
        Dim Pagina As Integer
        Dim LarguraTotal As Integer
        Dim Linha As String
        Dim ValorCampo As String
        Dim TextoAux As String
        Dim CorpoPagina As String
        Dim h As Integer
        Dim Cabecalho As String
        Dim MensErros As String
        Dim NumCampos As Short
        Dim LinhasNaPagina As Integer
        Dim NumRegistros As Integer
        Dim RegistroAtual As Integer
        Dim LinhasCriterios As Integer
        Try
            LarguraTotal = 0
            MensErros = String.Empty
            NumCampos = 0
            Dim FormatoCampo As String
            Dim MaxLinhas As Integer
            Dim PrimeiroCampo As Short = 0
            DS = Nothing

            ' Impressora is ByRef, so a printer created here for the default device goes back to
            ' the caller and can be passed in on later calls. It is used only for the control
            ' codes placed in SaidaFix.
            If Impressora Is Nothing Then
                Impressora = New Impressao.TextPrinter(AppRuntime.DefaultPrinter.DeviceName, Impressao.TextPrinterEsc.PadroesImpressaoModoTexto.Padrao)
            End If

            ' Resetting to one element each guarantees index 0 exists. It stays empty when the
            ' query fails without a message.
            ReDim Saida(0)
            ReDim SaidaFix(0)

            ' Empty criteria are derived from the SQL by DescreverCriterios. The description gets
            ' the looked-up terminator appended, and every occurrence of another looked-up string
            ' is replaced by that same terminator, so each described condition ends the same way.
            If Criterios = String.Empty Then
                TextoAux = Texto.Trim(AppRuntime.GetDatabase().DescreverCriterios(SQL, AppRuntime.Tables))
                If TextoAux <> String.Empty Then
                    Criterios = TextoAux & ResourceStrings.Lookup(735084264)
                    Criterios = Replace(Criterios, ResourceStrings.Lookup(735078404), ResourceStrings.Lookup(735084264))
                End If
            End If

            ' Origina o texto bruto limitando em 134 caracteres
            Criterios = Formatacao.QuebraTexto(Criterios, 134, String.Empty, False)

            ' Criteria equal to the looked-up value that also makes a column skipped in
            ' ListaCampos are not printed and take no page rows.
            If Criterios <> String.Empty And Criterios <> ResourceStrings.Lookup(735082116) Then
                ' Appending a terminator when none is present makes the count at least 1, so
                ' printed criteria always take at least two rows. Example: wrapped criteria
                ' holding three terminators give LinhasCriterios 4.
                If Texto.ContaCaracteres(Criterios, ResourceStrings.Lookup(735084264), StringComparison.CurrentCultureIgnoreCase, False) = 0 Then
                    Criterios &= ResourceStrings.Lookup(735084264)
                End If
                LinhasCriterios = Texto.ContaCaracteres(Criterios, ResourceStrings.Lookup(735084264), StringComparison.CurrentCultureIgnoreCase, False)
                LinhasCriterios += 1
            End If

            ' Obtem o DataSet pela query
            AppRuntime.GetDatabase().TBExecutaSql(SQL, DS, MensErros, False, String.Empty, True)

            ' Se der erro sai da rotina.
            If DS Is Nothing OrElse DS.RecordCount <= 0 Then
                ' Only a non-empty message whose first two characters, lowercased, differ from a
                ' looked-up prefix becomes an error page. An empty message, or one starting with
                ' that prefix, leaves DS as returned. The message is wrapped at 130 characters
                ' under a 134-character rule.
                If MensErros <> String.Empty AndAlso LCase(Left(MensErros, 2)) <> ResourceStrings.Lookup(735082109) Then
                    MensErros = ResourceStrings.Lookup(735082098) & StrDup(134, ResourceStrings.Lookup(735078579)) & ResourceStrings.Lookup(735080631) & Formatacao.QuebraTexto(MensErros, 130, String.Empty, False)
                    ' Both outputs grow to two elements with the same error text in page 0,
                    ' leaving index 1 empty.
                    ReDim Saida(1)
                    ReDim SaidaFix(1)
                    ReDim ListaCampos(0)
                    ListaCampos(0) = StrDup(40, ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529)
                    Saida(0) = MensErros
                    SaidaFix(0) = MensErros
                    DS = Nothing
                End If
            End If

            ' DS is Nothing here after the error page, or when the query gave no recordset and no
            ' message. A non-Nothing DS with zero records continues and yields one page holding
            ' only the headers, because the flush test matches 0 = 0 on the first pass.
            If DS Is Nothing Then Exit Sub

            ' The callback receives the recordset as sender, so it can alter it before names,
            ' types and values are read. It runs only after the error check, so a failed query
            ' never reaches it.
            If PrepararDados IsNot Nothing Then
                PrepararDados.Invoke(DS, New EventArgs())
            End If

            LarguraTotal = 0
            ' Cria a Lista de Campos caso não exista, de acordo com o Tipo dos Dados
            If ListaCampos Is Nothing OrElse ListaCampos.Count() <= 0 Then
                ' Each column gets a default format by database type. Dates and times, booleans
                ' and money use fixed looked-up formats. Numeric and double columns repeat a
                ' looked-up character FieldSize times. Every other type is ten characters wide.
                ' Each format ends with the looked-up character that the width calculation strips.
                ReDim ListaCampos(DS.FieldCount - 1)
                For i = 0 To DS.FieldCount - 1
                    Select Case DS.FieldType(i)
                        Case Dados.IRecordset.TiposDadosDB.tipDate, Dados.IRecordset.TiposDadosDB.tipTime, Dados.IRecordset.TiposDadosDB.tipTimeStamp
                            ListaCampos(i) = ResourceStrings.Lookup(735080561)
                        Case Dados.IRecordset.TiposDadosDB.tipBoolean
                            ListaCampos(i) = ResourceStrings.Lookup(735079723)
                        Case Dados.IRecordset.TiposDadosDB.tipMoney
                            ListaCampos(i) = ResourceStrings.Lookup(735080545)
                        Case Dados.IRecordset.TiposDadosDB.tipNumeric, Dados.IRecordset.TiposDadosDB.tipDouble
                            ListaCampos(i) = StrDup(DS.FieldSize(i), ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529)
                        Case Else
                            ListaCampos(i) = StrDup(10, ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529)
                    End Select
                    ' A column's width is its format length without that looked-up character, plus
                    ' two for the separator before every column after the first. Example: three
                    ' 10-character formats give 10 + 12 + 12 = 34.
                    LarguraTotal += If(i = 0, 0, 2) + Len(Replace(ListaCampos(i), ResourceStrings.Lookup(735078529), String.Empty))
                Next
            End If

            ' LarguraTotal stays 0 when the caller supplies ListaCampos, so the width falls to 134
            ' here. It exceeds 134 only when derived widths sum above it and QuebrarLinhas is
            ' False. The 34 from the example above becomes a 134-wide rule.
            If QuebrarLinhas Or LarguraTotal < 134 Then LarguraTotal = 134

            ' Verifica nome do primeiro campo para saber se ignora a primeira coluna
            PrimeiroCampo = If(LCase(DS.FieldName(0)) <> ResourceStrings.Lookup(735080525), 0, 1)

            ' NumCampos comes from the recordset, not from ListaCampos. A supplied ListaCampos
            ' shorter than FieldCount makes the indexing below throw, and the Catch ends the
            ' report.
            NumCampos = DS.FieldCount
            NumRegistros = DS.RecordCount

            ' Cria o Separador de linhas
            Cabecalho = StrDup(LarguraTotal, ResourceStrings.Lookup(735078579)) & ResourceStrings.Lookup(735084264)

            ' TextoAux becomes the column-title row. Each visible name is padded or cut by
            ' FormatEx to its column width, with the separator after every column except the
            ' recordset's last one, even when that last column is skipped.
            TextoAux = String.Empty
            For h = PrimeiroCampo To NumCampos - 1
                If ListaCampos(h) <> ResourceStrings.Lookup(735082116) Then
                    TextoAux = TextoAux & Formatacao.FormatEx(DS.FieldName(h), StrDup(Len(Replace(ListaCampos(h), ResourceStrings.Lookup(735078529), String.Empty)), ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529), False, True, False, False) & If(h <> NumCampos - 1, ResourceStrings.Lookup(735080513), String.Empty)
                End If
            Next

            ' Acerta Titulo(Cabecalho) com quebra de 134 caracteres
            If QuebrarLinhas Then
                ' With wrapping, the title row is broken at 134 like body lines. The block is
                ' rule, titles, terminator, rule, terminator, and it is reused unchanged on every
                ' page.
                Cabecalho = Cabecalho & Formatacao.QuebraTexto(TextoAux, 134, String.Empty, False) & ResourceStrings.Lookup(735084264) & StrDup(LarguraTotal, ResourceStrings.Lookup(735078579)) & ResourceStrings.Lookup(735084264)
            Else
                Cabecalho = Cabecalho & TextoAux & ResourceStrings.Lookup(735084264) & StrDup(LarguraTotal, ResourceStrings.Lookup(735078579)) & ResourceStrings.Lookup(735084264)
            End If

            Pagina = 0
            TextoAux = String.Empty
            LinhasNaPagina = 0

            ' The page budget defaults to 58 rows. The criteria rows come off it because
            ' BuildReportHeader repeats the criteria on every page.
            If LinhasPorPagina <= 0 Then
                MaxLinhas = 58 - LinhasCriterios
            Else
                MaxLinhas = LinhasPorPagina - LinhasCriterios
            End If

            ' A budget of zero or less stops before the progress bar starts and leaves Saida
            ' empty. Example: LinhasPorPagina 3 with four criteria rows.
            If MaxLinhas <= 0 Then
                Geral.MsgBox(ResourceStrings.Lookup(735080502), MsgBoxStyle.Information, String.Empty)
                Exit Sub
            End If

            RegistroAtual = 0
            ' The bar is sized for one step per 58 records, with CInt rounding the quotient.
            ' Example: 120 records give 2 steps, yet a 56-row budget flushes three pages, each
            ' advancing the bar once.
            AppRuntime.ProgressScreen.BarraProgressoInicializa(CInt(If(NumRegistros > 58, NumRegistros / 58, 1)), ResourceStrings.Lookup(735080917), String.Empty, True, True)

            CorpoPagina = String.Empty
            ' Each pass first flushes the page when it is full or when every record is consumed,
            ' then formats one record. So the last page is written on the pass after the final
            ' record, and an exact multiple leaves no empty page. Example: 112 records with a
            ' 56-row budget flush after records 56 and 112, giving Saida(0) and Saida(1).
            Do
                If LinhasNaPagina >= MaxLinhas Or RegistroAtual = NumRegistros Then
                    ' Header page numbers are one-based. The header is rebuilt for each page
                    ' because it carries the page number and the current date and time.
                    Saida(Pagina) = BuildReportHeader(TituloRel, Criterios, True, Pagina + 1, True, False, True, False) & Cabecalho & CorpoPagina
                    SaidaFix(Pagina) = Impressora.PrinterModel.Normal & Impressora.PrinterModel.Compactado & BuildReportHeader(TituloRel, Criterios, True, Pagina + 1, True, False, True, False) & Cabecalho & CorpoPagina & ResourceStrings.Lookup(735080888)
                    Pagina += 1
                    AppRuntime.ProgressScreen.BarraProgressoAtualiza(-1, String.Empty, False)

                    If RegistroAtual >= NumRegistros Then Exit Do

                    ' The arrays grow one element at a time with Preserve, so earlier pages keep
                    ' their text.
                    If Pagina > UBound(Saida) Then
                        ReDim Preserve Saida(Pagina)
                        ReDim Preserve SaidaFix(Pagina)
                    End If
                    CorpoPagina = String.Empty
                    LinhasNaPagina = 0
                End If

                Linha = String.Empty
                For Coluna = PrimeiroCampo To NumCampos - 1
                    If ListaCampos(Coluna) <> ResourceStrings.Lookup(735082116) Then
                        FormatoCampo = ListaCampos(Coluna)
                        ' A format matching either looked-up hour value (one compared in upper
                        ' case, the other in lower case) treats the field as a decimal number
                        ' converted by ConvDecimalHora. The looked-up hour format then replaces it
                        ' for width and FormatEx.
                        If UCase(ListaCampos(Coluna)) = ResourceStrings.Lookup(735080877) Or LCase(ListaCampos(Coluna)) = ResourceStrings.Lookup(735080865) Then
                            ValorCampo = DataHora.ConvDecimalHora(Numeros.ValEx(Validacoes.NaoNulo(DS.Value(Coluna), String.Empty, False), Numeros.TiposNumerosValEx.Padrao), False, String.Empty, False)
                            FormatoCampo = ResourceStrings.Lookup(735080853)
                        Else
                            ValorCampo = Validacoes.NaoNulo(DS.Value(Coluna), String.Empty, False)
                        End If

                        ' Null or empty values become spaces as wide as the format, so later
                        ' columns stay aligned.
                        If ValorCampo = String.Empty Then
                            Linha = Linha & Space(Len(Replace(FormatoCampo, ResourceStrings.Lookup(735078529), String.Empty))) & If(Coluna = NumCampos - 1, String.Empty, ResourceStrings.Lookup(735080513))
                        Else
                            ' A value equal to a looked-up placeholder is blanked. Terminator
                            ' occurrences are removed, so a value cannot break its record across
                            ' output lines.
                            ValorCampo = Formatacao.FormatEx(Replace(If(ValorCampo = ResourceStrings.Lookup(735080838), String.Empty, ValorCampo), ResourceStrings.Lookup(735084264), String.Empty), FormatoCampo, False, True, False, False)
                            ' If FormatEx returns Nothing, the column is filled with spaces of the
                            ' format's width instead.
                            If ValorCampo Is Nothing Then
                                ValorCampo = Space(Len(Replace(FormatoCampo, ResourceStrings.Lookup(735078529), String.Empty)))
                            End If
                            Linha = Linha & ValorCampo & If(Coluna = NumCampos - 1, String.Empty, ResourceStrings.Lookup(735080513))
                        End If
                    End If
                Next

                ' A wrapped record may span several physical lines, yet each record counts as one
                ' row against MaxLinhas.
                If QuebrarLinhas Then
                    ' When the last column is hidden, the trailing separator (last two characters)
                    ' is dropped before wrapping at 134. A line shorter
                    ' than two characters, as when every column is hidden, makes Left raise
                    ' ArgumentException, and the Catch then ends the report.
                    CorpoPagina = CorpoPagina & Formatacao.QuebraTexto(If(ListaCampos(NumCampos - 1) <> ResourceStrings.Lookup(735082116), Linha, Left(Linha, Len(Linha) - 2)), 134, String.Empty, False) & ResourceStrings.Lookup(735084264)
                Else
                    ' Taking Left over the full length keeps the line unchanged. Without wrapping,
                    ' a row wider than 134 is emitted as built, matching a derived LarguraTotal
                    ' above 134.
                    CorpoPagina = CorpoPagina & Left(Linha, Len(Linha)) & ResourceStrings.Lookup(735084264)
                End If

                ' The counters advance before MoveNext, so RegistroAtual always equals the number
                ' of formatted records, which is what the flush test compares.
                LinhasNaPagina += 1
                RegistroAtual += 1
                DS.MoveNext()
            Loop

            ' Reached only through Exit Do. The Catch also closes the bar, so it is closed on both
            ' paths.
            AppRuntime.ProgressScreen.BarraProgressoFinaliza(True)
            DS = Nothing

        Catch excErro As Exception
            ' Exceptions are shown only when MsgErros is True. Pages flushed before the failure
            ' remain in Saida and SaidaFix.
            If MsgErros Then
                Geral.ExibeErros(excErro, String.Empty)
            End If
            AppRuntime.ProgressScreen.BarraProgressoFinaliza(True)
        End Try
    End Sub

    ''' <summary>
    ''' Gera o relatório em HTML paginado a partir do SQL
    ''' </summary>
    Public Sub BuildHtmlPagedTable(ByVal TituloRel As String, ByVal SQL As String, ByVal ListaCampos() As String,
                                   ByRef Saida As String, ByVal Criterios As String, ByVal MsgErros As Boolean,
                                   ByVal ColunaGrupo As Short, ByVal PreencherVazios As Boolean, ByVal InverterDestaque As Boolean,
                                   ByVal DestacarLinhas As Boolean, ByVal ColunaTotal As Short, ByVal ColunaQuebra As Short,
                                   ByVal PrepararDados As EventHandler(Of EventArgs), ByVal Rodape As String)
        ' The result is one HTML string in Saida: either error text behind a looked-up prefix, or
        ' the page from XHtml.GeraHtmlPaginadoTabela. Saida is left untouched when the query
        ' returns no recordset and no message.
        Try
            Dim ValorCampo As String
            Dim DS As Dados.Recordset
            Dim i As Short
            Dim PrimeiroCaractere As String
            Dim Coluna As Short
            Dim FormatoCampo As String
            Dim ClasseAlinhamento As String
            Dim CabecalhoHtml As String
            Dim Corpo As System.Text.StringBuilder
            Dim ColunaCabecalho As Short
            Dim ClasseLinha As String
            Dim ClasseCelula As String
            Dim MensErros As String
            Dim PrimeiroCampo As Integer
            Dim NumCampos As Integer
            Dim ClasseGrupo As String
            Dim ClasseLargura As String
            Dim UltimoGrupo As String
            Dim UltimaQuebra As String
            Dim PrimeiraQuebra As Boolean
            Dim TextoCriterios As String

            ' Same derivation as in PrintTextRecordset, but the appended terminator is the HTML
            ' one looked up by a different key.
            If Criterios = String.Empty Then
                TextoCriterios = Texto.Trim(AppRuntime.GetDatabase().DescreverCriterios(SQL, AppRuntime.Tables))
                If TextoCriterios.Length > 0 Then
                    Criterios = Replace(TextoCriterios & ResourceStrings.Lookup(735080819), ResourceStrings.Lookup(735078404), ResourceStrings.Lookup(735084264))
                End If
            End If

            ' Text terminators are converted to the HTML one. One is appended when the criteria do
            ' not already end with it (case-insensitive check), so the criteria reach
            ' BuildReportHeader ending with it.
            If Criterios.Length > 0 AndAlso Not Criterios.Equals(ResourceStrings.Lookup(735082116)) Then
                Criterios = Replace(Criterios, ResourceStrings.Lookup(735084264), ResourceStrings.Lookup(735080819))
                If Not Criterios.EndsWith(ResourceStrings.Lookup(735080819), StringComparison.InvariantCultureIgnoreCase) Then
                    Criterios &= ResourceStrings.Lookup(735080819)
                End If
            End If

            MensErros = String.Empty
            DS = Nothing
            AppRuntime.GetDatabase().TBExecutaSql(SQL, DS, MensErros, False, String.Empty, True)

            ' Se der erro sai da rotina.
            If DS Is Nothing OrElse DS.RecordCount <= 0 Then
                ' Same first-two-characters test as the text report. The message has its text
                ' terminators converted before it goes into Saida.
                If MensErros <> String.Empty AndAlso LCase(Left(MensErros, 2)) <> ResourceStrings.Lookup(735082109) Then
                    Saida = ResourceStrings.Lookup(735080804) & Replace(MensErros, ResourceStrings.Lookup(735084264), ResourceStrings.Lookup(735080819))
                    DS = Nothing
                End If
            End If

            If DS Is Nothing Then Exit Sub

            ' Same callback contract as in the text report: the recordset is the sender, and the
            ' call happens only after a successful query.
            If PrepararDados IsNot Nothing Then
                PrepararDados.Invoke(DS, New EventArgs())
            End If

            Dim EhHora As Boolean
            Dim NumRegistros As Integer

            ' Cria a Lista de Campos caso não exista, de acordo com o Tipo dos Dados
            If ListaCampos Is Nothing OrElse ListaCampos.Count() <= 0 Then
                ' Same type-based defaults as in the text report. No total width is summed,
                ' because HTML cells are not padded to a fixed width.
                ReDim ListaCampos(DS.FieldCount - 1)
                For i = 0 To DS.FieldCount - 1
                    Select Case DS.FieldType(i)
                        Case Dados.IRecordset.TiposDadosDB.tipDate, Dados.IRecordset.TiposDadosDB.tipTime, Dados.IRecordset.TiposDadosDB.tipTimeStamp
                            ListaCampos(i) = ResourceStrings.Lookup(735080561)
                        Case Dados.IRecordset.TiposDadosDB.tipBoolean
                            ListaCampos(i) = ResourceStrings.Lookup(735079723)
                        Case Dados.IRecordset.TiposDadosDB.tipMoney
                            ListaCampos(i) = ResourceStrings.Lookup(735080545)
                        Case Dados.IRecordset.TiposDadosDB.tipNumeric, Dados.IRecordset.TiposDadosDB.tipDouble
                            ListaCampos(i) = StrDup(DS.FieldSize(i), ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529)
                        Case Else
                            ListaCampos(i) = StrDup(10, ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529)
                    End Select
                Next
            End If

            ' Verifica nome do primeiro campo para saber se ignora a primeira coluna
            PrimeiroCampo = If(LCase(DS.FieldName(0)) <> ResourceStrings.Lookup(735080525), 0, 1)

            NumCampos = DS.FieldCount
            NumRegistros = DS.RecordCount

            ' Each visible column contributes its trimmed field name between looked-up tags.
            ' Unlike the text report, names are not padded to the format width.
            CabecalhoHtml = ResourceStrings.Lookup(735080773)
            For ColunaCabecalho = PrimeiroCampo To NumCampos - 1
                If ListaCampos(ColunaCabecalho) <> ResourceStrings.Lookup(735082116) Then
                    CabecalhoHtml = CabecalhoHtml & ResourceStrings.Lookup(735080760) & Texto.Trim(DS.FieldName(ColunaCabecalho)) & ResourceStrings.Lookup(735080751)
                End If
            Next
            CabecalhoHtml &= ResourceStrings.Lookup(735080739)

            ' One progress step per record, because the bar advances once per row below.
            AppRuntime.ProgressScreen.BarraProgressoInicializa(NumRegistros, ResourceStrings.Lookup(735080917), String.Empty, True, True)

            ClasseGrupo = String.Empty
            UltimoGrupo = String.Empty
            UltimaQuebra = String.Empty
            PrimeiraQuebra = True
            Corpo = New System.Text.StringBuilder

            ' The loop runs until EOF. RecordCount only sizes the progress bar.
            Do While Not DS.EOF
                ' When the trimmed, lowercased value of ColunaQuebra changes, a looked-up break
                ' chunk is inserted before the row. The first value is only recorded, so no break
                ' precedes the first group. Example: values "A", "a", "B" break only before "B".
                If ColunaQuebra <> -1 AndAlso LCase(Texto.Trim(Validacoes.NaoNulo(DS.Value(ColunaQuebra), String.Empty, False))) <> UltimaQuebra Then
                    If Not PrimeiraQuebra Then
                        Corpo.Append(ResourceStrings.Lookup(735080727))
                    End If
                    PrimeiraQuebra = False
                    UltimaQuebra = LCase(Texto.Trim(DS.Value(ColunaQuebra)))
                End If

                Corpo.Append(ResourceStrings.Lookup(735080773))

                ClasseLinha = String.Empty
                ' Row highlighting reads the skipped first column. A numeric value below -1 picks
                ' one class. Otherwise, when not inverted, a first character different from a
                ' looked-up character picks the other class; when inverted, a last character
                ' different from it does. A value outside the Short range makes CShort throw,
                ' ending in the Catch.
                If DestacarLinhas AndAlso PrimeiroCampo <> 0 Then
                    If CShort(Numeros.Val(Validacoes.NaoNulo(DS.Value(0), String.Empty, False))) < -1 Then
                        ClasseLinha = ResourceStrings.Lookup(735081188)
                    ElseIf Left(Validacoes.NaoNulo(DS.Value(0), String.Empty, False), 1) <> ResourceStrings.Lookup(735076490) AndAlso Not InverterDestaque Then
                        ClasseLinha = ResourceStrings.Lookup(735081157)
                    ElseIf Right(Validacoes.NaoNulo(DS.Value(0), String.Empty, False), 1) <> ResourceStrings.Lookup(735076490) Then
                        If InverterDestaque Then
                            ClasseLinha = ResourceStrings.Lookup(735081157)
                        End If
                    End If
                End If

                For Coluna = PrimeiroCampo To NumCampos - 1
                    FormatoCampo = ListaCampos(Coluna)
                    If FormatoCampo <> ResourceStrings.Lookup(735082116) Then
                        ValorCampo = Nothing
                        EhHora = False
                        ' Hour formats are matched case-insensitively here. EhHora later skips
                        ' FormatEx and forces a fixed alignment class for the converted time.
                        If FormatoCampo.Equals(ResourceStrings.Lookup(735080877), StringComparison.InvariantCultureIgnoreCase) OrElse FormatoCampo.Equals(ResourceStrings.Lookup(735080865), StringComparison.InvariantCultureIgnoreCase) Then
                            ValorCampo = DataHora.ConvDecimalHora(Numeros.ValEx(Validacoes.NaoNulo(DS.Value(Coluna), String.Empty, False), Numeros.TiposNumerosValEx.Padrao), False, String.Empty, False)
                            EhHora = True
                        Else
                            ValorCampo = Validacoes.NaoNulo(DS.Value(Coluna), String.Empty, False)
                        End If

                        ValorCampo = ValorCampo.Trim()
                        ' After trimming, values equal to either of two looked-up placeholders are
                        ' blanked.
                        If ValorCampo.Equals(ResourceStrings.Lookup(735080838)) OrElse ValorCampo.Equals(ResourceStrings.Lookup(735081122)) Then
                            ValorCampo = String.Empty
                        End If

                        ' Each change of the group column's value toggles ClasseGrupo between a
                        ' looked-up class and empty, banding consecutive groups. The toggle
                        ' happens while that column is processed, so cells to its left in the same
                        ' row still carry the previous group's class.
                        If ColunaGrupo <> -1 AndAlso ColunaGrupo = Coluna AndAlso Not ValorCampo.Equals(UltimoGrupo) Then
                            ClasseGrupo = If(ClasseGrupo = String.Empty, ResourceStrings.Lookup(735081107), String.Empty)
                            UltimoGrupo = ValorCampo
                        End If

                        If PreencherVazios AndAlso ValorCampo.Length = 0 Then
                            ValorCampo = ResourceStrings.Lookup(735079348)
                        End If

                        ' Each Replace substitutes every occurrence, and the loop repeats until
                        ' InStr finds none. A cell reduced to exactly the replacement string is
                        ' then treated as empty.
                        Do While InStr(1, ValorCampo, ResourceStrings.Lookup(735081080)) <> 0
                            ValorCampo = Replace(ValorCampo, ResourceStrings.Lookup(735081080), ResourceStrings.Lookup(735079348))
                        Loop
                        If ValorCampo = ResourceStrings.Lookup(735079348) Then
                            ValorCampo = String.Empty
                        End If

                        ' Same repeat-until-absent replacement and blanking for a second pair of
                        ' looked-up strings.
                        Do While InStr(1, ValorCampo, ResourceStrings.Lookup(735081073)) <> 0
                            ValorCampo = Replace(ValorCampo, ResourceStrings.Lookup(735081073), ResourceStrings.Lookup(735081062))
                        Loop
                        If ValorCampo = ResourceStrings.Lookup(735081062) Then
                            ValorCampo = String.Empty
                        End If

                        ClasseLargura = String.Empty
                        ClasseAlinhamento = String.Empty
                        ' Empty cells get no width or alignment class, so only the row and group
                        ' classes can apply to them.
                        If ValorCampo = String.Empty Then
                            ClasseLargura = String.Empty
                            ClasseAlinhamento = String.Empty
                        Else
                            If Not EhHora Then
                                ' Non-hour values go through FormatEx with its fourth flag False,
                                ' where the text report passes True, and the result is trimmed.
                                ValorCampo = Texto.Trim(Formatacao.FormatEx(Replace(ValorCampo, ResourceStrings.Lookup(735084264), ResourceStrings.Lookup(735080819)), FormatoCampo, False, False, False, False))
                                ' Alignment follows the first non-blank character of the format.
                                ' Two sets of four looked-up characters map to two classes, and
                                ' anything else maps to a third.
                                PrimeiroCaractere = Left(Texto.Trim(FormatoCampo), 1)
                                Select Case PrimeiroCaractere
                                    Case ResourceStrings.Lookup(735077573), ResourceStrings.Lookup(735076490), ResourceStrings.Lookup(735079348), ResourceStrings.Lookup(735078907)
                                        ClasseAlinhamento = ResourceStrings.Lookup(735081022)
                                    Case ResourceStrings.Lookup(735081054), ResourceStrings.Lookup(735081046), ResourceStrings.Lookup(735081038), ResourceStrings.Lookup(735081030)
                                        ClasseAlinhamento = ResourceStrings.Lookup(735080999)
                                    Case Else
                                        ClasseAlinhamento = ResourceStrings.Lookup(735080973)
                                End Select
                            Else
                                ClasseAlinhamento = ResourceStrings.Lookup(735080999)
                            End If
                            ' The width class applies when the whole format string, including any
                            ' trailing looked-up character, is at most ten characters long.
                            ClasseLargura = If(Len(FormatoCampo) <= 10, ResourceStrings.Lookup(735081461), String.Empty)
                        End If

                        ' Classes join in a fixed order: row, width, alignment, group. They are
                        ' wrapped in looked-up attribute delimiters only when at least one
                        ' applies, so plain cells carry no attribute.
                        ClasseCelula = ClasseLinha & ClasseLargura & ClasseAlinhamento & ClasseGrupo
                        If ClasseCelula.Length > 0 Then
                            ClasseCelula = ResourceStrings.Lookup(735081432) & ClasseCelula & ResourceStrings.Lookup(735081419)
                        End If

                        Corpo.Append(ResourceStrings.Lookup(735081411) & ClasseCelula & ResourceStrings.Lookup(735081384) & ValorCampo & ResourceStrings.Lookup(735081376))
                    End If
                Next

                Corpo.Append(ResourceStrings.Lookup(735080739))
                AppRuntime.ProgressScreen.BarraProgressoAtualiza(-1, String.Empty, False)
                DS.MoveNext()
            Loop

            ' A non-empty footer is wrapped in looked-up markup; an empty one passes through
            ' unchanged. A Nothing footer makes Length throw, which ends in the Catch.
            If Rodape.Length > 0 Then
                Rodape = ResourceStrings.Lookup(735081364) & Rodape & ResourceStrings.Lookup(735081307)
            End If

            ' The banner comes from BuildReportHeader in HTML mode with Pagina -1, so it shows no
            ' page number. NumCampos passed here is the full field count, including a skipped
            ' first column.
            Saida = XHtml.GeraHtmlPaginadoTabela(TituloRel, String.Empty, CabecalhoHtml, Corpo.ToString(),
                                                 BuildReportHeader(TituloRel, Criterios, True, -1, True, True, True, False),
                                                 NumCampos, True, False, String.Empty, 8, String.Empty, Rodape,
                                                 ResourceStrings.Lookup(735081292), ResourceStrings.Lookup(735081277))

            AppRuntime.ProgressScreen.BarraProgressoFinaliza(True)
            DS = Nothing

        Catch excErro As Exception
            If MsgErros Then
                Geral.ExibeErros(excErro, String.Empty)
            End If
            ' The Catch always overwrites Saida with the exception text, even when MsgErros is
            ' False, so the output carries the failure either way.
            Saida = ResourceStrings.Lookup(735080804) & Replace(excErro.ToString(), ResourceStrings.Lookup(735084264), ResourceStrings.Lookup(735080819))
            AppRuntime.ProgressScreen.BarraProgressoFinaliza(True)
        End Try
    End Sub

    ''' <summary>
    ''' Monta o cabeçalho do relatório (texto, compacto ou HTML)
    ''' </summary>
    Public Function BuildReportHeader(ByVal TituloRel As String, ByVal Criterios As String, ByVal MostrarData As Boolean,
                                      ByVal Pagina As Integer, ByVal ComCabecalho As Boolean, ByVal Html As Boolean,
                                      ByVal MostrarLogo As Boolean, ByVal Compacto As Boolean) As String
        ' Three layouts: HTML when Html is True, a 40-column compact text when Compacto is True,
        ' otherwise a 134-column text. Html takes precedence over Compacto. The company name read
        ' from the ini file heads every layout.
        Dim Resultado As String
        Dim TextoPagina As String
        Dim TextoData As String
        Dim NomeEmpresa As String = AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735083672), True)

        Resultado = String.Empty
        If Html Then
            Dim CaminhoLogo As String = String.Empty
            If CaminhoLogo.Length = 0 Then
                MostrarLogo = False
            End If

            Resultado = ResourceStrings.Lookup(735081265)
            If MostrarLogo Then
                Resultado &= ResourceStrings.Lookup(735071458)
                Resultado = Resultado & ResourceStrings.Lookup(735071418) & CaminhoLogo & ResourceStrings.Lookup(735071354)
                Resultado &= ResourceStrings.Lookup(735081376)
            End If

            ' The company name and the title share one looked-up block. The criteria follow after
            ' the HTML terminator when they are non-empty and not the skip value.
            Resultado &= ResourceStrings.Lookup(735071345)
            Resultado = Resultado & ResourceStrings.Lookup(735071293) & NomeEmpresa & ResourceStrings.Lookup(735071709) & TituloRel & ResourceStrings.Lookup(735071656)
            If Criterios.Length > 0 AndAlso Not Criterios.Equals(ResourceStrings.Lookup(735082116)) Then
                Resultado = Resultado & ResourceStrings.Lookup(735080819) & Criterios
            End If
            Resultado &= ResourceStrings.Lookup(735071642)

            TextoPagina = String.Empty
            ' A page and date block is added only when there is a page number (Pagina above -1) or
            ' a date is requested. The page number is formatted by FormatEx with a looked-up mask.
            If Pagina > -1 OrElse MostrarData Then
                TextoPagina = ResourceStrings.Lookup(735071624) & If(Pagina > -1, ResourceStrings.Lookup(735071516) & Formatacao.FormatEx(CStr(Pagina), ResourceStrings.Lookup(735071503), False, True, False, False), String.Empty)
                If MostrarData Then
                    ' The date comes from Now.Date and the time from Geral.CurrentTime through
                    ' Formata_Hora, so they are read from two separate calls.
                    TextoPagina = TextoPagina & ResourceStrings.Lookup(735071491) & CStr(Now.Date) & ResourceStrings.Lookup(735071988) & Formatacao.Formata_Hora(Geral.CurrentTime().ToString(), False)
                End If
                TextoPagina &= ResourceStrings.Lookup(735071642)
                Resultado &= TextoPagina
            End If

            Resultado &= ResourceStrings.Lookup(735071971)

        ElseIf Compacto Then
            ' Compact mode stacks the company name, an optional date and time, a 40-character
            ' rule, and the title. UCase applies to the whole accumulated string, so the company
            ' name and date are uppercased along with the title.
            Resultado = NomeEmpresa
            If MostrarData Then
                Resultado = Resultado & ResourceStrings.Lookup(735071951) & Formatacao.Formata_Data(Now.Date, Formatacao.FormatoDatas.DD_MM_AAAA) & ResourceStrings.Lookup(735071934) & Formatacao.Formata_Hora(Geral.CurrentTime().ToString(), False)
            End If
            Resultado = Resultado & ResourceStrings.Lookup(735084264) & StrDup(40, ResourceStrings.Lookup(735078579))
            Resultado = UCase(Resultado & ResourceStrings.Lookup(735084264) & TituloRel) & ResourceStrings.Lookup(735084264)
            If Criterios.Length > 0 AndAlso Not Criterios.Equals(ResourceStrings.Lookup(735082116)) Then
                Resultado = Resultado & StrDup(40, ResourceStrings.Lookup(735078579)) & ResourceStrings.Lookup(735084264)
                ' Criteria are wrapped at 40 to match the compact width.
                Resultado &= Formatacao.QuebraTexto(Criterios, 40, String.Empty, False)
            End If

        Else
            Resultado = NomeEmpresa
            ' Pagina -1 shows a looked-up text in place of a page number.
            TextoData = If(Pagina = -1, ResourceStrings.Lookup(735071918), ResourceStrings.Lookup(735071516) & Formatacao.FormatEx(CStr(Pagina), ResourceStrings.Lookup(735071503), False, True, False, False))
            ' The fill makes the company name plus the right-aligned page text exactly 134
            ' characters. Example: a 30-character name and 12-character page text get 92 fill
            ' characters. If the sum exceeds 134, StrDup raises ArgumentException, which has no
            ' Catch here and goes to the caller.
            Resultado = Resultado & StrDup(134 - (Len(TextoData) + Len(NomeEmpresa)), ResourceStrings.Lookup(735079340)) & TextoData

            If MostrarData Then
                TextoData = ResourceStrings.Lookup(735071898) & CStr(Now.Date) & ResourceStrings.Lookup(735071886) & Formatacao.Formata_Hora(Geral.CurrentTime().ToString(), False)
            Else
                ' Without a date, 25 spaces are passed instead, so CentralizaTexto still gets a
                ' fixed-width left part.
                TextoData = Space(25)
            End If

            ' Title centering uses width 72, beside the date text.
            Resultado = Resultado & ResourceStrings.Lookup(735084264) & Formatacao.CentralizaTexto(TextoData, TituloRel, 72) & ResourceStrings.Lookup(735084264)
            If Criterios.Length > 0 AndAlso Not Criterios.Equals(ResourceStrings.Lookup(735082116)) Then
                Resultado = Resultado & StrDup(134, ResourceStrings.Lookup(735078579)) & ResourceStrings.Lookup(735084264)
                ' Text-mode criteria are appended as given. PrintTextRecordset has already wrapped
                ' them at 134.
                Resultado &= Criterios
            End If
        End If

        Return Resultado
    End Function
#End Region

#Region "Clientes, Fornecedores e Representantes"
    ''' <summary>
    ''' Monta o bloco com o endereço da empresa
    ''' </summary>
    Public Function BuildAddressBlock(ByVal TituloRel As String, ByVal MsgErros As Boolean, ByVal Separador As Boolean,
                                      ByVal QuebraLinha As Boolean, ByVal Html As Boolean, ByVal SemEndereco As Boolean,
                                      ByVal Compacto As Boolean) As String
        ' Returns the issuer block built from ini values and from the address returned by
        ' QUAVOTRA.Enderecos.LimpaEndereco. Html wraps the block in looked-up markup; otherwise
        ' each line is indented two spaces and ends with the terminator. SemEndereco skips all
        ' company data, leaving the title and, in text mode, the optional rule and line break.
        Dim StrutCabecalho As String
        Dim Endereco As QUAVOTRA.Enderecos.DadosEndereco
        Dim Recuo As String
        Dim CaminhoLogo As String

        Try
            Recuo = Space(2)
            StrutCabecalho = String.Empty
            Endereco = QUAVOTRA.Enderecos.LimpaEndereco()

            If Html Then
                StrutCabecalho = ResourceStrings.Lookup(735071872)
                If Not SemEndereco Then
                    CaminhoLogo = String.Empty
                    CaminhoLogo = String.Empty
                    If CaminhoLogo.Length = 0 Then
                        StrutCabecalho &= ResourceStrings.Lookup(735071806)
                    Else
                        StrutCabecalho &= ResourceStrings.Lookup(735071751)
                        StrutCabecalho = StrutCabecalho & ResourceStrings.Lookup(735072218) & CaminhoLogo & ResourceStrings.Lookup(735072184)
                    End If
                    StrutCabecalho &= ResourceStrings.Lookup(735081376)

                    StrutCabecalho = StrutCabecalho & ResourceStrings.Lookup(735072166) & AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735083672), True) & ResourceStrings.Lookup(735072086)
                    ' Neighbourhood and postal code segments appear only when non-blank. The
                    ' postal code is formatted by Formata_CEP.
                    StrutCabecalho = StrutCabecalho & ResourceStrings.Lookup(735072065) & QUAVOTRA.Enderecos.MontaEndereco(Endereco.Rua, Endereco.Numero, Endereco.Complemento, ResourceStrings.Lookup(735072022)) & If(Texto.Trim(Endereco.Bairro) = String.Empty, String.Empty, ResourceStrings.Lookup(735072015) & Endereco.Bairro)
                    StrutCabecalho = StrutCabecalho & ResourceStrings.Lookup(735072000) & Endereco.Cidade & ResourceStrings.Lookup(735080357) & Endereco.UF & If(Texto.Trim(Endereco.CEP) = String.Empty, String.Empty, ResourceStrings.Lookup(735070417) & Formatacao.Formata_CEP(Endereco.CEP, False)) & ResourceStrings.Lookup(735070403)
                    StrutCabecalho = StrutCabecalho & ResourceStrings.Lookup(735070379) & AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070331), True) & If(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070319), True) = String.Empty, String.Empty, ResourceStrings.Lookup(735070307) & AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070319), True)) & ResourceStrings.Lookup(735070257) & AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070715), True) & ResourceStrings.Lookup(735070403)

                    ' The ini value goes through Numeros.Val. Exactly 1 selects Formata_CPF and
                    ' its label; any other value selects Formata_CNPJ.
                    If Numeros.Val(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070705), True)) = 1 Then
                        StrutCabecalho = StrutCabecalho & ResourceStrings.Lookup(735070690) & Formatacao.Formata_CPF(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070645), True)) & ResourceStrings.Lookup(735070632) & AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070581), True) & ResourceStrings.Lookup(735070403)
                    Else
                        StrutCabecalho = StrutCabecalho & ResourceStrings.Lookup(735070568) & Formatacao.Formata_CNPJ(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070645), True)) & ResourceStrings.Lookup(735070520) & AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070581), True) & ResourceStrings.Lookup(735070403)
                    End If

                    StrutCabecalho = StrutCabecalho & ResourceStrings.Lookup(735070970) & AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070920), True)
                    StrutCabecalho = StrutCabecalho & ResourceStrings.Lookup(735070911) & AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070854), True) & ResourceStrings.Lookup(735070403)
                End If

                ' In HTML the title is added even with SemEndereco, then the block is closed with
                ' a looked-up tag.
                If TituloRel <> String.Empty Then
                    StrutCabecalho = StrutCabecalho & ResourceStrings.Lookup(735070845) & TituloRel & ResourceStrings.Lookup(735071221)
                End If
                StrutCabecalho &= ResourceStrings.Lookup(735071181)
            Else
                If Not SemEndereco Then
                    StrutCabecalho = Recuo & AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735083672), True) & ResourceStrings.Lookup(735084264)
                    StrutCabecalho = StrutCabecalho & Recuo & QUAVOTRA.Enderecos.MontaEndereco(Endereco.Rua, Endereco.Numero, Endereco.Complemento, ResourceStrings.Lookup(735072022)) & ResourceStrings.Lookup(735084264)
                    StrutCabecalho = StrutCabecalho & Recuo & If(Texto.Trim(Endereco.Bairro) <> String.Empty, Texto.Trim(Endereco.Bairro) & ResourceStrings.Lookup(735072022), String.Empty) & Endereco.Cidade & ResourceStrings.Lookup(735080357) & Endereco.UF & If(Texto.Trim(Endereco.CEP) = String.Empty, String.Empty, ResourceStrings.Lookup(735070417) & Formatacao.Formata_CEP(Endereco.CEP, False)) & ResourceStrings.Lookup(735084264)
                    StrutCabecalho = StrutCabecalho & Recuo & ResourceStrings.Lookup(735071164) & AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070331), True) & ResourceStrings.Lookup(735071153) & AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070319), True) & ResourceStrings.Lookup(735071141) & AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070715), True) & ResourceStrings.Lookup(735084264)

                    If Numeros.Val(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070705), True)) = 1 Then
                        StrutCabecalho = StrutCabecalho & Recuo & ResourceStrings.Lookup(735071122) & Formatacao.Formata_CPF(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070645), True)) & ResourceStrings.Lookup(735071110) & AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070581), True) & ResourceStrings.Lookup(735084264)
                    Else
                        StrutCabecalho = StrutCabecalho & Recuo & ResourceStrings.Lookup(735071094) & Formatacao.Formata_CNPJ(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070645), True)) & ResourceStrings.Lookup(735071083) & AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070581), True) & ResourceStrings.Lookup(735084264)
                    End If

                    StrutCabecalho = StrutCabecalho & Recuo & ResourceStrings.Lookup(735071059) & AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070920), True) & ResourceStrings.Lookup(735084264)
                    StrutCabecalho = StrutCabecalho & Recuo & ResourceStrings.Lookup(735071042) & AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735070854), True) & ResourceStrings.Lookup(735084264)
                End If

                If TituloRel <> String.Empty Then
                    ' The title is centered at width 72 with an empty left part, matching the
                    ' width BuildReportHeader uses for the title.
                    StrutCabecalho = StrutCabecalho & Formatacao.CentralizaTexto(String.Empty, TituloRel, 72) & ResourceStrings.Lookup(735084264)
                End If

                ' The rule is 134 characters with no terminator. QuebraLinha adds one, so
                ' combining both flags ends the block on a fresh line.
                If Separador Then
                    StrutCabecalho &= StrDup(134, ResourceStrings.Lookup(735078579))
                End If

                If QuebraLinha Then
                    StrutCabecalho &= ResourceStrings.Lookup(735084264)
                End If
            End If

            Return StrutCabecalho
        Catch excErro As Exception
            ' Any failure returns an empty string; it is shown only when MsgErros is True.
            If MsgErros Then
                Geral.ExibeErros(excErro, String.Empty)
            End If
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Monta o bloco com os dados do cadastro informado
    ''' </summary>
    Public Function BuildRecordDetailBlock(ByVal Codigo As Integer, ByVal Rotulo As String, ByVal MsgErros As Boolean,
                                           ByVal Separador As Boolean, ByVal Html As Boolean, ByVal SemDetalhes As Boolean,
                                           ByVal SemContatos As Boolean) As String
        ' Loads one record by appending Codigo to a looked-up SQL prefix, then reads columns by
        ' looked-up names. Html emits markup cells; otherwise labelled lines indented two spaces.
        ' SemDetalhes keeps only the code-and-name line and the optional second-name line.
        ' SemContatos drops the last two lines.
        Dim DS As Dados.Recordset
        Dim Resultado As String
        Dim Recuo As String
        Dim Celula As String

        Try
            DS = Nothing
            Recuo = Space(2)
            Resultado = String.Empty

            ' Codigo is an Integer, so only digits and an optional minus sign are appended to the
            ' SQL. If DS stays Nothing, the first DS.Value throws and the Catch returns an empty
            ' string.
            AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735071031) & Codigo, DS, String.Empty, True, String.Empty, False)

            If Html Then
                Resultado = ResourceStrings.Lookup(735069431)
                Recuo = ResourceStrings.Lookup(735069325)
                Celula = ResourceStrings.Lookup(735069240)

                ' The label is fitted to a looked-up mask. Code and name are joined by a looked-up
                ' string and fitted to 46 characters here (50 in text mode).
                Resultado = Resultado & Recuo & Formatacao.FormatEx(Rotulo, ResourceStrings.Lookup(735069689), False, True, False, False) & ResourceStrings.Lookup(735069669) & Formatacao.FormatEx(Codigo & ResourceStrings.Lookup(735069656) & DS.Value(ResourceStrings.Lookup(735083672)), StrDup(46, ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529), False, True, False, False) & ResourceStrings.Lookup(735069649)

                ' The second-name line appears only when the record's type value is 0 and that
                ' column is non-blank.
                If Numeros.Val(DS.Value(ResourceStrings.Lookup(735070705))) = 0 AndAlso Texto.Trim(DS.Value(ResourceStrings.Lookup(735069630))) <> String.Empty Then
                    Resultado = Resultado & Recuo & ResourceStrings.Lookup(735069610) & Formatacao.FormatEx(DS.Value(ResourceStrings.Lookup(735069630)), StrDup(40, ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529), False, True, False, False) & ResourceStrings.Lookup(735069649)
                End If

                If Not SemDetalhes Then
                    ' Type 1 selects Formata_CPF and its label, others Formata_CNPJ, as in
                    ' BuildAddressBlock but read from the record instead of the ini file.
                    If Numeros.Val(DS.Value(ResourceStrings.Lookup(735070705))) = 1 Then
                        Resultado &= Celula & ResourceStrings.Lookup(735069589) & Formatacao.Formata_CPF(DS.Value(ResourceStrings.Lookup(735070645))) & ResourceStrings.Lookup(735081376) & Celula & ResourceStrings.Lookup(735069574) & DS.Value(ResourceStrings.Lookup(735070581)) & ResourceStrings.Lookup(735069649)
                    Else
                        Resultado &= Celula & ResourceStrings.Lookup(735069563) & Formatacao.Formata_CNPJ(DS.Value(ResourceStrings.Lookup(735070645))) & ResourceStrings.Lookup(735081376) & Celula & ResourceStrings.Lookup(735069549) & DS.Value(ResourceStrings.Lookup(735070581)) & ResourceStrings.Lookup(735069649)
                    End If

                    ' Number and complement are appended with a looked-up joiner only when
                    ' non-blank, and the whole is fitted to 80 characters.
                    Resultado = Resultado & Recuo & ResourceStrings.Lookup(735069523) & Formatacao.FormatEx(DS.Value(ResourceStrings.Lookup(735069505)) & If(Texto.Trim(DS.Value(ResourceStrings.Lookup(735069495))) = String.Empty, String.Empty, ResourceStrings.Lookup(735072022) & DS.Value(ResourceStrings.Lookup(735069495))) & If(Texto.Trim(DS.Value(ResourceStrings.Lookup(735069480))) = String.Empty, String.Empty, ResourceStrings.Lookup(735072022) & DS.Value(ResourceStrings.Lookup(735069480))), StrDup(80, ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529), False, True, False, False) & ResourceStrings.Lookup(735069649)
                    Resultado = Resultado & Celula & ResourceStrings.Lookup(735069462) & Formatacao.FormatEx(DS.Value(ResourceStrings.Lookup(735069446)), StrDup(15, ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529), False, True, False, False) & ResourceStrings.Lookup(735081376) & Celula & ResourceStrings.Lookup(735069947) & Formatacao.FormatEx(DS.Value(ResourceStrings.Lookup(735069931)), StrDup(40, ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529), False, True, False, False) & ResourceStrings.Lookup(735081376) & Celula & ResourceStrings.Lookup(735069916) & Formatacao.FormatEx(DS.Value(ResourceStrings.Lookup(735069904)), ResourceStrings.Lookup(735069897), False, True, False, False) & ResourceStrings.Lookup(735069887) & Formatacao.Formata_CEP(DS.Value(ResourceStrings.Lookup(735069871)), False) & ResourceStrings.Lookup(735069649)
                    Resultado = Resultado & Celula & ResourceStrings.Lookup(735069861) & Formatacao.FormatEx(DS.Value(ResourceStrings.Lookup(735070331)), ResourceStrings.Lookup(735069847), False, True, False, False) & ResourceStrings.Lookup(735081376) & Celula & ResourceStrings.Lookup(735069822) & Formatacao.FormatEx(DS.Value(ResourceStrings.Lookup(735070715)), ResourceStrings.Lookup(735069847), False, True, False, False) & ResourceStrings.Lookup(735069649)

                    If Not SemContatos Then
                        Resultado &= Recuo & ResourceStrings.Lookup(735069811) & DS.Value(ResourceStrings.Lookup(735070920)) & ResourceStrings.Lookup(735069775)
                        Resultado &= Recuo & ResourceStrings.Lookup(735069747) & DS.Value(ResourceStrings.Lookup(735069713)) & ResourceStrings.Lookup(735069775)
                    End If
                End If

                Resultado &= ResourceStrings.Lookup(735071181)
            Else
                Resultado = Recuo & Formatacao.FormatEx(Rotulo, ResourceStrings.Lookup(735069689), False, True, False, False) & ResourceStrings.Lookup(735069669) & Formatacao.FormatEx(Codigo & ResourceStrings.Lookup(735069656) & DS.Value(ResourceStrings.Lookup(735083672)), StrDup(50, ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529), False, True, False, False) & ResourceStrings.Lookup(735084264)

                If Numeros.Val(DS.Value(ResourceStrings.Lookup(735070705))) = 0 AndAlso Texto.Trim(DS.Value(ResourceStrings.Lookup(735069630))) <> String.Empty Then
                    Resultado = Resultado & Recuo & ResourceStrings.Lookup(735069700) & Formatacao.FormatEx(DS.Value(ResourceStrings.Lookup(735069630)), StrDup(40, ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529), False, True, False, False) & ResourceStrings.Lookup(735084264)
                End If

                If Not SemDetalhes Then
                    If Numeros.Val(DS.Value(ResourceStrings.Lookup(735070705))) = 1 Then
                        ' Fixed padding of 58 spaces after the CPF and 41 after the CNPJ sets
                        ' where the next label starts on the text line.
                        Resultado &= Recuo & ResourceStrings.Lookup(735070190) & Formatacao.Formata_CPF(DS.Value(ResourceStrings.Lookup(735070645))) & Space(58) & ResourceStrings.Lookup(735070168) & DS.Value(ResourceStrings.Lookup(735070581)) & ResourceStrings.Lookup(735084264)
                    Else
                        Resultado &= Recuo & ResourceStrings.Lookup(735070156) & Formatacao.Formata_CNPJ(DS.Value(ResourceStrings.Lookup(735070645))) & Space(41) & ResourceStrings.Lookup(735070134) & DS.Value(ResourceStrings.Lookup(735070581)) & ResourceStrings.Lookup(735084264)
                    End If

                    Resultado = Resultado & Recuo & ResourceStrings.Lookup(735070111) & Formatacao.FormatEx(DS.Value(ResourceStrings.Lookup(735069505)) & If(Texto.Trim(DS.Value(ResourceStrings.Lookup(735069495))) = String.Empty, String.Empty, ResourceStrings.Lookup(735072022) & DS.Value(ResourceStrings.Lookup(735069495))) & If(Texto.Trim(DS.Value(ResourceStrings.Lookup(735069480))) = String.Empty, String.Empty, ResourceStrings.Lookup(735072022) & DS.Value(ResourceStrings.Lookup(735069480))), StrDup(80, ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529), False, True, False, False) & ResourceStrings.Lookup(735084264)
                    Resultado = Resultado & Recuo & ResourceStrings.Lookup(735070089) & Formatacao.FormatEx(DS.Value(ResourceStrings.Lookup(735069446)), StrDup(15, ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529), False, True, False, False) & ResourceStrings.Lookup(735070067) & Formatacao.FormatEx(DS.Value(ResourceStrings.Lookup(735069931)), StrDup(40, ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529), False, True, False, False) & ResourceStrings.Lookup(735070047) & Formatacao.FormatEx(DS.Value(ResourceStrings.Lookup(735069904)), ResourceStrings.Lookup(735069897), False, True, False, False) & ResourceStrings.Lookup(735070031) & Formatacao.Formata_CEP(DS.Value(ResourceStrings.Lookup(735069871)), False) & ResourceStrings.Lookup(735084264)
                    Resultado = Resultado & Recuo & ResourceStrings.Lookup(735070014) & Formatacao.FormatEx(DS.Value(ResourceStrings.Lookup(735070331)), ResourceStrings.Lookup(735069847), False, True, False, False) & ResourceStrings.Lookup(735069992) & Formatacao.FormatEx(DS.Value(ResourceStrings.Lookup(735070715)), ResourceStrings.Lookup(735069847), False, True, False, False) & ResourceStrings.Lookup(735084264)

                    If Not SemContatos Then
                        Resultado = Resultado & Recuo & ResourceStrings.Lookup(735069972) & Formatacao.FormatEx(DS.Value(ResourceStrings.Lookup(735070920)), StrDup(80, ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529), False, True, False, False) & ResourceStrings.Lookup(735084264)
                        Resultado = Resultado & Recuo & ResourceStrings.Lookup(735068414) & Formatacao.FormatEx(DS.Value(ResourceStrings.Lookup(735069713)), StrDup(80, ResourceStrings.Lookup(735080569)) & ResourceStrings.Lookup(735078529), False, True, False, False) & ResourceStrings.Lookup(735084264)
                    End If
                End If

                ' This rule repeats a different looked-up character from the other 134-character
                ' rules in this module.
                If Separador Then
                    Resultado = Resultado & StrDup(134, ResourceStrings.Lookup(735068392)) & ResourceStrings.Lookup(735084264)
                End If
            End If

            DS = Nothing
            Return Resultado
        Catch excErro As Exception
            If MsgErros Then
                Geral.ExibeErros(excErro, String.Empty)
            End If
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Monta a linha com os nomes ou valores dos campos (texto ou HTML)
    ''' </summary>
    Public Function BuildFieldListText(ByVal NomeCampos() As String, ByVal Formatos() As String, ByVal Valores() As String,
                                       ByVal Cabecalho As Boolean, ByVal MsgErros As Boolean, ByVal Html As Boolean,
                                       ByVal TamanhoFonte As Integer, ByVal Larguras As Array, ByVal Alternado As Boolean,
                                       ByVal Reduzido As Boolean) As String
        ' Produces one row, either headers or values. NomeCampos sets the column count, and
        ' Formatos, Valores and Larguras are indexed in parallel with it. A name equal to the skip
        ' value drops that column. Html returns a markup row; text returns padded columns ending
        ' with the terminator.
        Dim Resultado As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer

        Try
            ' Valores is resized to the number of names, cutting extra values or adding Nothing
            ' entries. An empty or Nothing array is left as is, so a value row then fails on
            ' indexing and returns an empty string.
            If Valores IsNot Nothing AndAlso Valores.Count() > 0 Then
                ReDim Preserve Valores(NomeCampos.Length - 1)
            End If

            Resultado = String.Empty
            If Html Then
                Dim LarguraCelula As String
                Dim ClasseAlinhamento As String
                Dim LarguraCabecalho As String
                Dim SufixoDecimal As String
                Dim EstiloFonte As String
                Dim ValorFormatado As String

                If Cabecalho Then
                    Resultado &= ResourceStrings.Lookup(735068384)
                    For j = 0 To UBound(NomeCampos)
                        If NomeCampos(j) <> ResourceStrings.Lookup(735082116) Then
                            LarguraCabecalho = String.Empty
                            If Larguras IsNot Nothing AndAlso Texto.Trim(Larguras(j)) <> String.Empty Then
                                LarguraCabecalho = ResourceStrings.Lookup(735068359) & Larguras(j) & ResourceStrings.Lookup(735079340)
                            End If
                            ' A header cell gets the looked-up suffix character only when its
                            ' column format contains it. The name is padded to the format's width
                            ' without that character.
                            SufixoDecimal = If(InStr(1, Formatos(j), ResourceStrings.Lookup(735078529)) <> 0, ResourceStrings.Lookup(735078529), String.Empty)
                            Dim EstiloCabecalho As String = ResourceStrings.Lookup(735068345) & CStr(TamanhoFonte) & ResourceStrings.Lookup(735068307)
                            Resultado = Resultado & ResourceStrings.Lookup(735068275) & LarguraCabecalho & ResourceStrings.Lookup(735079340) & If(Reduzido, ResourceStrings.Lookup(735068262), String.Empty) & ResourceStrings.Lookup(735068251) & SufixoDecimal & ResourceStrings.Lookup(735068234) & EstiloCabecalho & ResourceStrings.Lookup(735068218) & Formatacao.Format(NomeCampos(j), StrDup(Len(Replace(Formatos(j), ResourceStrings.Lookup(735078529), String.Empty)), ResourceStrings.Lookup(735080569)) & SufixoDecimal, False) & If(j <> UBound(NomeCampos), ResourceStrings.Lookup(735080513), String.Empty) & ResourceStrings.Lookup(735081376)
                        End If
                    Next
                Else
                    Resultado &= ResourceStrings.Lookup(735080773)
                    For i = 0 To UBound(NomeCampos)
                        If NomeCampos(i) <> ResourceStrings.Lookup(735082116) Then
                            LarguraCelula = String.Empty
                            ' Larguras is a loosely typed Array. An entry that trims to empty
                            ' gives no width attribute.
                            If Larguras IsNot Nothing And IsArray(Larguras) AndAlso Texto.Trim(Larguras(i)) <> String.Empty Then
                                LarguraCelula = ResourceStrings.Lookup(735068211) & Larguras(i) & ResourceStrings.Lookup(735079340)
                            End If
                            ' A format containing one looked-up character takes one alignment
                            ' class; otherwise one containing a second (compared as text, ignoring
                            ' case) takes another; else a third. Formats of five characters or
                            ' fewer override all three.
                            ClasseAlinhamento = If(InStr(1, Formatos(i), ResourceStrings.Lookup(735078529)) <> 0, ResourceStrings.Lookup(735068669), If(InStr(1, Formatos(i), ResourceStrings.Lookup(735068197), CompareMethod.Text) <> 0, ResourceStrings.Lookup(735068168), ResourceStrings.Lookup(735068180)))
                            If Len(Formatos(i)) <= 5 Then
                                ClasseAlinhamento = ResourceStrings.Lookup(735068656)
                            End If
                            ' Alternado switches between two looked-up style endings for
                            ' alternating rows.
                            EstiloFonte = ResourceStrings.Lookup(735068345) & CStr(TamanhoFonte) & ResourceStrings.Lookup(735068645) & If(Alternado, ResourceStrings.Lookup(735068607), ResourceStrings.Lookup(735068616))

                            ' Blank values still emit a cell with width, class and style, so the
                            ' columns stay aligned.
                            If Texto.Trim(Valores(i)) = String.Empty Then
                                Resultado = Resultado & ResourceStrings.Lookup(735068275) & LarguraCelula & ResourceStrings.Lookup(735079340) & If(Reduzido, ResourceStrings.Lookup(735068262), String.Empty) & ResourceStrings.Lookup(735068251) & ClasseAlinhamento & ResourceStrings.Lookup(735068234) & EstiloFonte & ResourceStrings.Lookup(735068595)
                            Else
                                ValorFormatado = Formatacao.Format(Valores(i), Formatos(i), False) & If(i <> UBound(NomeCampos), ResourceStrings.Lookup(735080513), String.Empty)
                                ' Reduzido adds its marker here only for formatted values of ten
                                ' characters or fewer, while header cells add it whenever Reduzido
                                ' is set.
                                Resultado = Resultado & ResourceStrings.Lookup(735068275) & LarguraCelula & ResourceStrings.Lookup(735079340) & If(Reduzido AndAlso Len(ValorFormatado) <= 10, ResourceStrings.Lookup(735068262), String.Empty) & ResourceStrings.Lookup(735068251) & ClasseAlinhamento & ResourceStrings.Lookup(735068234) & EstiloFonte & ResourceStrings.Lookup(735068218) & ValorFormatado & ResourceStrings.Lookup(735081376)
                            End If
                        End If
                    Next
                End If

                Return Resultado & ResourceStrings.Lookup(735080739)
            End If

            ' A text header starts with a separator only when the first name is not blank. Each
            ' visible name is padded to its format width, as in the HTML header.
            If Cabecalho Then
                Resultado &= If(Texto.Trim(NomeCampos(0)) = String.Empty, String.Empty, ResourceStrings.Lookup(735080513))
                For k = 0 To UBound(NomeCampos)
                    If NomeCampos(k) <> ResourceStrings.Lookup(735082116) Then
                        Dim SufixoCampo As String = If(InStr(1, Formatos(k), ResourceStrings.Lookup(735078529)) <> 0, ResourceStrings.Lookup(735078529), String.Empty)
                        Resultado = Resultado & Formatacao.FormatEx(NomeCampos(k), StrDup(Len(Replace(Formatos(k), ResourceStrings.Lookup(735078529), String.Empty)), ResourceStrings.Lookup(735080569)) & SufixoCampo, False, True, False, False) & If(k <> UBound(NomeCampos), ResourceStrings.Lookup(735080513), String.Empty)
                    End If
                Next
            Else
                Resultado &= If(Texto.Trim(NomeCampos(0)) = String.Empty, String.Empty, ResourceStrings.Lookup(735080513))
                For m = 0 To UBound(NomeCampos)
                    If NomeCampos(m) <> ResourceStrings.Lookup(735082116) Then
                        ' Each value uses its own format. The separator follows every column
                        ' except the last name index, even when that column is skipped.
                        Resultado = Resultado & Formatacao.FormatEx(Valores(m), Formatos(m), False, True, False, False) & If(m <> UBound(NomeCampos), ResourceStrings.Lookup(735080513), String.Empty)
                    End If
                Next
            End If

            Return Resultado & ResourceStrings.Lookup(735084264)
        Catch excErro As Exception
            If MsgErros Then
                Geral.ExibeErros(excErro, String.Empty)
            End If
            Return String.Empty
        End Try
    End Function
#End Region

#Region "Impressão"
    ''' <summary>
    ''' Exibe a tela de escolha do modo de impressão
    ''' </summary>
    Public Function SelectPrintMode(ByVal PermiteTexto As Boolean, ByVal PermiteGrafico As Boolean, ByVal Opcoes As Array,
                                    ByVal TituloRel As String) As QUAVOTRA.Visual.ModosImpressao
        ' Fills the form's list from Opcoes and passes Opcoes again to ShowPrintOptions. Only
        ' Texto and Grafico are returned; every other choice becomes Nenhum.
        Dim i As Integer

        Try
            Dim Destino As New PrintDestinationForm
            Destino.OptionsList.Items.Clear()

            Dim Modo As QUAVOTRA.Visual.ModosImpressao

            ' UBound of an empty array is -1, so an empty Opcoes adds nothing.
            If Opcoes IsNot Nothing AndAlso UBound(Opcoes) >= 0 Then
                For i = 0 To UBound(Opcoes)
                    Destino.OptionsList.Items.Add(Opcoes(i))
                Next
            End If

            Modo = Destino.ShowPrintOptions(PermiteTexto, PermiteGrafico, Opcoes, TituloRel)

            Select Case Modo
                Case QUAVOTRA.Visual.ModosImpressao.Texto, QUAVOTRA.Visual.ModosImpressao.Grafico
                    ' The preview is reset only for screen output, with the same Hide, Initialize,
                    ' Reset sequence as ShowPrintPreview but without clearing OperationCancelled.
                    If AppRuntime.OutputKind = QUAVOTRA.Visual.TiposSaida.Tela Then
                        AppHost.Instance().ReportPreview().Hide()
                        AppHost.Instance().ReportPreview().Initialize(Modo, True)
                        AppHost.Instance().ReportPreview().Reset()
                    End If
                    Return Modo
            End Select

            Return QUAVOTRA.Visual.ModosImpressao.Nenhum
        Catch excErro As Exception
            ' Errors are always shown here. Returning Nenhum gives the caller the same result as
            ' no valid choice.
            Geral.ExibeErros(excErro, String.Empty)
            Return QUAVOTRA.Visual.ModosImpressao.Nenhum
        End Try
    End Function

    ''' <summary>
    ''' Exibe a lista para seleção de um registro
    ''' </summary>
    Public Function SelectRecordFromList(ByVal Itens As Array, ByRef Lista As Array, ByVal TituloRel As String,
                                         ByRef Indice As Integer, ByRef Coluna As Integer, ByVal Legenda As String,
                                         ByVal MultiSelecao As Boolean) As Integer
        Try
            ' The cancel flag is cleared before display. The selector is hidden, reinitialised and
            ' emptied, so items from an earlier call do not accumulate.
            AppRuntime.Paths.OperationCancelled = False
            AppHost.Instance().ListSelector().Hide()
            AppHost.Instance().ListSelector().Initialize(False)
            AppHost.Instance().ListSelector().ItemsList.Items.Clear()

            Dim i As Integer
            If Lista IsNot Nothing AndAlso UBound(Lista) >= 0 Then
                For i = 0 To UBound(Lista)
                    AppHost.Instance().ListSelector().ItemsList.Items.Add(Lista(i))
                Next
            End If

            ' Lista is both loaded into the list here and passed ByRef to SelectItem, as are
            ' Indice and Coluna, so the selector can report back through them. An exception
            ' returns -1.
            Return AppHost.Instance().ListSelector().SelectItem(Itens, Lista, TituloRel, Indice, Coluna, Legenda, MultiSelecao)
        Catch excErro As Exception
            Geral.ExibeErros(excErro, String.Empty)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Prepara a tela de visualização do relatório
    ''' </summary>
    Public Sub ShowPrintPreview(ByVal Modo As QUAVOTRA.Visual.ModosImpressao)
        ' Call before pages are added: the preview is hidden, initialised for Modo, reset, and
        ' then the cancel flag is cleared.
        AppHost.Instance().ReportPreview().Hide()
        AppHost.Instance().ReportPreview().Initialize(Modo, True)
        AppHost.Instance().ReportPreview().Reset()
        AppRuntime.Paths.OperationCancelled = False
    End Sub

    ''' <summary>
    ''' Imprime ou exibe o relatório gerado
    ''' </summary>
    Public Sub RunPrintJob(ByVal Modo As QUAVOTRA.Visual.ModosImpressao, ByVal AvisarVazio As Boolean, ByVal Reservado As Boolean,
                           ByVal ExibirEmJanela As Boolean, ByVal Legenda As String, ByVal Modal As Boolean)
        AppRuntime.Paths.OperationCancelled = False

        ' With no pages, an optional notice is shown and the preview reference is dropped without
        ' printing.
        If AppHost.Instance().ReportPreview().PageCount <= 0 Then
            If AvisarVazio Then
                Geral.MsgBox(ResourceStrings.Lookup(735068575), MsgBoxStyle.Information, String.Empty)
            End If
            AppHost.Instance().SetReportPreview(Nothing)
        Else
            ' For printer output, page 0 is shown before printing except in graphic mode. For
            ' screen output, page 0 is always shown, then either the preview window or a dialog
            ' owned by the main form.
            If AppRuntime.OutputKind = QUAVOTRA.Visual.TiposSaida.Impressora Then
                If Modo <> QUAVOTRA.Visual.ModosImpressao.Grafico Then
                    AppHost.Instance().ReportPreview().ShowPage(0)
                End If
                AppHost.Instance().ReportPreview().PrintDocument()
            Else
                AppHost.Instance().ReportPreview().ShowPage(0)
                If ExibirEmJanela Then
                    AppHost.Instance().ReportPreview().ShowPreviewDialog(Modal, Legenda)
                Else
                    AppHost.Instance().ReportPreview().ShowDialog(AppHost.Instance().MainForm())
                End If
            End If
        End If

        ' After printing or viewing, the preview form is closed if a form with the looked-up name
        ' is still open. The reference is released on every path.
        If FormHelpers.IsFormOpen(ResourceStrings.Lookup(735068523)) Then
            AppHost.Instance().ReportPreview().Close()
        End If
        AppHost.Instance().SetReportPreview(Nothing)
    End Sub
#End Region

#Region "E-mail"
    ''' <summary>
    ''' Envia e-mail pela conta SMTP configurada
    ''' </summary>
    Public Function SendEmailMessage(ByVal Destinatario As String, ByVal Assunto As String, ByVal Corpo As String,
                                     ByVal Anexo1 As String, ByVal Anexo2 As String, ByVal Anexo3 As String,
                                     ByVal Anexo4 As String, ByVal Anexo5 As String, ByVal MostrarSucesso As Boolean,
                                     ByVal MsgErros As Boolean, ByRef Mensagem As String, ByVal UsarContaUsuario As Boolean) As Boolean
        ' Returns True only after EnviarEmailSmtp succeeds. Each validation failure sets Mensagem,
        ' displays it even when MsgErros is False, and returns False.
        Try
            If Texto.Trim(Destinatario) = String.Empty Then
                Mensagem = ResourceStrings.Lookup(735068503)
                Geral.ExibeErros(Mensagem)
                Return False
            End If

            Dim Remetente As String
            Dim Cliente As Rede.Mail.SmtpClientSSL
            Dim Servidor As String
            Dim EmailOrigem As String
            Dim Login As String
            Dim Senha As String
            Dim Porta As Integer
            Dim ResponderPara As String
            Dim Anexos As List(Of String)

            ' The address is checked only after the blank check, so Mensagem distinguishes a
            ' missing recipient from an invalid one.
            If Not Validacoes.Verifica_Email(Destinatario, String.Empty) Then
                Mensagem = ResourceStrings.Lookup(735068457) & Destinatario & ResourceStrings.Lookup(735068895)
                Geral.ExibeErros(Mensagem)
                Return False
            End If

            ' An empty global SMTP server is accepted only when UsarContaUsuario is True and the
            ' per-user server is set. Example: global server empty and flag False gives the error.
            If Texto.Trim(AppRuntime.Paths.MailSettings.Current().SMTP) = String.Empty Then
                If Not UsarContaUsuario OrElse Texto.Trim(AppRuntime.Paths.MailSettings.Current().Usuario_SMTP) = String.Empty Then
                    ' The message gains an extra looked-up text when the per-user account was
                    ' requested.
                    Mensagem = ResourceStrings.Lookup(735068887) & If(UsarContaUsuario, ResourceStrings.Lookup(735068681), String.Empty)
                    Geral.ExibeErros(Mensagem)
                    Return False
                End If
            End If

            ' The display name is the ini company name with a looked-up substring removed,
            ' case-insensitively and at every position. It is then combined with the global
            ' account's address between looked-up delimiters; a blank name leaves the bare
            ' address. The global address is used even when the per-user account is chosen below.
            Remetente = Texto.Trim(Replace(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735083672), True), ResourceStrings.Lookup(735069099), String.Empty, 1, -1, CompareMethod.Text))
            If Texto.Trim(Remetente) = String.Empty Then
                Remetente = AppRuntime.Paths.MailSettings.Current().Email
            Else
                Remetente = Remetente & ResourceStrings.Lookup(735069086) & AppRuntime.Paths.MailSettings.Current().Email & ResourceStrings.Lookup(735081384)
            End If

            Cliente = New Rede.Mail.SmtpClientSSL
            ResponderPara = String.Empty
            Servidor = AppRuntime.Paths.MailSettings.Current().SMTP
            EmailOrigem = AppRuntime.Paths.MailSettings.Current().Email
            Login = AppRuntime.Paths.MailSettings.Current().LoginSMTP
            Senha = AppRuntime.Paths.MailSettings.Current().Senha
            Porta = AppRuntime.Paths.MailSettings.Current().Porta

            ' The per-user account replaces server, address, login, password and port together.
            ' CInt of a non-numeric port throws, and the Catch returns False.
            If UsarContaUsuario AndAlso Texto.Trim(AppRuntime.Paths.MailSettings.Current().Usuario_SMTP) <> String.Empty Then
                Servidor = Texto.Trim(AppRuntime.Paths.MailSettings.Current().Usuario_SMTP)
                EmailOrigem = Texto.Trim(AppRuntime.Paths.MailSettings.Current().Usuario_Email)
                Login = AppRuntime.Paths.MailSettings.Current().Usuario_LoginSMTP
                Senha = Texto.Trim(AppRuntime.Paths.MailSettings.Current().Usuario_Senha)
                Porta = CInt(Texto.Trim(AppRuntime.Paths.MailSettings.Current().Usuario_Porta))
            End If

            ' Attachments that are Nothing or blank are skipped; the rest keep their argument
            ' order.
            Anexos = New List(Of String)
            For Each Anexo As String In New String() {Anexo1, Anexo2, Anexo3, Anexo4, Anexo5}
                If Anexo IsNot Nothing AndAlso Anexo.Trim().Length > 0 Then
                    Anexos.Add(Anexo)
                End If
            Next

            ' Mensagem is handed to the client and shown afterwards on failure. ResponderPara is
            ' always empty here, and 120 and TriState.UseDefault pass through unchanged.
            If Cliente.EnviarEmailSmtp(Servidor, EmailOrigem, Senha, Destinatario, Assunto, Corpo, Anexos, Mensagem, Porta,
                                       TriState.UseDefault, 120, String.Empty, ResponderPara, Remetente, String.Empty, Login,
                                       System.Net.Mail.DeliveryNotificationOptions.None) Then
                If MostrarSucesso Then
                    Geral.MsgBox(ResourceStrings.Lookup(735069078), MsgBoxStyle.Information, String.Empty)
                End If
                Return True
            End If

            ' With MsgErros False, a failed send is not displayed and falls through to the final
            ' Return False.
            If MsgErros Then
                Geral.ExibeErros(Mensagem)
                Return False
            End If

            Cliente = Nothing
        Catch excErro As Exception
            If MsgErros Then
                Geral.ExibeErros(excErro, String.Empty)
            End If
            Return False
        End Try
        Return False
    End Function
#End Region
End Module
