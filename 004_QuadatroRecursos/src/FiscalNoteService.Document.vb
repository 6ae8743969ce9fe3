' Builds the fiscal document for one entry, identified by code, number and series, and fills the
' caller's document by reference while the Boolean result tells whether the build finished. It
' first queries the entry row; when the stored company info holds both a document and a serial, it
' tries to parse that stored document with InvoiceXmlReader and returns at once if the parse
' succeeds. Otherwise it rebuilds the document section by section from the same Registro row and
' from session values: header, referenced products, receiver, sender, items through
' AppendTaxItems, totals, transport, installments and notes. Registro must stay set until the
' notes are written, because every section after the query reads from it. An entry that is not
' found, or a city code of zero or less for the company or the client, ends the build with False
' and leaves any part of the document already filled in place.
Imports NORRARA
Imports NORRARA.Dados
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class FiscalNoteService

    ''' <summary>
    ''' Preenche os dados da nota fiscal a partir do lançamento informado
    ''' </summary>
    ''' <param name="Ficha">Código do lançamento</param>
    ''' <param name="Numero">Número da nota</param>
    ''' <param name="Serie">Série da nota</param>
    ''' <param name="Nota">Dados da nota (saída)</param>
    ''' <param name="MostrarMsgErro">Exibe mensagem quando o lançamento não é encontrado</param>
    ''' <returns></returns>
    Public Function FillDocument(ByVal Ficha As Integer,
                                 ByVal Numero As String,
                                 ByVal Serie As Integer,
                                 ByRef Nota As FiscalTextWriter.Document,
                                 ByVal MostrarMsgErro As Boolean) As Boolean

        ' Registro holds the single entry row that every later section reads; it is set to Nothing
        ' on the client city failure path and after the notes.
        Dim Registro As Recordset
        Dim Texto As String
        Dim Indice As Integer
        Dim PessoaFisica As Boolean
        Dim CodigoMunicipio As Integer
        Dim Observacao As String
        Dim Referencias As Recordset
        ' BaseItens and ValorItens are the substitution base and value summed over the special
        ' items; both stay 0 when no special item exists, so the entry-level substitution totals
        ' are then passed through unchanged.
        Dim BaseItens, ValorItens As Double
        Dim Leitor As InvoiceXmlReader
        Dim ModoTeste As Boolean
        Dim Situacao As Integer
        Dim DadosNota As FiscalTextWriter.CompanyInfo
        Dim ItemMarcado As Boolean
        Dim SomaParcelas As Double
        Dim OpcaoItens As Boolean
        Dim UsarModeloAlternativo As Boolean
        Dim SQLX As String
        ' Starts False and is only read after AppendTaxItems, which decides whether the
        ' special-item sums below are computed.
        Dim TemItensEspeciais As Boolean = False

        'Inicializa os dados
        Registro = Nothing
        ' The blocked check on the document number chooses between the alternative and the
        ' standard document model set in the header below.
        UsarModeloAlternativo = AccessChecker.IsBlocked(Numero)
        ' The result stays False on every path except a successful parse of the stored document
        ' and the end of a full rebuild.
        FillDocument = False

        'Busca o lançamento
        SQLX = StringResources.GetCachedString(1276381375) & Replace(Numero, "'", "''") & StringResources.GetCachedString(1276870915) & Serie & StringResources.GetCachedString(1277052218) & Ficha
        ' A result of zero or less counts as no entry found; the optional warning is the only
        ' feedback, and the function returns False without touching Nota.
        If (AppSession.GetDatabase().TBExecutaSql(SQLX, Registro, String.Empty, True, String.Empty, False) <= 0) Then
            Registro = Nothing
            If (MostrarMsgErro) Then Geral.MsgBox(StringResources.GetCachedString(1276380477) & Numero & StringResources.GetCachedString(1276362861) & Serie & StringResources.GetCachedString(1276380442), MsgBoxStyle.Exclamation, String.Empty)
        Else
            ' The company info comes from the checker and is keyed by number, code and series, the
            ' same three values used in the entry query.
            Dim Verificador As New AccessChecker2
            DadosNota = New FiscalTextWriter.CompanyInfo

            DadosNota = Verificador.GetCompanyInfo(Numero, Ficha, Serie)
            ' The stored document path is tried only when both the document text and the serial
            ' are non-blank; with either one blank, the document is built from the database
            ' instead.
            If (Not String.IsNullOrWhiteSpace(DadosNota.Document)) AndAlso Not String.IsNullOrWhiteSpace(DadosNota.Serial) Then
                Leitor = New InvoiceXmlReader(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276893536)))
                ' Both callbacks point to table readers in this class, so the reader can look up
                ' table values while it parses.
                Leitor.AddMessageReceived(New InvoiceXmlReader.IndexedCallback(AddressOf ReadTableInt))
                Leitor.AddProgressChanged(New InvoiceXmlReader.FieldCallback(AddressOf ReadTableIntWithFallback))
                If Not String.IsNullOrWhiteSpace(DadosNota.Document) Then
                    If (Leitor.ParseResponse(DadosNota.Document, Nota, String.Empty, False, String.Empty, String.Empty)) Then
                        Leitor = Nothing
                        FillDocument = True
                        Exit Function
                    End If
                End If
                Leitor = Nothing
            End If

            ' ModoTeste is fixed to False here, so the test-only branches below always take their
            ' non-test side: the receiver e-mail is empty and the sender tax id is always filled.
            ModoTeste = False
            ' The per-item flag decides whether the document is a product or a service report, and
            ' it is also passed to AppendTaxItems.
            ItemMarcado = FiscalItemRules.IsFlagSetForItem(Ficha)
            ' Only a stored value of exactly 1 turns the item option on; any other value,
            ' including a blank one that Val reads as 0, leaves it off.
            OpcaoItens = Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1277086689)))) = 1
            Dim ValorTotal As Double = 0
            ' From here on the caller's Nota is a new document, so any early return below hands
            ' back a partly filled document together with False.
            Nota = New FiscalTextWriter.Document

            'Cabeçalho
            Nota.ReportKind = If(ItemMarcado, FiscalTextWriter.ReportKind.Product, FiscalTextWriter.ReportKind.Service)
            ' ReportKind is only ever Product or Service in this method, so IsIdentified is true
            ' just for products and IsAlternate, which needs Mixed, stays False.
            Nota.Sender.IsIdentified = (Nota.ReportKind = FiscalTextWriter.ReportKind.Product) Or (Nota.ReportKind = FiscalTextWriter.ReportKind.Mixed)
            Nota.Sender.IsAlternate = (Nota.ReportKind = FiscalTextWriter.ReportKind.Mixed)
            Nota.Header.IsTest = ModoTeste
            Nota.Header.ProcessingMode = FiscalTextWriter.ProcessingKind.Standard
            Nota.Header.Situation = FiscalTextWriter.Situation.Active
            Nota.Header.Model = If(UsarModeloAlternativo, FiscalTextWriter.DocumentModelKind.Alternative, FiscalTextWriter.DocumentModelKind.Standard)
            Nota.Header.Operation = FiscalTextWriter.OperationKind.Outbound
            Nota.Header.Issuance = FiscalTextWriter.IssuanceMode.Normal
            Nota.Header.TaxRegime = FiscalTextWriter.RegimeKind.Normal
            Nota.Header.StatusFlag = FiscalTextWriter.StatusKind.Pending
            ' A stored value of 5 maps to purpose 7, and every other value maps to 0.
            Nota.Header.Purpose = CShort(If(Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1277086658)))) = 5, 7, 0))
            ' The state code is taken from the session state value, trimmed and uppercased before
            ' ParseUfCode reads it.
            Nota.Header.StateCode = CShort(NfceUtilities.ParseUfCode(UCase(Trim(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276647743))))))
            ' The same column chooses the protocol flag: 2 gives Secondary, 1 gives Primary, and
            ' anything else, including blank, gives None.
            If Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1277111908)))) = 2 Then
                Nota.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Secondary
            ElseIf Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1277111908)))) = 1 Then
                Nota.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.Primary
            Else
                Nota.Header.Identity.Flag = FiscalTextWriter.ProtocolFlag.None
            End If
            Nota.Header.Identity.Reference = String.Empty
            Nota.Header.Sequence = 0
            Nota.Header.OperationName = NfceUtilities.CleanText(CStr(Registro.Value(StringResources.GetCachedString(1276325777))), False, False, False, False)

            ' Situacao defaults to 2 when the first date column is not a date or falls on or
            ' before 1/1/1753, which is treated as no date.
            Situacao = 2
            If IsDate(Registro.Value(StringResources.GetCachedString(1277124569))) AndAlso CDate(Registro.Value(StringResources.GetCachedString(1277124569))) > #1/1/1753# Then
                ' With a valid first date on or before the issue date, the state is 0, raised to 1
                ' when the second date column also holds a valid date after 1753; a first date
                ' after the issue date gives 1 directly.
                If CDate(Registro.Value(StringResources.GetCachedString(1277124569))) <= CDate(Registro.Value(StringResources.GetCachedString(1276822729))) Then
                    Situacao = 0
                    If IsDate(Registro.Value(StringResources.GetCachedString(1277124408))) AndAlso CDate(Registro.Value(StringResources.GetCachedString(1277124408))) > #1/1/1753# Then
                        Situacao = 1
                    End If
                Else
                    Situacao = 1
                End If
            End If
            ' Worked example: first date 3/10, issue date 3/12 and a blank second date give 0; the
            ' same dates with a valid second date give 1; a first date of 3/15 gives 1 whatever
            ' the second date holds.
            Nota.Header.Flag = CType(Situacao, FiscalTextWriter.FlagKind)

            ' A purely numeric number loses its leading zeros through Val, so " 007 " becomes "7",
            ' while "A12" is kept as "A12" after trimming and uppercasing.
            Texto = UCase(Trim(Numero))
            If Numeros.IsNumeric(Texto) Then
                Texto = CStr(Numeros.Val(Texto))
            End If
            Nota.Header.Number = Texto
            Nota.Header.Series = Serie
            ' The issue date comes from the same column that the situation logic above compares
            ' against.
            Nota.Header.IssueDate = Registro.ValueDate(StringResources.GetCachedString(1276822729))
            Nota.Header.AccessKey = String.Empty
            Nota.Header.IsFinalConsumer = Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1276966801)))) = 1
            ' The header city code comes from the client address keyed by the entry's client code. Unlike the two
            ' address codes below, it is not checked for a value of zero or less.
            CodigoMunicipio = AppSession.Session.FieldValues.GetAddressService().ResolveCodigoIbgeById(EnderecoService.GetCodigoNumerico(CInt(Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1276685264))))), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal))
            Nota.Header.CityCode = CodigoMunicipio
            ' Items starts as an empty array so that the references loop below can grow it one
            ' slot at a time.
            Nota.Header.Items = New FiscalTextWriter.Product() {}

            'Referências do lançamento
            Referencias = Nothing
            ' The references query uses the same quote doubling on the number as the entry query.
            SQLX = StringResources.GetCachedString(1276381610) & Serie & StringResources.GetCachedString(1276384946) & Replace(Numero, "'", "''") & StringResources.GetCachedString(1276385007) & Ficha & StringResources.GetCachedString(1276384815)
            ' Unlike the entry query, any non-zero result here is accepted before the row set is
            ' walked.
            If (AppSession.GetDatabase().TBExecutaSql(SQLX, Referencias, String.Empty, True, String.Empty, False) <> 0) Then
                Do While Not Referencias.EOF
                    ' Rows whose code is blank after trimming are skipped, so Items only ever
                    ' holds products that have a code.
                    If Trim(CStr(Referencias.Value(StringResources.GetCachedString(1277111829)))) <> "" Then
                        Dim Produto As New FiscalTextWriter.Product
                        Produto.Code = Trim(CStr(Referencias.Value(StringResources.GetCachedString(1277111829))))
                        ' After Grow the new product is written to the slot at UBound, the last
                        ' slot of the array.
                        FiscalTextWriter.Product.Grow(Nota.Header.Items)
                        Nota.Header.Items(UBound(Nota.Header.Items, 1)) = Produto
                    End If
                    Referencias.MoveNext()
                Loop
            End If
            Referencias = Nothing

            'Dados da empresa
            PessoaFisica = Numeros.Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276682126))) = 1
            Nota.Receiver.Name = NfceUtilities.CleanText(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276645214)), False, False, False, False)
            Texto = Formatacao.So_Numeros(Trim(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276679450))), False)
            ' An individual receiver gets an empty state registration even when the session holds
            ' a value.
            Nota.Receiver.StateRegistration = If(PessoaFisica, String.Empty, Texto)
            ' The regional code lookup is filtered by the state column of the entry row, not by
            ' the session state used for the receiver address below.
            Nota.Receiver.RegionalCode = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276840886), StringResources.GetCachedString(1276938390), StringResources.GetCachedString(1276648071) & Registro.Value(StringResources.GetCachedString(1276647743)) & StringResources.GetCachedString(1276645316), False)
            Texto = CStr(Numeros.Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276958633))))
            ' A municipal registration that Val reads as zero or less is cleared, and the activity
            ' code is cleared along with it.
            If Numeros.Val(Texto) <= 0 Then
                Texto = String.Empty
            End If
            If Texto = "" Then
                Nota.Receiver.MunicipalRegistration = String.Empty
                Nota.Receiver.ActivityCode = String.Empty
            Else
                Nota.Receiver.MunicipalRegistration = Texto
                Texto = Formatacao.So_Numeros(Trim(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276958296))), False)
                ' The activity code digits are passed through ImpZeros with length 7 only when
                ' some digits remain; an empty result stays empty.
                If Texto <> "" Then
                    Texto = Formatacao.ImpZeros(Formatacao.So_Numeros(Trim(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276958296))), False), 7, False, True, False)
                End If
                Nota.Receiver.ActivityCode = Texto
            End If
            Texto = Formatacao.So_Numeros(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276679439)), False)
            If PessoaFisica Then
                Nota.Receiver.TaxId = Formatacao.ImpZeros(Texto, 11, False, True, False)
            Else
                Nota.Receiver.TaxId = Formatacao.ImpZeros(Texto, 14, False, True, False)
            End If
            Nota.Receiver.Email = CStr(If(ModoTeste, Registro.Value(StringResources.GetCachedString(1277120958)), String.Empty))
            Nota.Receiver.Address.Street = NfceUtilities.CleanText(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276647885)), False, False, False, False)
            Nota.Receiver.Address.Number = NfceUtilities.CleanText(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276647699)), False, False, False, False)
            Nota.Receiver.Address.Complement = NfceUtilities.CleanText(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276648922)), False, False, False, False)
            Texto = Trim(NfceUtilities.CleanText(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276647899)), False, False, False, False))
            ' A blank district is replaced by a fixed resource text, and the sender address
            ' applies the same rule below.
            Nota.Receiver.Address.District = If(Texto = "", StringResources.GetCachedString(1276380010), Texto)
            ' The company city code is resolved from the principal company address with id 1; zero
            ' or less stops the build here with a warning and False.
            CodigoMunicipio = AppSession.Session.FieldValues.GetAddressService().ResolveCodigoIbgeById(EnderecoService.GetCodigoNumerico(1, EnderecoService.TipoEntidade.Empresa, EnderecoService.TipoRegistro.Principal))
            If CodigoMunicipio <= 0 Then
                Geral.MsgBox(StringResources.GetCachedString(1276380019), MsgBoxStyle.Exclamation, String.Empty)
                FillDocument = False
            Else
                Nota.Receiver.Address.CityCode = CodigoMunicipio
                Nota.Receiver.Address.CityName = NfceUtilities.CleanText(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276647716)), False, False, False, False)
                Nota.Receiver.Address.State = UCase(Trim(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276647743))))
                Nota.Receiver.Address.PostalCode = Formatacao.ImpZeros(Formatacao.So_Numeros(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276647729)), False), 8, False, True, False)
                Nota.Receiver.Address.CountryName = StringResources.GetCachedString(1276651145)
                ' The country code resource is converted with CInt, so that resource must hold
                ' digits or this line throws.
                Nota.Receiver.Address.CountryCode = CInt(StringResources.GetCachedString(1276967957))
                Nota.Receiver.Address.Phone = Formatacao.So_Numeros(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276679521)), False)

                'Dados do cliente
                PessoaFisica = Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1276682126)))) = 1
                ' The client name is cut to 60 characters before CleanText, which is called here
                ' with its first flag set to True, unlike the other calls in this method.
                Nota.Sender.Name = NfceUtilities.CleanText(Trim(Left(CStr(Registro.Value(StringResources.GetCachedString(1276853852))), 60)), True, False, False, False)
                Nota.Sender.IsIndividual = PessoaFisica
                ' An individual client takes its registration from one entry column and a company
                ' client from another, and only the digits are kept.
                If PessoaFisica Then
                    Texto = Formatacao.So_Numeros(Trim(CStr(Registro.Value(StringResources.GetCachedString(1276838542)))), False)
                Else
                    Texto = Formatacao.So_Numeros(Trim(CStr(Registro.Value(StringResources.GetCachedString(1276679450)))), False)
                End If
                Nota.Sender.StateRegistration = Texto
                Nota.Sender.ExtraRegistration = String.Empty
                Texto = Formatacao.So_Numeros(CStr(Registro.Value(StringResources.GetCachedString(1276379329))), False)
                If PessoaFisica Then
                    ' The client tax id digits go through ImpZeros with length 11 for an
                    ' individual and 14 otherwise; the test-mode empty value never applies because
                    ' ModoTeste is False.
                    Nota.Sender.TaxId = If(ModoTeste, String.Empty, Formatacao.ImpZeros(Texto, 11, False, True, False))
                Else
                    Nota.Sender.TaxId = If(ModoTeste, String.Empty, Formatacao.ImpZeros(Texto, 14, False, True, False))
                End If
                ' This lookup is filtered by the tax id just set, so it must run after the TaxId
                ' assignment; a missing or non-numeric value gives 0 through Val.
                Nota.Sender.RegistrationIndicator = CInt(Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1277164881) & Nota.Sender.TaxId & StringResources.GetCachedString(1276645316), False)))
                Nota.Sender.Address.Street = NfceUtilities.CleanText(CStr(Registro.Value(StringResources.GetCachedString(1277120619))), False, False, False, False)
                ' The street number is always a fixed resource text instead of a column value.
                Nota.Sender.Address.Number = StringResources.GetCachedString(1276641373)
                Nota.Sender.Address.Complement = String.Empty
                Texto = Trim(NfceUtilities.CleanText(CStr(Registro.Value(StringResources.GetCachedString(1276647899))), False, False, False, False))
                Nota.Sender.Address.District = If(Texto = "", StringResources.GetCachedString(1276380010), Texto)
                CodigoMunicipio = AppSession.Session.FieldValues.GetAddressService().ResolveCodigoIbgeById(EnderecoService.GetCodigoNumerico(CInt(Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1276685264))))), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal))
                If CodigoMunicipio <= 0 Then
                    ' The warning names the client code, the client name and the city column, so
                    ' the user can find the client whose address needs a valid city.
                    Geral.MsgBox(StringResources.GetCachedString(1276379149) & Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1276685264)))) & StringResources.GetCachedString(1276641789) & Registro.Value(StringResources.GetCachedString(1276853852)) & StringResources.GetCachedString(1276686285) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1276379559) & Registro.Value(StringResources.GetCachedString(1276647716)) & StringResources.GetCachedString(1276641364), MsgBoxStyle.Exclamation, String.Empty)
                    FillDocument = False
                    ' On this failure Registro is released and the function returns False with the
                    ' header and receiver already filled.
                    Registro = Nothing
                Else
                    Nota.Sender.Address.CityCode = CodigoMunicipio
                    Nota.Sender.Address.CityName = NfceUtilities.CleanText(CStr(Registro.Value(StringResources.GetCachedString(1276647716))), False, False, False, False)
                    Nota.Sender.Address.State = UCase(Trim(CStr(Registro.Value(StringResources.GetCachedString(1276647743)))))
                    Nota.Sender.Address.PostalCode = Formatacao.ImpZeros(Formatacao.So_Numeros(CStr(Registro.Value(StringResources.GetCachedString(1276647729))), False), 8, False, True, False)
                    Nota.Sender.Address.CountryCode = CInt(StringResources.GetCachedString(1276967957))
                    Nota.Sender.Address.CountryName = StringResources.GetCachedString(1276651145)
                    Nota.Sender.Address.Phone = Formatacao.So_Numeros(CStr(Registro.Value(StringResources.GetCachedString(1276679521))), False)

                    'Itens
                    AppendTaxItems(Nota, Registro, ItemMarcado, CodigoMunicipio, ValorTotal, OpcaoItens, TemItensEspeciais)
                    BaseItens = 0
                    ValorItens = 0
                    If TemItensEspeciais Then
                        ' Only entries whose tax code matches one of two resource codes count
                        ' toward the item substitution base, and the sum is rounded to two
                        ' decimals.
                        BaseItens = Nota.Entries.Where(Function(Item) Item.Values.TaxCode = StringResources.GetCachedString(1276380290) Or Item.Values.TaxCode = StringResources.GetCachedString(1276380296)).Select(Function(Item) Item.Values.SubstitutionBase).Sum()
                        BaseItens = Math.Round(BaseItens, 2)
                        ' The item substitution value uses the same two tax codes as the base
                        ' above, so both sums cover the same entries.
                        ValorItens = Nota.Entries.Where(Function(Item) Item.Values.TaxCode = StringResources.GetCachedString(1276380290) Or Item.Values.TaxCode = StringResources.GetCachedString(1276380296)).Select(Function(Item) Item.Values.SubstitutionValue).Sum()
                        ValorItens = Math.Round(ValorItens, 2)
                    End If

                    'Totais
                    Nota.Totals.Summary.CalculationBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1276979173))}, Nothing, Nothing, Nothing)), String.Empty))
                    Nota.Totals.Summary.TaxValue = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1277124106))}, Nothing, Nothing, Nothing)), String.Empty))
                    ' The item part is taken out of the entry-level substitution base; for example
                    ' an entry base of 150.00 with items at 40.00 gives a summary base of 110.00
                    ' and an item base of 40.00.
                    Nota.Totals.Summary.SubstitutionBase = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1277086546))}, Nothing, Nothing, Nothing) - BaseItens), String.Empty))
                    ' The substitution value is split the same way, so the summary total plus the
                    ' item total still equals the entry value.
                    Nota.Totals.Summary.SubstitutionValue = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1277124122))}, Nothing, Nothing, Nothing) - ValorItens), String.Empty))
                    Nota.Totals.Summary.ItemsSubstitutionBase = BaseItens
                    Nota.Totals.Summary.ItemsSubstitutionValue = ValorItens
                    Nota.Totals.Summary.GoodsValue = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1277124150))}, Nothing, Nothing, Nothing) + NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1277120734))}, Nothing, Nothing, Nothing)), String.Empty))
                    ' ChangeTotal is not read from its own column; it always equals the goods
                    ' value just computed.
                    Nota.Totals.ChangeTotal = Nota.Totals.Summary.GoodsValue
                    Nota.Totals.DiscountTotal = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1276852153))}, Nothing, Nothing, Nothing)), String.Empty))
                    Nota.Totals.FreightTotal = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1276852194))}, Nothing, Nothing, Nothing)), String.Empty))
                    ' The entry column only switches the insurance total on; when its value is
                    ' above zero, the total is the sum of each entry's insurance value rounded to
                    ' two decimals, and otherwise it is 0.
                    If NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1277121366))}, Nothing, Nothing, Nothing) > 0 Then
                        With Nota.Totals
                            .InsuranceTotal = Math.Round(Nota.Entries.Select(Function(Item) Item.Product.InsuranceValue).Sum(), 2)
                        End With
                    Else
                        Nota.Totals.InsuranceTotal = 0
                    End If
                    Nota.Totals.Reform.Value = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1277124201))}, Nothing, Nothing, Nothing)), String.Empty))
                    ' Product and service totals are set to zero here instead of being computed
                    ' from the entries.
                    Nota.Totals.ProductTotal = 0
                    Nota.Totals.ServiceTotal = 0
                    Nota.Totals.OtherTotal = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1277124216))}, Nothing, Nothing, Nothing)), String.Empty))
                    Nota.Totals.PaidTotal = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1277124178))}, Nothing, Nothing, Nothing)), String.Empty))
                    Nota.Totals.Discount.Amount = 0
                    Nota.Totals.Discount.Code = String.Empty
                    Nota.Totals.Discount.Description = String.Empty
                    ' Services amount and services tax come from their own entry columns through
                    ' the same late-bound conversion and two-decimal formatting.
                    Nota.Totals.Services.Amount = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1277120734))}, Nothing, Nothing, Nothing)), String.Empty))
                    Nota.Totals.Services.TaxAmount = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1277120716))}, Nothing, Nothing, Nothing)), String.Empty))
                    ' All withheld tax amounts are set to zero; none of them is read from the
                    ' entry row.
                    Nota.Totals.Amounts.IncomeTax = 0
                    Nota.Totals.Amounts.SocialContribution = 0
                    Nota.Totals.Amounts.Pis = 0
                    Nota.Totals.Amounts.Cofins = 0
                    Nota.Totals.Amounts.Inss = 0
                    Nota.Totals.Amounts.Other = 0

                    'Transporte
                    Nota.TransportInfo.Modality = CType(Registro.ValueInteger(StringResources.GetCachedString(1277120983)), FiscalTextWriter.ModalityKind)
                    ' Carrier details are filled only when the carrier column holds a value above
                    ' zero; otherwise the carrier fields keep their defaults.
                    If Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1276685597)))) > 0 Then
                        ' PessoaFisica is reused again, now for the carrier, and it decides both
                        ' the state registration and the tax id length.
                        PessoaFisica = Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1277120924)))) = 1
                        Nota.TransportInfo.CarrierName = NfceUtilities.CleanText(CStr(Registro.Value(StringResources.GetCachedString(1277120961))), False, False, False, False)
                        Nota.TransportInfo.IsIndividual = PessoaFisica
                        Texto = Formatacao.So_Numeros(Trim(CStr(Registro.Value(StringResources.GetCachedString(1277124264)))), False)
                        Nota.TransportInfo.StateRegistration = If(PessoaFisica, String.Empty, Texto)
                        Texto = NfceUtilities.CleanText(CStr(Registro.Value(StringResources.GetCachedString(1277120796))), False, False, False, False)
                        Nota.TransportInfo.Address = Texto
                        Texto = NfceUtilities.CleanText(CStr(Registro.Value(StringResources.GetCachedString(1277120842))), False, False, False, False)
                        Nota.TransportInfo.City = Texto
                        Texto = NfceUtilities.CleanText(CStr(Registro.Value(StringResources.GetCachedString(1277120886))), False, False, False, False)
                        Nota.TransportInfo.State = Texto
                        Texto = Formatacao.So_Numeros(CStr(Registro.Value(StringResources.GetCachedString(1277120782))), False)
                        If PessoaFisica Then
                            ' A carrier with no tax id digits keeps an empty tax id instead of an
                            ' all-zero ImpZeros result; otherwise the length is 11 for an
                            ' individual and 14 otherwise.
                            Nota.TransportInfo.TaxId = If(Trim(Texto) = "", String.Empty, Formatacao.ImpZeros(Texto, 11, False, True, False))
                        Else
                            Nota.TransportInfo.TaxId = If(Trim(Texto) = "", String.Empty, Formatacao.ImpZeros(Texto, 14, False, True, False))
                        End If
                    End If
                    ' The plate is uppercased, stripped of accents and symbols, and two resource
                    ' substrings are removed, so the stored form can differ from what was typed.
                    Texto = Trim(Replace(Replace(Trim(Formatacao.Tira_Simbolos(Formatacao.Tira_Acentos(UCase(Trim(CStr(Registro.Value(StringResources.GetCachedString(1277120814)))))), False, False, True, String.Empty, False, False, True, False)), StringResources.GetCachedString(1276641573), String.Empty), StringResources.GetCachedString(1276644595), String.Empty))
                    Nota.TransportInfo.Plate = Texto
                    ' The plate state is filled only when a plate remains after cleaning, so a
                    ' plate that cleans to nothing also clears its state.
                    Nota.TransportInfo.PlateState = If(Texto = "", String.Empty, UCase(Trim(CStr(Registro.Value(StringResources.GetCachedString(1277131095))))))
                    Nota.TransportInfo.Seal = String.Empty
                    ' Volumes go through Val and CInt, so a blank column gives 0 volumes.
                    Nota.TransportInfo.Volumes = CInt(Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1277124286)))))
                    Nota.TransportInfo.Kind = NfceUtilities.CleanText(CStr(Registro.Value(StringResources.GetCachedString(1277124129))), False, False, False, False)
                    Nota.TransportInfo.Brand = NfceUtilities.CleanText(CStr(Registro.Value(StringResources.GetCachedString(1277124233))), False, False, False, False)
                    Nota.TransportInfo.Numbering = NfceUtilities.CleanText(CStr(Registro.Value(StringResources.GetCachedString(1277124248))), False, False, False, False)
                    ' Both weights go through a Math method named by a resource, with 3 as its
                    ' second argument, applied to the late-bound numeric value of the column.
                    Nota.TransportInfo.NetWeight = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1277124307))}, Nothing, Nothing, Nothing), 3}, Nothing, Nothing, Nothing))
                    Nota.TransportInfo.GrossWeight = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1277124291))}, Nothing, Nothing, Nothing), 3}, Nothing, Nothing, Nothing))

                    'Parcelas
                    If Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1277124328)))) > 0 Then
                        Nota.PaymentSummary.Count = CShort(Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1277124328)))))
                        SomaParcelas = 0
                        ' Each installment value column is named by a resource prefix plus its
                        ' index, starting at 1.
                        For Indice = 1 To CInt(Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1277124328)))))
                            SomaParcelas = SomaParcelas + NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1276729062) & Indice)}, Nothing, Nothing, Nothing), 2}, Nothing, Nothing, Nothing)}, Nothing, Nothing, Nothing)
                        Next
                        Nota.PaymentSummary.Advance.Description = String.Empty
                        Nota.PaymentSummary.Advance.Amount = 0
                        ' The array upper bound is the count minus one, so a count of 3 gives
                        ' slots 0 to 2 filled from the columns with suffixes 1 to 3.
                        Nota.PaymentSummary.Installments = New FiscalTextWriter.Installment(CInt(Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1277124328)))) - 1)) {}
                        For Indice = 1 To CInt(Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1277124328)))))
                            With Nota.PaymentSummary.Installments(Indice - 1)
                                ' The installment number joins the numeric value of a document
                                ' column, the fixed separator resource and the index through
                                ' ImpZeros with length 2, so index 3 is written as the value, the
                                ' separator and "03".
                                .Number = Numeros.Val(CStr(Registro.Value(StringResources.GetCachedString(1276867844)))) & StringResources.GetCachedString(1276641373) & Formatacao.ImpZeros(CStr(Indice), 2, False, True, False)
                                ' Due date and amount columns use the same one-based suffix as the
                                ' value columns summed above.
                                .DueDate = Registro.ValueDate(StringResources.GetCachedString(1276728960) & Indice)
                                .Amount = CDbl(ReportHelper.FormatTwoDecimals(CStr(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {Registro.Value(StringResources.GetCachedString(1276729062) & Indice)}, Nothing, Nothing, Nothing)), String.Empty))
                            End With
                        Next
                    Else
                        Nota.PaymentSummary.Count = 0
                    End If

                    'Observações
                    Observacao = CStr(If(Trim(CStr(Registro.Value(StringResources.GetCachedString(1277100764)))) = "", String.Empty, StringResources.GetCachedString(1276339545) & Registro.Value(StringResources.GetCachedString(1277100764)) & StringResources.GetCachedString(1276644207)))
                    ' The second note column is appended after a separator, with one resource
                    ' substring in it replaced by the separator.
                    Observacao = Observacao & StringResources.GetCachedString(1276644595) & Replace(CStr(Registro.Value(StringResources.GetCachedString(1276644303))), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276644595))
                    ' The combined note is trimmed and cut to 5000 characters before cleaning, so
                    ' a long first part can push the second part out.
                    Observacao = Trim(Left(Trim(Observacao), 5000))
                    ' The contributor text gets the same substring replacement, is cleaned and is
                    ' then cut to 1200 characters.
                    Nota.Header.Identity.ContributorInfo = Left(NfceUtilities.CleanText(Trim(Replace(CStr(Registro.Value(StringResources.GetCachedString(1276979151))), StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276644595))), False, False, False, False), 1200)
                    Nota.Header.Identity.FiscalInfo = NfceUtilities.CleanText(Observacao, False, False, False, False)
                    ' Registro is released only after the notes, the last section that reads from
                    ' it, and the build then reports True.
                    Registro = Nothing
                    FillDocument = True
                End If
            End If
        End If
    End Function

End Class
