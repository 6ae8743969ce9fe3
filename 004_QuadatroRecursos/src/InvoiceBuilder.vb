Imports NORRARA.Dados
Imports Microsoft.VisualBasic.CompilerServices

''' <summary>
''' Assembles an InvoiceData snapshot for a date range from session settings and database lookups.
''' It raises the Progress, Status, Count, Finished, Closed and Completed events so a caller can
''' show progress. BuildInvoiceData is the single entry point and runs its phases in a fixed order:
''' company header, outgoing documents, optional incoming documents, optional payments, party and
''' carrier entries, item records, optional limit records, CFOP descriptions, product groups with
''' conversion factors, and an optional export bundle. Later phases read the partly built result
''' through its own methods, such as GetParties, GetItemReferences and GetProductCodes, so moving a
''' phase changes what it sees. ResolveItemDescription and AppendCfopSummary serve the document
''' loops, while the nested structures carry the data with small search and totals helpers.
''' </summary>
Public NotInheritable Class InvoiceBuilder

#Region " Eventos públicos "

    ''' <summary>Informa o progresso de uma ação em andamento</summary>
    Public Event Progress As ProgressHandler

    ''' <summary>Informa que um bloco menor de um progresso geral está iniciando uma atividade</summary>
    Public Event Status As StatusHandler

    ''' <summary>Informa que a montagem dos dados foi concluída</summary>
    Public Event Completed As CompletedHandler

    ''' <summary>Informa que a quantidade de itens a ser processados por uma atividade foi determinada</summary>
    Public Event Count As CountHandler

    ''' <summary>Informa que uma unidade de um progresso geral foi concluída</summary>
    Public Event Finished As FinishedHandler

    ''' <summary>Informa que um bloco menor de um progresso geral foi concluído</summary>
    Public Event Closed As ClosedHandler

#End Region

#Region " Funções "

    ''' <summary>
    ''' Formata impressão de um produto com quantidade
    ''' </summary>
    ''' <param name="Produto">Produto</param>
    ''' <param name="QtdCasasDecimais">Quantidade de casas decimais a considerar na quantidade, se aplicável</param>
    ''' <param name="Quantidade">Quantidade numérica</param>
    ''' <returns>Produto pronto para impressão</returns>
    Public Shared Function FormatCfopLabel(ByVal Produto As String, ByVal QtdCasasDecimais As Integer, ByVal Quantidade As String, ByVal QtdEmbalagem As Integer, ByVal Embalagem As Integer) As String

        ' The label is built purely by string concatenation. The integer arguments take their
        ' default text form, and Quantidade is appended exactly as passed, so QtdCasasDecimais is
        ' only written into the label and is never used to round anything.
        Dim StrRet As String

        ' Only two specific product values get the decorated label. Any other Produto falls
        ' through to the Else branch and is returned unchanged.
        If Produto = StringResources.GetCachedString(1277117186) OrElse Produto = StringResources.GetCachedString(1277117206) Then

            ' The pieces are joined in this order: product, separator, decimal count, separator,
            ' quantity, separator, Embalagem, separator, QtdEmbalagem. Embalagem therefore comes
            ' before QtdEmbalagem, which is the reverse of their order in the parameter list.
            StrRet = Produto & StringResources.GetCachedString(1275711340) & QtdCasasDecimais & StringResources.GetCachedString(1275711354) & Quantidade & StringResources.GetCachedString(1275711299) & Embalagem & StringResources.GetCachedString(1275711304) & QtdEmbalagem

        Else

            StrRet = Produto

        End If

        ' A single return point covers both branches, so StrRet is always assigned before it is
        ' read.
        Return StrRet

    End Function

    ''' <summary>
    ''' Builds the whole result in one pass. includeInbound, includePayments and includeAdjustments
    ''' switch their phases on or off, and includeAdjustments only matters inside the payment phase.
    ''' useAlternatePrice is forwarded to GetUnitValue, and filterCodes narrows the three document
    ''' queries. Every array that BuildInvoiceData initialises itself starts empty rather than
    ''' Nothing, so callers can iterate a disabled phase without a null check.
    ''' </summary>
    Public Function BuildInvoiceData(ByVal startDate As Date, ByVal endDate As Date, ByVal includePayments As Boolean, ByVal includeInbound As Boolean, ByVal includeAdjustments As Boolean, ByVal useAlternatePrice As Boolean, ByVal filterCodes As String()) As InvoiceData
        ' TBExecutaSql fills this reader through its second argument. It is reused by each
        ' top-level query phase and set to Nothing after each loop, so the next phase starts from
        ' a fresh reference.
        Dim rs As Recordset
        Dim result As InvoiceData
        Dim message As String
        Dim suffix As String
        ' One checker instance loads every outgoing and incoming document and is also handed to
        ' AppendCfopSummary, so all loads go through the same object.
        Dim checker As AccessChecker2
        Dim companyAddress As NORRARA.Enderecos.DadosEndereco
        Dim companyCode As String
        Dim codeList As String
        Dim filterSql As String
        Dim line As InvoiceLine
        Dim inboundLine As InvoiceLine
        ' Holds the rounding gap between a document's stored total and the sum of its entry
        ' amounts. It is reset before each document.
        Dim difference As Double
        Dim icmsRate As Double
        Dim otherRate As Double
        Dim installment As PaymentInstallment
        Dim installmentRs As Recordset
        Dim payment As PaymentRecord
        Dim adjustmentRs As Recordset
        Dim inner As Recordset
        Dim series As String
        Dim numberText As String
        Dim installmentCount As Integer
        Dim isFirst As Boolean
        ' Collects parties, carriers and parties reached only through limit records. It becomes
        ' result.Entries after the limit phase, so that phase can check it for duplicates first.
        Dim entries As List(Of ItemEntry)
        Dim entry As ItemEntry
        Dim carrierParty As FiscalTextWriter.Party
        Dim record As InvoiceItemRecord
        Dim extra As InvoiceItemRecord
        Dim billing As BillingItem
        Dim found As Boolean
        ' A working copy of ItemRecords used only when limit control is enabled. Limit records are
        ' appended here and the list replaces ItemRecords at the end of that phase.
        Dim records As List(Of InvoiceItemRecord)
        Dim limitRecord As InvoiceItemRecord
        Dim source As String
        Dim missing As Boolean
        Dim newEntry As ItemEntry
        Dim partyRs As Recordset
        Dim newGroup As ProductGroup
        Dim rate As ProductRate

        ' Progress is raised once, with a fixed 10. From then on, advancement is reported only
        ' through Status, Count, Finished and Closed.
        RaiseEvent Progress(10, StringResources.GetCachedString(1275711318))
        checker = New AccessChecker2()
        result = New InvoiceData()
        message = String.Empty
        suffix = String.Empty
        rs = Nothing
        RaiseEvent Status(StringResources.GetCachedString(1276780757))

        result.PeriodStart = startDate
        result.PeriodEnd = endDate
        result.Header.CompanyName = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214))
        ' Val of text that is empty or non-numeric is 0, so a missing setting makes the company
        ' non-foreign. Only a value that parses to exactly 1 sets the flag.
        result.Header.IsForeign = Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276682126))) = 1
        result.Header.TradeName = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439))
        result.Header.Document = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679450))
        ' Foreign companies get no digits-only document. Others get the digits-only form of the
        ' same session field stored in Document just above.
        If result.Header.IsForeign Then
            result.Header.DocumentDigits = String.Empty
        Else
            result.Header.DocumentDigits = NORRARA.Formatacao.So_Numeros(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679450)), False)
        End If
        result.Header.StateRegistration = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276958633))
        result.Header.State = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743))
        ' The municipal registration is never read from the session and is always left empty.
        result.Header.MunicipalRegistration = String.Empty
        result.Header.Phone = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679521))
        result.Header.Fax = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679533))
        result.Header.Email = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276682164))
        result.Header.Website = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276840611))
        result.Header.Cnae = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276681375))
        ' The comparison is with 0, so an empty or non-numeric setting counts as the regular
        ' regime. This flag later decides item purposes in ResolveItemPurpose.
        result.Header.IsRegularRegime = Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276644508))) = 0

        ' Loads the principal address of company entity 1. Its fields are then copied member by
        ' member into the header address.
        companyAddress = AppSession.Session.FieldValues.GetEnderecoService().LoadEndereco(EnderecoService.TipoEntidade.Empresa, 1, EnderecoService.TipoRegistro.Principal)
        With result.Header.Address
            .Street = companyAddress.Rua
            .StateRegistration = companyAddress.Numero
            .Complement = companyAddress.Complemento
            .Neighborhood = companyAddress.Bairro
            .ZipCode = companyAddress.Cidade
            .CityCode = companyAddress.CodigoIBGE
            .State = companyAddress.CEP
            .City = companyAddress.UF
            ' Country name and country code are constants here, not values taken from the loaded
            ' address.
            .Country = StringResources.GetCachedString(1276651145)
            .CountryCode = 1058
            ' Reuses the same session field that filled Header.Phone, so the header and its
            ' address always carry the same phone.
            .Phone = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679521))
        End With
        With result.Header.Carrier
            .Name = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276958598))
            .Document = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276958609))
        End With

        RaiseEvent Status(StringResources.GetCachedString(1275710637))
        ' Starts as an empty array, not Nothing, because the append logic below relies on Count()
        ' returning 0 for the first document.
        result.ItemSet.Lines = New InvoiceLine() {}
        ' An empty company code drops the company clause from filterSql completely, rather than
        ' adding a clause with an empty value.
        companyCode = AccountingRules.GetCompanyCode()
        codeList = String.Empty
        ' Joins the filter codes with a separator and wraps the joined text on both sides with the
        ' same fragment. For codes A and B the result is fragment, A, separator, B, fragment. A
        ' Nothing or empty array leaves codeList empty, and the code clause is then omitted.
        If filterCodes IsNot Nothing AndAlso filterCodes.Length > 0 Then
            codeList = StringResources.GetCachedString(1276645316) & Join(filterCodes, StringResources.GetCachedString(1277133840)) & StringResources.GetCachedString(1276645316)
        End If
        ' The filter text is a leading fragment, an optional company clause, an optional code
        ' clause and a closing fragment. The outgoing, incoming and payment queries all reuse it
        ' verbatim, so they share exactly the same filter.
        filterSql = StringResources.GetCachedString(1275710592) & If(companyCode.Length = 0, String.Empty, StringResources.GetCachedString(1276775857) & companyCode & StringResources.GetCachedString(1276645316)) & If(codeList.Length = 0, String.Empty, StringResources.GetCachedString(1276644857) & codeList) & StringResources.GetCachedString(1276645201)

        ' The period dates are formatted by CDataDB and placed end date first, then start date.
        ' Only a positive return enters the loop. When it is zero or negative, this phase raises
        ' no Count, Finished or Closed events.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275710689) & AppSession.GetDatabase().CDataDB(CStr(endDate), True) & StringResources.GetCachedString(1277052254) & AppSession.GetDatabase().CDataDB(CStr(startDate), True) & filterSql & StringResources.GetCachedString(1276389195), rs, String.Empty, True, String.Empty, False) > 0 Then
            ' The record count sizes the caller's progress for this phase. Finished is then raised
            ' once per row.
            RaiseEvent Count(rs.RecordCount)
            Do While Not rs.EOF
                ' Cleared for every row so text left by the previous LoadDocument call does not
                ' carry into the next document.
                message = String.Empty
                line = New InvoiceLine()
                ' Created before the document is loaded, so the per-entry Add calls further down
                ' always have a list to add to.
                line.Installments = New List(Of PaymentInstallment)
                ' Loads the outgoing document by series text and numeric number into line.Record.
                ' A row that fails to load is not added to the result, but it still raises
                ' Finished and advances the reader.
                If checker.LoadDocument(CStr(rs.Value(StringResources.GetCachedString(1276846295))), CInt(Val(rs.Value(StringResources.GetCachedString(1276647699)))), line.Record, message, True, True) Then
                    ' A document counts as filtered when it has an access key or a protocol. The
                    ' search helpers of InvoiceItemSet combine this flag with the model kind to
                    ' decide which lines to skip.
                    line.IsFiltered = line.Record.Header.Identity.AccessKey <> String.Empty Or line.Record.Header.Identity.Protocolo <> String.Empty
                    difference = 0
                    If line.Record.Entries IsNot Nothing Then
                        difference = line.Record.Entries.Select(Function(item) item.Values.Amount).Sum()
                    End If
                    ' The gap is rounded to cents to remove floating noise. For example, a stored
                    ' total of 100.00 against entries of 33.33, 33.33 and 33.33 gives 0.01.
                    difference = Math.Round(line.Record.Totals.Reform.Amount - difference, 2)
                    ' Only a positive gap is moved, and it goes onto the first entry with a
                    ' positive amount, so 33.33 becomes 33.34 in the example. A negative gap, or
                    ' entries that are all zero, leaves the entries untouched.
                    If difference > 0 AndAlso line.Record.Entries IsNot Nothing Then
                        For entryIndex As Integer = 0 To line.Record.Entries.Count() - 1
                            With line.Record.Entries(entryIndex)
                                If .Values.Amount > 0 Then
                                    .Values.Amount = Math.Round(.Values.Amount + difference, 2)
                                    Exit For
                                End If
                            End With
                        Next
                    End If

                    ' The ICMS amount is derived only when both base and rate are positive.
                    ' Otherwise it keeps its default of 0. For example, a base of 1000 with a rate
                    ' of 18 gives 1000 * 18 / 100 = 180.
                    line.TaxTotals.IcmsBase = rs.ValueDouble(StringResources.GetCachedString(1277123283), 9)
                    If line.TaxTotals.IcmsBase > 0 Then
                        icmsRate = rs.ValueDouble(StringResources.GetCachedString(1277123124), 9)
                        If icmsRate > 0 Then
                            line.TaxTotals.IcmsAmount = line.TaxTotals.IcmsBase * icmsRate / 100
                        End If
                    End If
                    ' Three base columns are summed into one base and three rate columns into one
                    ' rate, and the amount is their product over 100. For example, bases 100 + 50
                    ' + 0 = 150 with rates 1.65 + 7.6 + 0 = 9.25 give 13.875.
                    line.TaxTotals.OtherBase = rs.ValueDouble(StringResources.GetCachedString(1277123324), 9) + rs.ValueDouble(StringResources.GetCachedString(1277124022), 9) + rs.ValueDouble(StringResources.GetCachedString(1277123972), 9)
                    If line.TaxTotals.OtherBase > 0 Then
                        otherRate = rs.ValueDouble(StringResources.GetCachedString(1277123110), 9) + rs.ValueDouble(StringResources.GetCachedString(1277123993), 9) + rs.ValueDouble(StringResources.GetCachedString(1277124078), 9)
                        If otherRate > 0 Then
                            line.TaxTotals.OtherAmount = line.TaxTotals.OtherBase * otherRate / 100
                        End If
                    End If

                    ' The stored status replaces whatever LoadDocument set. A value of 2 marks the
                    ' document Canceled, 1 marks it Denied, and anything else, including
                    ' non-numeric text, marks it Normal.
                    If Val(rs.Value(StringResources.GetCachedString(1277111908))) = 2 Then
                        line.Record.Header.Identity.ProtocolStatus = FiscalTextWriter.ProtocolFlag.Canceled
                    ElseIf Val(rs.Value(StringResources.GetCachedString(1277111908))) = 1 Then
                        line.Record.Header.Identity.ProtocolStatus = FiscalTextWriter.ProtocolFlag.Denied
                    Else
                        line.Record.Header.Identity.ProtocolStatus = FiscalTextWriter.ProtocolFlag.Normal
                    End If

                    ' Each referenced document with a non-blank code or a positive quantity
                    ' becomes a TaxSummary. The reference's Code, Unit and Quantity are passed as
                    ' AppendCfopSummary's key, series and number.
                    If line.Record.Header.References IsNot Nothing Then
                        For Each reference As FiscalTextWriter.Product In line.Record.Header.References
                            If Trim(reference.Code) <> String.Empty Or reference.Quantity > 0 Then
                                AppendCfopSummary(line.Summaries, checker, True, reference.Code, reference.Unit, reference.Quantity)
                            End If
                        Next
                    End If

                    ' This is the append pattern used throughout the method. An empty array is
                    ' replaced by a one-element array. Otherwise ReDim Preserve to the current
                    ' Count() raises the upper bound by one, so a length of 3 becomes 4, and the
                    ' new line goes into index 3. Each append copies the whole array.
                    If result.ItemSet.Lines.Count() <= 0 Then
                        result.ItemSet.Lines = New InvoiceLine(0) {}
                    Else
                        ReDim Preserve result.ItemSet.Lines(result.ItemSet.Lines.Count())
                    End If
                    ' InvoiceLine is a structure, so the array receives a copy here. The
                    ' installments added afterwards still show up in that copy because
                    ' Installments is a List, and both copies point to the same list object.
                    result.ItemSet.Lines(result.ItemSet.Lines.Count() - 1) = line

                    If line.Record.Entries IsNot Nothing Then
                        ' Exactly one installment is added per entry, in entry order. This keeps
                        ' Installments aligned with Entries, and FindInstallmentByNumber later
                        ' searches it by ProductCode.
                        For Each item As FiscalTextWriter.ItemEntry In line.Record.Entries
                            installment = New PaymentInstallment()
                            installment.ProductCode = item.Product.Number
                            ' The extra query runs only for entries with a positive ST amount or
                            ' an ICMS CST in the fixed list of ten codes. Every other installment
                            ' holds just its ProductCode and default values.
                            If item.Values.StAmount > 0 OrElse New String() {StringResources.GetCachedString(1276962854), StringResources.GetCachedString(1276382202), StringResources.GetCachedString(1276380296), StringResources.GetCachedString(1276382174), StringResources.GetCachedString(1276381991), StringResources.GetCachedString(1276382105), StringResources.GetCachedString(1276408603), StringResources.GetCachedString(1276408673), StringResources.GetCachedString(1276380290), StringResources.GetCachedString(1276382183)}.Contains(item.Values.IcmsCst) Then
                                installmentRs = Nothing
                                ' Looks up the product as of the period end date. Unlike the other
                                ' queries, any non-zero return is accepted, and only the first row
                                ' is read.
                                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275710536) & AppSession.GetDatabase().CDataDB(CStr(endDate), True) & StringResources.GetCachedString(1275710117) & item.Product.Number & StringResources.GetCachedString(1275710108), installmentRs, String.Empty, True, String.Empty, False) <> 0 Then
                                    installment.Number = CInt(Val(installmentRs.Value(StringResources.GetCachedString(1276647699))))
                                    ' The label comes from a Strings function chosen by name at
                                    ' run time and applied to a column value, so its exact
                                    ' transformation depends on that cached name.
                                    installment.Label = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276840543), New Object() {installmentRs.Value(StringResources.GetCachedString(1276846295))}, Nothing, Nothing, Nothing))
                                    installment.DueDate = installmentRs.ValueDate(StringResources.GetCachedString(1276822729))
                                    installment.Days = CInt(Val(installmentRs.Value(StringResources.GetCachedString(1276685264))))
                                    ' CfopCode is one of two fixed values, chosen by whether a
                                    ' column is blank after trimming.
                                    installment.CfopCode = If(Trim(CStr(installmentRs.Value(StringResources.GetCachedString(1277111829)))) <> String.Empty, StringResources.GetCachedString(1276393592), StringResources.GetCachedString(1277098514))
                                    installment.Amount = Math.Round(installmentRs.ValueDouble(StringResources.GetCachedString(1276847112), 9), 3)
                                    installment.Rate = Math.Round(installmentRs.ValueDouble(StringResources.GetCachedString(1277118839), 9), 3)
                                    ' The ratio is computed only when Amount is non-zero, which
                                    ' avoids a division by zero. Otherwise it stays 0. For
                                    ' example, a column value of 12.5 with an Amount of 50 gives a
                                    ' ratio of 0.25.
                                    If installment.Amount <> 0 Then
                                        installment.Ratio = Math.Round(installmentRs.ValueDouble(StringResources.GetCachedString(1275710059), 9) / installment.Amount, 3)
                                    End If
                                End If
                                installmentRs = Nothing
                            End If
                            line.Installments.Add(installment)
                        Next
                    End If
                End If
                ' Raised for every row, loaded or not, so the count sent with Count and the number
                ' of Finished events match.
                RaiseEvent Finished()
                rs.MoveNext()
            Loop
            rs = Nothing
            ' Closed is raised only when this phase actually had rows.
            RaiseEvent Closed()
        End If

        RaiseEvent Status(StringResources.GetCachedString(1275710073))
        ' Initialised even when includeInbound is False. In that case the export phase finds no
        ' incoming lines and produces no statements.
        result.ProductSetData.Lines = New InvoiceLine() {}
        If includeInbound Then
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275710032) & AppSession.GetDatabase().CDataDB(CStr(endDate), True) & StringResources.GetCachedString(1277052254) & AppSession.GetDatabase().CDataDB(CStr(startDate), True) & filterSql & StringResources.GetCachedString(1275710454), rs, String.Empty, True, String.Empty, False) > 0 Then
                RaiseEvent Count(rs.RecordCount)
                Do While Not rs.EOF
                    message = String.Empty
                    inboundLine = New InvoiceLine()
                    inboundLine.Installments = New List(Of PaymentInstallment)
                    ' Incoming documents use the overload that also takes the party id. The party
                    ' id, series and number all come from the current row.
                    If checker.LoadDocument(CInt(Val(rs.Value(StringResources.GetCachedString(1276685264)))), CStr(rs.Value(StringResources.GetCachedString(1276846295))), CInt(Val(rs.Value(StringResources.GetCachedString(1276647699)))), inboundLine.Record, message, True) Then
                        ' Incoming documents also count as filtered when their model matches one
                        ' of three fixed values, in addition to the access-key and protocol test
                        ' used for outgoing ones.
                        inboundLine.IsFiltered = inboundLine.Record.Header.Identity.AccessKey <> String.Empty Or inboundLine.Record.Header.Identity.Protocolo <> String.Empty Or inboundLine.Record.Header.Model = StringResources.GetCachedString(1276393550) Or inboundLine.Record.Header.Model = StringResources.GetCachedString(1276393592) Or inboundLine.Record.Header.Model = StringResources.GetCachedString(1275710241)
                        difference = 0
                        If inboundLine.Record.Entries IsNot Nothing Then
                            difference = inboundLine.Record.Entries.Select(Function(item) item.Values.Amount).Sum()
                        End If
                        ' Applies the same rounding reconciliation as for outgoing documents: a
                        ' positive gap is added to the first entry with a positive amount.
                        difference = Math.Round(inboundLine.Record.Totals.Reform.Amount - difference, 2)
                        If difference > 0 AndAlso inboundLine.Record.Entries IsNot Nothing Then
                            For entryIndex As Integer = 0 To inboundLine.Record.Entries.Count() - 1
                                With inboundLine.Record.Entries(entryIndex)
                                    If .Values.Amount > 0 Then
                                        .Values.Amount = Math.Round(.Values.Amount + difference, 2)
                                        Exit For
                                    End If
                                End With
                            Next
                        End If

                        If inboundLine.Record.Entries IsNot Nothing Then
                            For itemIndex As Integer = 0 To inboundLine.Record.Entries.Count() - 1
                                With inboundLine.Record.Entries(itemIndex)
                                    ' The CFOP lookup key is built from the row's series, number
                                    ' and party id plus the 1-based entry position, so the third
                                    ' entry uses position 3.
                                    Dim cfop As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276747440), StringResources.GetCachedString(1276870961) & rs.Value(StringResources.GetCachedString(1276846295)) & StringResources.GetCachedString(1276870915) & Val(rs.Value(StringResources.GetCachedString(1276647699))) & StringResources.GetCachedString(1277052218) & Val(rs.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276989803) & (itemIndex + 1), False)
                                    ' A blank result keeps the CFOP that came with the loaded
                                    ' document. A non-blank result replaces it in place through
                                    ' the With block on the array element.
                                    If Trim(cfop) <> String.Empty Then
                                        .Product.CFOP = cfop
                                    End If
                                End With
                            Next

                            For descriptionIndex As Integer = 0 To inboundLine.Record.Entries.Count() - 1
                                Dim current As FiscalTextWriter.ItemEntry = inboundLine.Record.Entries(descriptionIndex)
                                ' Unlike the CFOP lookup above, this key is taken from the loaded
                                ' document's own header and sender, not from the reader row.
                                Dim description As String = ResolveItemDescription(inboundLine.Record, descriptionIndex)
                                If description <> current.Product.Number Then
                                    ' The new value is written through the indexed element rather
                                    ' than the local current, so the change lands in Entries
                                    ' itself even if ItemEntry is a value type.
                                    inboundLine.Record.Entries(descriptionIndex).Product.Number = description
                                End If
                            Next
                        End If

                        If inboundLine.Record.Header.References IsNot Nothing Then
                            For Each reference As FiscalTextWriter.Product In inboundLine.Record.Header.References
                                If Trim(reference.Code) <> String.Empty Or reference.Quantity > 0 Then
                                    ' Same summary rule as for outgoing documents, but with
                                    ' isOutgoing False.
                                    AppendCfopSummary(inboundLine.Summaries, checker, False, reference.Code, reference.Unit, reference.Quantity)
                                End If
                            Next
                        End If

                        If result.ProductSetData.Lines.Count() <= 0 Then
                            result.ProductSetData.Lines = New InvoiceLine(0) {}
                        Else
                            ReDim Preserve result.ProductSetData.Lines(result.ProductSetData.Lines.Count())
                        End If
                        ' Incoming lines are stored with an empty Installments list and default
                        ' TaxTotals, because only the outgoing loop fills those.
                        result.ProductSetData.Lines(result.ProductSetData.Lines.Count() - 1) = inboundLine
                    End If
                    RaiseEvent Finished()
                    rs.MoveNext()
                Loop
            End If
            rs = Nothing
            ' Unlike the outgoing phase, Closed is raised whenever includeInbound is True, even
            ' when the query returned no rows.
            RaiseEvent Closed()
        End If

        RaiseEvent Status(StringResources.GetCachedString(1275710254))
        ' Both lists start empty, so a disabled payment phase still leaves arrays that callers can
        ' iterate.
        result.PaymentGroups.Payables = New PaymentRecord() {}
        result.PaymentGroups.Receivables = New PaymentRecord() {}
        If includePayments Then
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275710212) & AppSession.GetDatabase().CDataDB(CStr(endDate), True) & StringResources.GetCachedString(1275709502) & AppSession.GetDatabase().CDataDB(CStr(startDate), True) & filterSql & StringResources.GetCachedString(1275709458), rs, String.Empty, True, String.Empty, False) > 0 Then
                RaiseEvent Count(rs.RecordCount)
                Do While Not rs.EOF
                    message = String.Empty
                    payment = New PaymentRecord()
                    ' Kind is taken from a numeric column cast to EntryKind. Later, anything other
                    ' than Receivable is filed under Payables.
                    payment.Kind = CType(Val(rs.Value(StringResources.GetCachedString(1276644508))), EntryKind)
                    ' A payment counts as settled only when the column value is exactly 1.
                    payment.IsSettled = Val(rs.Value(StringResources.GetCachedString(1276615144))) = 1
                    payment.Series = CStr(rs.Value(StringResources.GetCachedString(1276846295)))
                    payment.Number = CStr(rs.Value(StringResources.GetCachedString(1276647699)))
                    payment.DueDate = rs.ValueDate(StringResources.GetCachedString(1276868564))
                    payment.PaymentDate = rs.ValueDate(StringResources.GetCachedString(1276615752))
                    ' The amount is rounded to cents and then narrowed to Single, because
                    ' PaymentRecord.Amount is declared as Single.
                    payment.Amount = CSng(Math.Round(rs.ValueDouble(StringResources.GetCachedString(1276651479), 9), 2))
                    payment.PartyId = CInt(Val(rs.Value(StringResources.GetCachedString(1276685264))))
                    payment.Description = CStr(rs.Value(StringResources.GetCachedString(1276869894)))
                    ' Val keeps only the leading number, so text such as 0045 becomes 45, and a
                    ' second column is then appended after a separator. A zero or non-numeric
                    ' value becomes 0 and the reference is cleared.
                    payment.SlipReference = CStr(Val(rs.Value(StringResources.GetCachedString(1276868179))))
                    If CDbl(payment.SlipReference) > 0 Then
                        payment.SlipReference &= StringResources.GetCachedString(1276641789) & rs.Value(StringResources.GetCachedString(1276868533))
                    Else
                        payment.SlipReference = String.Empty
                    End If
                    ' Follows the same rule as the slip reference: a positive number plus a second
                    ' column, or an empty string.
                    payment.CheckReference = CStr(Val(rs.Value(StringResources.GetCachedString(1276698142))))
                    If CDbl(payment.CheckReference) > 0 Then
                        payment.CheckReference &= StringResources.GetCachedString(1276641789) & rs.Value(StringResources.GetCachedString(1276615166))
                    Else
                        payment.CheckReference = String.Empty
                    End If
                    ' Always created, but it is filled only for settled receivables whose own flag
                    ' column is 0, and only when includeAdjustments is True.
                    payment.Adjustment = New AdjustmentRecord()
                    If includeAdjustments AndAlso payment.Kind = EntryKind.Receivable AndAlso payment.IsSettled AndAlso Val(rs.Value(StringResources.GetCachedString(1276615049))) = 0 Then
                        With payment.Adjustment
                            .IsCompleted = False
                            ' The party name is looked up by the payment's party id.
                            .PartyName = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276893536), StringResources.GetCachedString(1276646232), StringResources.GetCachedString(1277005263) & CStr(payment.PartyId), False)
                            .Notes = String.Empty
                            adjustmentRs = Nothing
                            ' The key is Val of the payment number, which keeps only its leading
                            ' digits. For example, 12/3 becomes 12.
                            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275709559) & CStr(Val(payment.Number)), adjustmentRs, String.Empty, True, String.Empty, False) > 0 Then
                                series = CStr(adjustmentRs.Value(StringResources.GetCachedString(1276514928)))
                                numberText = NORRARA.Numeros.ValExStr(CStr(adjustmentRs.Value(StringResources.GetCachedString(1276514844))), True)
                                ' The adjustment reuses the payment due date and its amount. The
                                ' amount is converted back to Double and rounded again to cents,
                                ' which removes binary noise left by the Single value.
                                .SettledOn = payment.DueDate
                                .Amount = Math.Round(CDbl(payment.Amount), 2)
                                .Kind = CType(Val(adjustmentRs.Value(StringResources.GetCachedString(1276352012))), EntryKind)
                                ' Only the Payable kind fills the remaining fields. Any other kind
                                ' leaves Paid, Balance, Fees, CFOP, the taxes and Status at their
                                ' defaults.
                                Select Case .Kind
                                    Case EntryKind.Payable
                                        inner = Nothing
                                        ' Paid and Balance are filled only when the query has rows
                                        ' and their date column equals the payment due date.
                                        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275709835) & series & StringResources.GetCachedString(1277079195) & numberText & StringResources.GetCachedString(1275709734), inner, String.Empty, True, String.Empty, False) > 0 AndAlso inner.ValueDate(StringResources.GetCachedString(1275709752)) = payment.DueDate Then
                                            .Paid = Math.Round(inner.ValueDouble(StringResources.GetCachedString(1275709707), 9), 2)
                                            ' Balance is a column minus the difference between
                                            ' another column and Paid, with each term rounded to
                                            ' cents, and negative results are clamped to 0. For
                                            ' example, 100 - (80 - 30) = 50, while 40 - (80 - 30)
                                            ' = -10 becomes 0.
                                            .Balance = Math.Round(Math.Round(inner.ValueDouble(StringResources.GetCachedString(1275709722), 9), 2) - (Math.Round(inner.ValueDouble(StringResources.GetCachedString(1276895490), 9), 2) - Math.Round(.Paid, 2)), 2)
                                            If .Balance < 0 Then
                                                .Balance = 0
                                            End If
                                        End If
                                        inner = Nothing
                                        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275709802) & series & StringResources.GetCachedString(1275713483) & numberText & StringResources.GetCachedString(1275713327), inner, String.Empty, True, String.Empty, False) > 0 Then
                                            .CFOP = CStr(inner.Value(StringResources.GetCachedString(1276712464)))
                                            installmentCount = CInt(Val(inner.Value(StringResources.GetCachedString(1277124328))))
                                            ' A payment whose number has an integer part of 1 or
                                            ' less counts as the first installment.
                                            isFirst = NORRARA.Numeros.ParteInteira(payment.Number) <= 1
                                            .Fees = 0
                                            ' Each fee column applies only when it is positive.
                                            ' When its flag is 1, the whole fee goes to the first
                                            ' installment only. Otherwise it is split evenly
                                            ' across installmentCount and rounded to cents, so a
                                            ' fee of 30 over 4 installments gives 7.5 each.
                                            If inner.ValueDouble(StringResources.GetCachedString(1276852153), 9) > 0 Then
                                                If Val(inner.Value(StringResources.GetCachedString(1277124535))) = 1 Then
                                                    If isFirst Then
                                                        .Fees += Math.Round(inner.ValueDouble(StringResources.GetCachedString(1276852153), 9), 2)
                                                    End If
                                                Else
                                                    .Fees += Math.Round(inner.ValueDouble(StringResources.GetCachedString(1276852153), 9) / installmentCount, 2)
                                                End If
                                            End If
                                            ' The second fee column follows the same
                                            ' first-installment-or-split rule and adds onto the
                                            ' same Fees total.
                                            If inner.ValueDouble(StringResources.GetCachedString(1277124122), 9) > 0 Then
                                                If Val(inner.Value(StringResources.GetCachedString(1277124484))) = 1 Then
                                                    If isFirst Then
                                                        .Fees += Math.Round(inner.ValueDouble(StringResources.GetCachedString(1277124122), 9), 2)
                                                    End If
                                                Else
                                                    .Fees += Math.Round(inner.ValueDouble(StringResources.GetCachedString(1277124122), 9) / installmentCount, 2)
                                                End If
                                            End If
                                            ' Bases and amounts are always zeroed here. Only the
                                            ' CST and rate values come from the row, with each CST
                                            ' padded by ImpZeros to width 2.
                                            .IcmsBase = 0
                                            .IcmsAmount = 0
                                            .IcmsCst = NORRARA.Formatacao.ImpZeros(CStr(inner.Value(StringResources.GetCachedString(1275713308))), 2, False, True, False)
                                            .IcmsRate = inner.ValueDouble(StringResources.GetCachedString(1277123671), 9)
                                            .PisBase = 0
                                            .PisAmount = 0
                                            .PisCst = NORRARA.Formatacao.ImpZeros(CStr(inner.Value(StringResources.GetCachedString(1275713390))), 2, False, True, False)
                                            .PisRate = inner.ValueDouble(StringResources.GetCachedString(1277124001), 9)
                                            ' Transfer, Refund and Sale each map to a fixed
                                            ' status. Any other output kind is decided by a
                                            ' Strings function, chosen by name at run time and
                                            ' applied to the series column, whose result is
                                            ' compared with a fixed value.
                                            Select Case CType(Val(inner.Value(StringResources.GetCachedString(1276394886))), OutputKind)
                                                Case OutputKind.Transfer
                                                    .Status = StringResources.GetCachedString(1276393550)
                                                Case OutputKind.Refund
                                                    .Status = StringResources.GetCachedString(1276393537)
                                                Case OutputKind.Sale
                                                    .Status = StringResources.GetCachedString(1276393592)
                                                Case Else
                                                    If NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276840543), New Object() {inner.Value(StringResources.GetCachedString(1276846295))}, Nothing, Nothing, Nothing) = StringResources.GetCachedString(1276842564) Then
                                                        .Status = StringResources.GetCachedString(1275713407)
                                                    Else
                                                        .Status = StringResources.GetCachedString(1277098514)
                                                    End If
                                            End Select
                                        End If
                                        inner = Nothing
                                End Select
                            End If
                            adjustmentRs = Nothing
                        End With
                    End If

                    ' PaymentRecord is a structure, so the stored element is a snapshot of payment
                    ' as it is at this point, including its Adjustment.
                    If payment.Kind = EntryKind.Receivable Then
                        If result.PaymentGroups.Receivables.Count() <= 0 Then
                            result.PaymentGroups.Receivables = New PaymentRecord(0) {}
                        Else
                            ReDim Preserve result.PaymentGroups.Receivables(result.PaymentGroups.Receivables.Count())
                        End If
                        result.PaymentGroups.Receivables(result.PaymentGroups.Receivables.Count() - 1) = payment
                    Else
                        If result.PaymentGroups.Payables.Count() <= 0 Then
                            result.PaymentGroups.Payables = New PaymentRecord(0) {}
                        Else
                            ReDim Preserve result.PaymentGroups.Payables(result.PaymentGroups.Payables.Count())
                        End If
                        result.PaymentGroups.Payables(result.PaymentGroups.Payables.Count() - 1) = payment
                    End If
                    RaiseEvent Finished()
                    rs.MoveNext()
                Loop
            End If
            rs = Nothing
            RaiseEvent Closed()
        End If

        RaiseEvent Status(StringResources.GetCachedString(1275713348))
        entries = New List(Of ItemEntry)
        ' Builds one entry per party that the result reports for the documents loaded above.
        For Each currentParty As FiscalTextWriter.Party In result.GetParties(True)
            entry = New ItemEntry()
            entry.Party = currentParty
            ' The party's address number becomes the entry's PartyId. The limit phase uses this id
            ' to avoid adding a party twice.
            entry.PartyId = currentParty.AddressNumber
            entry.IsCarrier = False
            ' A party is exempt when its looked-up flag equals 1 or when it is canceled. The Or
            ' here is not short-circuit, so the lookup runs even for canceled parties.
            entry.IsExempt = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276990778), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(currentParty.AddressNumber), False)) = 1 Or currentParty.IsCanceled
            ' Cancellation takes precedence over foreign status, so a canceled foreign party is
            ' reported as Exempt.
            If currentParty.IsCanceled Then
                entry.Kind = FiscalTextWriter.ReportKind.Exempt
            ElseIf currentParty.IsForeign Then
                entry.Kind = FiscalTextWriter.ReportKind.Foreign
            Else
                entry.Kind = FiscalTextWriter.ReportKind.Regular
            End If
            With entry.Party.Address
                ' The city code is resolved only when it is missing. The first lookup uses False
                ' as the third argument, and a second lookup with True runs only if the code is
                ' still missing and both ZipCode and City are non-blank.
                If .CityCode <= 0 Then
                    .CityCode = AppSession.Session.FieldValues.GetEnderecoService().GetCodigoIbgeByCidadeUf(.ZipCode, .City, False, String.Empty)
                    If .CityCode <= 0 And Trim(.ZipCode) <> String.Empty And Trim(.City) <> String.Empty Then
                        .CityCode = AppSession.Session.FieldValues.GetEnderecoService().GetCodigoIbgeByCidadeUf(.ZipCode, .City, True, String.Empty)
                    End If
                End If
            End With
            entries.Add(entry)
        Next

        For Each carrier As FiscalTextWriter.TransportInfo In result.GetCarriers(True)
            entry = New ItemEntry()
            carrierParty = New FiscalTextWriter.Party()
            ' Carrier data is copied into a Party so carriers can sit in the same entries list as
            ' real parties. They are marked with IsCarrier and keyed by carrier.Count.
            carrierParty.AddressNumber = carrier.Count
            carrierParty.Email = carrier.Document
            carrierParty.IsCompany = carrier.IsTrailer
            carrierParty.Name = carrier.Plate
            carrierParty.Complement = carrier.Route
            carrierParty.Fax = String.Empty
            carrierParty.Document = String.Empty
            carrierParty.Phone = String.Empty
            carrierParty.Cnae = String.Empty
            With carrierParty.Address
                .Street = carrier.Rntc
                .StateRegistration = String.Empty
                .Complement = String.Empty
                .Neighborhood = String.Empty
                ' An empty carrier value falls back to a session setting, so ZipCode and City
                ' always have something to resolve the city code from.
                .ZipCode = If(carrier.Rntrc = String.Empty, AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647716)), carrier.Rntrc)
                .City = If(carrier.City = String.Empty, AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743)), carrier.City)
                ' Unlike party entries, carriers always resolve the city code, with the same
                ' two-step fallback as for parties.
                .CityCode = AppSession.Session.FieldValues.GetEnderecoService().GetCodigoIbgeByCidadeUf(.ZipCode, .City, False, String.Empty)
                If .CityCode <= 0 And Trim(.ZipCode) <> String.Empty And Trim(.City) <> String.Empty Then
                    .CityCode = AppSession.Session.FieldValues.GetEnderecoService().GetCodigoIbgeByCidadeUf(.ZipCode, .City, True, String.Empty)
                End If
                .State = String.Empty
                .Country = StringResources.GetCachedString(1276651145)
                .CountryCode = 1058
                .Phone = String.Empty
            End With
            entry = New ItemEntry()
            entry.Party = carrierParty
            entry.PartyId = carrier.Count
            entry.IsCarrier = True
            ' Carriers are never exempt and are always reported with the Regular kind.
            entry.IsExempt = False
            entry.Kind = FiscalTextWriter.ReportKind.Regular
            entries.Add(entry)
        Next

        RaiseEvent Status(StringResources.GetCachedString(1275713373))
        result.ItemRecords = New InvoiceItemRecord() {}
        For Each reference As ItemReference In result.GetItemReferences()
            record = New InvoiceItemRecord()
            record.Code = reference.Code
            record.Entry = reference.Entry
            ' The chapter is the first two digits of the source padded to 8 characters, so a
            ' source of 84713012 gives chapter 84. A blank or whitespace-only source gives chapter
            ' 0.
            If String.IsNullOrWhiteSpace(reference.Entry.Product.Source) Then
                record.Chapter = 0
            Else
                record.Chapter = CInt(Val(Left(NORRARA.Formatacao.ImpZeros(reference.Entry.Product.Source, 8, False, True, False), 2)))
            End If
            ' The purpose of a referenced item always comes from the regime flag and the product
            ' number, even when product details load successfully below.
            record.Purpose = FiscalItemRules.ResolveItemPurpose(result.Header.IsRegularRegime, record.Entry.Product.Number)
            record.Origin = reference.Entry.Tax.Origin
            record.IcmsRate = reference.Entry.Values.IcmsRate
            record.IcmsCst = reference.Entry.Values.IcmsCst
            record.PisCst = reference.Entry.Values.PisCst
            record.CofinsCst = reference.Entry.Values.CofinsCst
            record.IpiCst = reference.Entry.Values.IpiCst
            record.Unit = reference.Entry.Product.Unit
            record.Order = reference.Entry.Product.Order
            ' The catalogue name is trimmed and upper-cased. When the lookup is blank, it falls
            ' back to the entry's own product name, formatted the same way.
            record.Name = UCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & record.Entry.Product.Number & StringResources.GetCachedString(1276645316), False)))
            If record.Name = String.Empty Then
                record.Name = UCase(Trim(reference.Entry.Product.Name))
            End If
            billing = New BillingItem()
            ' BaseValue is filled only when the product details load. Otherwise it stays 0.
            If AccountingRules.LoadProductDetails(billing, record.Entry.Product.Number, endDate, True, String.Empty) Then
                record.BaseValue = billing.BaseValue
            End If
            ' Ordinary item records never carry a limit. Minimum and Maximum come only from the
            ' limit phase.
            record.Limit = LimitKind.None
            ' The unit value that came with the document is replaced by the price the result
            ' chooses, using useAlternatePrice.
            record.Entry.Product.UnitValue = result.GetUnitValue(record.Entry.Product.Number, useAlternatePrice)
            If result.ItemRecords.Count() <= 0 Then
                result.ItemRecords = New InvoiceItemRecord(0) {}
            Else
                ReDim Preserve result.ItemRecords(result.ItemRecords.Count())
            End If
            result.ItemRecords(result.ItemRecords.Count() - 1) = record
        Next

        ' Adds products valid at the period end date that are not yet among the item records.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275712640) & AppSession.GetDatabase().CDataDB(CStr(endDate), True) & StringResources.GetCachedString(1275712959), rs, String.Empty, True, String.Empty, False) > 0 Then
            Do While Not rs.EOF
                found = False
                found = False
                ' A numeric helper, chosen by name at run time and applied to a column, decides
                ' whether the row counts. A result of 0 or less marks the row as found so it is
                ' skipped.
                If NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1275712871))}, Nothing, Nothing, Nothing) <= 0 Then
                    found = True
                Else
                    ' The comparison runs against ItemRecords as it grows during this loop, so a
                    ' product appearing twice in the query result is added only once.
                    For Each existing As InvoiceItemRecord In result.ItemRecords
                        If existing.Entry.Product.Number = rs.Value(StringResources.GetCachedString(1276644844)) Then
                            found = True
                            Exit For
                        End If
                    Next
                End If
                If Not found Then
                    extra = New InvoiceItemRecord()
                    extra.Code = CStr(rs.Value(StringResources.GetCachedString(1276644844)))
                    extra.Entry.Product.Number = extra.Code
                    extra.Entry.Product.IsFree = False
                    extra.Entry.Product.Ncm = CStr(rs.Value(StringResources.GetCachedString(1276650351)))
                    suffix = String.Empty
                    ' Only the part SplitCodeSuffix returns is stored as the source. The suffix it
                    ' writes back is discarded.
                    extra.Entry.Product.Source = AccountingRules.SplitCodeSuffix(CStr(rs.Value(StringResources.GetCachedString(1276842564))), suffix)
                    extra.Entry.Product.Name = CStr(rs.Value(StringResources.GetCachedString(1276843879)))
                    extra.Entry.Product.UnitValue = result.GetUnitValue(CStr(rs.Value(StringResources.GetCachedString(1276644844))), useAlternatePrice)
                    ' The raw column is compared with an empty string, not with whitespace. The
                    ' two-digit chapter rule is the same as for referenced items.
                    If rs.Value(StringResources.GetCachedString(1276842564)) = String.Empty Then
                        extra.Chapter = 0
                    Else
                        extra.Chapter = CInt(Val(Left(NORRARA.Formatacao.ImpZeros(CStr(rs.Value(StringResources.GetCachedString(1276842564))), 8, False, True, False), 2)))
                    End If
                    extra.Origin = 0
                    extra.IcmsRate = 0
                    ' Val normalises the CST text, so a value of 060 is stored as 60. COFINS and
                    ' IPI CSTs are a fixed value.
                    extra.IcmsCst = CStr(Val(rs.Value(StringResources.GetCachedString(1275712887))))
                    extra.PisCst = CStr(Val(rs.Value(StringResources.GetCachedString(1277124622))))
                    extra.CofinsCst = StringResources.GetCachedString(1276651315)
                    extra.IpiCst = StringResources.GetCachedString(1276651315)
                    extra.Name = CStr(rs.Value(StringResources.GetCachedString(1276843879)))
                    billing = New BillingItem()
                    ' When product details load, the purpose comes from them. Only when they fail
                    ' does it fall back to the regime rule used for referenced items.
                    If AccountingRules.LoadProductDetails(billing, extra.Entry.Product.Number, endDate, True, String.Empty) Then
                        extra.BaseValue = billing.BaseValue
                        extra.Purpose = billing.Purpose
                    Else
                        extra.Purpose = FiscalItemRules.ResolveItemPurpose(result.Header.IsRegularRegime, extra.Code)
                    End If
                    extra.Limit = LimitKind.None
                    If result.ItemRecords.Count() <= 0 Then
                        result.ItemRecords = New InvoiceItemRecord(0) {}
                    Else
                        ReDim Preserve result.ItemRecords(result.ItemRecords.Count())
                    End If
                    result.ItemRecords(result.ItemRecords.Count() - 1) = extra
                End If
                rs.MoveNext()
            Loop
        End If
        ' Cleared unconditionally, so rs is Nothing even when the query returned no rows.
        rs = Nothing

        RaiseEvent Status(StringResources.GetCachedString(1275712839))
        ' When limit control is off, ItemRecords keeps exactly the records built above, and no
        ' extra parties are looked up.
        If AppSession.Session.FeatureFlags.IsLimitControlEnabled() Then
            records = result.ItemRecords.ToList()
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275712178), rs, String.Empty, True, String.Empty, False) > 0 Then
                RaiseEvent Count(rs.RecordCount)
                Do While Not rs.EOF
                    billing = New BillingItem()
                    ' Rows are considered only when their product details load and contain at
                    ' least one part. The ranges then come from GroupByCode.
                    If AccountingRules.LoadProductDetails(billing, rs.ValueStr(StringResources.GetCachedString(1276964611)), endDate, True, String.Empty) AndAlso billing.Parts IsNot Nothing AndAlso billing.Parts.Length > 0 Then
                        For Each limit As Range In billing.GroupByCode()
                            ' A range with neither a positive minimum nor a positive maximum
                            ' produces no record.
                            If limit.Minimum > 0 OrElse limit.Maximum > 0 Then
                                limitRecord = New InvoiceItemRecord()
                                limitRecord.Code = billing.Code
                                limitRecord.Name = billing.Unit
                                ' Minimum wins when both are positive. For example, minimum 5 with
                                ' maximum 20 gives Limit = Minimum and BaseValue = 5, while
                                ' minimum 0 with maximum 20 gives Limit = Maximum and BaseValue =
                                ' 20.
                                limitRecord.Limit = If(limit.Minimum > 0, LimitKind.Minimum, LimitKind.Maximum)
                                limitRecord.BaseValue = If(limit.Minimum > 0, limit.Minimum, limit.Maximum)
                                ' The range count is used as the party id. A value of 0 or less
                                ' adds the record without looking up any party.
                                limitRecord.PartyId = limit.Count
                                suffix = String.Empty
                                source = AccountingRules.SplitCodeSuffix(rs.ValueStr(StringResources.GetCachedString(1275682764)), suffix)
                                ' The entry is built fresh from the reader row, so limit records
                                ' carry no tax values from any loaded document.
                                limitRecord.Entry = New FiscalTextWriter.ItemEntry With {.Product = New FiscalTextWriter.ProductInfo With {.Number = rs.ValueStr(StringResources.GetCachedString(1276964611)), .Ncm = rs.ValueStr(StringResources.GetCachedString(1276650195)), .Name = rs.ValueStr(StringResources.GetCachedString(1277014561)), .Source = source, .Code = rs.ValueStr(StringResources.GetCachedString(1276672033))}}
                                limitRecord.Origin = 0
                                limitRecord.IcmsRate = 0
                                limitRecord.IcmsCst = CStr(Val(rs.Value(StringResources.GetCachedString(1275712887))))
                                limitRecord.PisCst = CStr(Val(rs.Value(StringResources.GetCachedString(1277124622))))
                                limitRecord.CofinsCst = StringResources.GetCachedString(1276651315)
                                limitRecord.IpiCst = StringResources.GetCachedString(1276651315)
                                limitRecord.Order = rs.ValueStr(StringResources.GetCachedString(1277128690))
                                limitRecord.Unit = rs.ValueStr(StringResources.GetCachedString(1275712430))
                                limitRecord.Purpose = FiscalItemRules.ResolveItemPurpose(result.Header.IsRegularRegime, limitRecord.Code)
                                If rs.Value(StringResources.GetCachedString(1276842564)) = String.Empty Then
                                    limitRecord.Chapter = 0
                                Else
                                    limitRecord.Chapter = CInt(Val(Left(NORRARA.Formatacao.ImpZeros(CStr(rs.Value(StringResources.GetCachedString(1276842564))), 8, False, True, False), 2)))
                                End If
                                If limitRecord.PartyId > 0 Then
                                    missing = True
                                    ' The search includes carriers and parties from earlier
                                    ' phases, so any existing entry with the same id suppresses a
                                    ' new lookup.
                                    For Each known As ItemEntry In entries
                                        If known.PartyId = limitRecord.PartyId Then
                                            missing = False
                                            Exit For
                                        End If
                                    Next
                                    If missing Then
                                        newEntry = New ItemEntry()
                                        newEntry.PartyId = limitRecord.PartyId
                                        newEntry.IsCarrier = False
                                        newEntry.Party = New FiscalTextWriter.Party()
                                        ' The address comes from the client's principal location
                                        ' record, before the party query below runs.
                                        newEntry.Party.Address = AppSession.Session.FieldValues.GetEnderecoService().GetLocationData(EnderecoService.TipoEntidade.Cliente, newEntry.PartyId, EnderecoService.TipoRegistro.Principal)
                                        partyRs = Nothing
                                        ' When the party query returns no rows, the entry keeps
                                        ' only its address and id, IsExempt stays False, and Kind
                                        ' keeps its default value.
                                        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276161575) & CStr(limitRecord.PartyId), partyRs, String.Empty, True, String.Empty, False) > 0 Then
                                            newEntry.IsExempt = partyRs.ValueInteger(StringResources.GetCachedString(1275712437)) = 1
                                            If newEntry.IsExempt Then
                                                newEntry.Kind = FiscalTextWriter.ReportKind.Exempt
                                            Else
                                                newEntry.Kind = FiscalTextWriter.ReportKind.Regular
                                            End If
                                            With newEntry.Party
                                                .AddressNumber = newEntry.PartyId
                                                .Email = partyRs.ValueStr(StringResources.GetCachedString(1276649654))
                                                .IsCompany = partyRs.ValueInteger(StringResources.GetCachedString(1276893463)) = 1
                                                .Name = partyRs.ValueStr(StringResources.GetCachedString(1276893536))
                                                ' The complement is read from a different column
                                                ' depending on whether the party is a company.
                                                If .IsCompany Then
                                                    .Complement = partyRs.ValueStr(StringResources.GetCachedString(1275712391))
                                                Else
                                                    .Complement = partyRs.ValueStr(StringResources.GetCachedString(1276587506))
                                                End If
                                                .Fax = String.Empty
                                                .Document = String.Empty
                                                ' The phone is read as an integer and converted to
                                                ' text.
                                                .Phone = CStr(partyRs.ValueInteger(StringResources.GetCachedString(1275712403)))
                                                .Cnae = partyRs.ValueStr(StringResources.GetCachedString(1275712488))
                                            End With
                                        End If
                                        partyRs = Nothing
                                        ' Uses the same two-step city code fallback as the party
                                        ' entries built earlier.
                                        With newEntry.Party.Address
                                            If .CityCode <= 0 Then
                                                .CityCode = AppSession.Session.FieldValues.GetEnderecoService().GetCodigoIbgeByCidadeUf(.ZipCode, .City, False, String.Empty)
                                                If .CityCode <= 0 And Trim(.ZipCode) <> String.Empty And Trim(.City) <> String.Empty Then
                                                    .CityCode = AppSession.Session.FieldValues.GetEnderecoService().GetCodigoIbgeByCidadeUf(.ZipCode, .City, True, String.Empty)
                                                End If
                                            End If
                                        End With
                                        entries.Add(newEntry)
                                    End If
                                End If
                                ' Every qualifying range adds its own record, so one product can
                                ' contribute several limit records.
                                records.Add(limitRecord)
                            End If
                        Next
                    End If
                    ' Here the reader advances before Finished is raised, the reverse of the order
                    ' used in the other loops.
                    rs.MoveNext()
                    RaiseEvent Finished()
                Loop
                RaiseEvent Closed()
            End If
            rs = Nothing
            ' The list, including the appended limit records, replaces ItemRecords. This happens
            ' only when limit control is enabled.
            result.ItemRecords = records.ToArray()
        End If

        ' Entries is always assigned and may be empty. The list is then released.
        result.Entries = entries.ToArray()
        entries = Nothing

        RaiseEvent Status(StringResources.GetCachedString(1275712506))
        ' A CFOP entry with a blank description gets one from a lookup keyed by its CFOP. The With
        ' block on the array element updates it in place.
        result.CfopEntries = result.GetCfopEntries(True)
        For cfopIndex As Integer = 0 To result.CfopEntries.Length - 1
            With result.CfopEntries(cfopIndex)
                If .Description = String.Empty Then
                    .Description = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & .CFOP & StringResources.GetCachedString(1276979104), False)
                End If
            End With
        Next

        RaiseEvent Status(StringResources.GetCachedString(1276672514))
        result.ProductGroups = New ProductGroup() {}
        ' One group is created per product code the result returns, with its name looked up by
        ' that code.
        For Each productCode As String In result.GetProductCodes()
            newGroup = New ProductGroup()
            newGroup.Code = productCode
            newGroup.Name = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685091), StringResources.GetCachedString(1276648071) & productCode & StringResources.GetCachedString(1276645316), False)
            newGroup.Rates = New ProductRate() {}
            If result.ProductGroups.Count() <= 0 Then
                result.ProductGroups = New ProductGroup(0) {}
            Else
                ReDim Preserve result.ProductGroups(result.ProductGroups.Count())
            End If
            result.ProductGroups(result.ProductGroups.Count() - 1) = newGroup
        Next
        For groupIndex As Integer = 0 To result.ProductGroups.Count() - 1
            With result.ProductGroups(groupIndex)
                ' Rates is reset before pairing, so this loop alone defines each group's
                ' conversion list.
                .Rates = New ProductRate() {}
                For Each other As ProductGroup In result.ProductGroups
                    ' Each ordered pair of different codes is tried once, so n groups make up to n
                    ' * (n - 1) direct lookups. Groups with equal codes are never paired.
                    If .Code <> other.Code Then
                        rate = New ProductRate()
                        rate.TargetCode = other.Code
                        rate.Factor = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276965733), StringResources.GetCachedString(1276686825), StringResources.GetCachedString(1276965714) & .Code & StringResources.GetCachedString(1276965027) & other.Code & StringResources.GetCachedString(1275712454), False), NORRARA.Numeros.TiposNumerosValEx.Padrao)
                        ' When no direct factor exists, the reverse direction is read and
                        ' inverted. For example, a reverse factor of 4 gives 0.25, and a reverse
                        ' value of 0 stays 0.
                        If rate.Factor = 0 Then
                            rate.Factor = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276965733), StringResources.GetCachedString(1276686825), StringResources.GetCachedString(1275712473) & .Code & StringResources.GetCachedString(1276499737) & other.Code & StringResources.GetCachedString(1275712454), False), NORRARA.Numeros.TiposNumerosValEx.Padrao)
                            If rate.Factor <> 0 Then
                                rate.Factor = 1 / rate.Factor
                            End If
                        End If
                        ' Only positive factors are kept. A pair without any usable factor gets no
                        ' ProductRate.
                        If rate.Factor > 0 Then
                            If .Rates.Count() <= 0 Then
                                .Rates = New ProductRate(0) {}
                            Else
                                ReDim Preserve .Rates(.Rates.Count())
                            End If
                            .Rates(.Rates.Count() - 1) = rate
                        End If
                    End If
                Next
            End With
        Next

        ' The export arrays start empty, so callers see empty lists when export is disabled.
        result.Export = New ExportBundle With {.Statements = New MonthlyStatement() {}, .Batches = New InvoiceBatch() {}}
        If AppSession.Session.FeatureFlags.IsExportEnabled() Then
            RaiseEvent Status(StringResources.GetCachedString(1276669876))
            ' Batches of the period are read, each expanded into reports, releases and shipping
            ' rates by nested queries keyed by batch number and report title.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275712302) & AppSession.GetDatabase().CDataDB(CStr(endDate), True) & StringResources.GetCachedString(1275711722) & AppSession.GetDatabase().CDataDB(CStr(startDate), True), rs, String.Empty, True, String.Empty, False) > 0 Then
                Dim batches As New List(Of InvoiceBatch)
                Do While Not rs.EOF
                    Dim batch As InvoiceBatch = New InvoiceBatch()
                    batch.BatchNumber = rs.ValueInteger(StringResources.GetCachedString(1276650624))
                    batch.Responsible = CType(rs.ValueInteger(StringResources.GetCachedString(1276895543)), ItemKind)
                    batch.StartDate = rs.ValueDate(StringResources.GetCachedString(1275711697))
                    batch.EndDate = rs.ValueDate(StringResources.GetCachedString(1275711520))
                    Dim reports As New List(Of ReportData)
                    Dim reportRs As Recordset = Nothing
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275711539) & CStr(batch.BatchNumber), reportRs, String.Empty, True, String.Empty, False) > 0 Then
                        Do While Not reportRs.EOF
                            Dim report As ReportData = New ReportData()
                            report.Title = reportRs.ValueStr(StringResources.GetCachedString(1276978317))
                            report.Reference = reportRs.ValueStr(StringResources.GetCachedString(1276650195))
                            report.Notes = reportRs.ValueStr(StringResources.GetCachedString(1277014561))
                            report.Amount = reportRs.ValueDouble(StringResources.GetCachedString(1276680119), 9)
                            report.Groups = New ReleaseInfo() {}
                            report.Entries = New ShippingRate() {}
                            Dim releaseRs As Recordset = Nothing
                            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275711594) & CStr(batch.BatchNumber) & StringResources.GetCachedString(1277079279) & report.Title & StringResources.GetCachedString(1275711914) & AppSession.GetDatabase().CDataDB(CStr(endDate), True) & StringResources.GetCachedString(1275711900) & AppSession.GetDatabase().CDataDB(CStr(startDate), True), releaseRs, String.Empty, True, String.Empty, False) > 0 Then
                                Dim releases As New List(Of ReleaseInfo)
                                Do While Not releaseRs.EOF
                                    Dim release As ReleaseInfo = New ReleaseInfo()
                                    release.Label = releaseRs.ValueStr(StringResources.GetCachedString(1276978317))
                                    release.Date = releaseRs.ValueStr(StringResources.GetCachedString(1275711697))
                                    release.Version = releaseRs.ValueStr(StringResources.GetCachedString(1275711520))
                                    Dim rates As New List(Of ShippingRate)
                                    Dim rateRs As Recordset = Nothing
                                    ' This query text uses only the batch number, the report title
                                    ' and the period dates, so every release of one report
                                    ' receives rates from the same query.
                                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275711952) & CStr(batch.BatchNumber) & StringResources.GetCachedString(1275715249) & report.Title & StringResources.GetCachedString(1275715230) & AppSession.GetDatabase().CDataDB(CStr(endDate), True) & StringResources.GetCachedString(1275715274) & AppSession.GetDatabase().CDataDB(CStr(startDate), True), rateRs, String.Empty, True, String.Empty, False) > 0 Then
                                        Do While Not rateRs.EOF
                                            ' Rows whose flag column equals 1 are left out of the
                                            ' rates.
                                            If rateRs.ValueInteger(StringResources.GetCachedString(1276845635)) <> 1 Then
                                                Dim shipping As ShippingRate = New ShippingRate()
                                                shipping.Carrier = rateRs.ValueStr(StringResources.GetCachedString(1276139470))
                                                shipping.Service = rateRs.ValueStr(StringResources.GetCachedString(1276650195))
                                                shipping.Region = rateRs.ValueStr(StringResources.GetCachedString(1277014561))
                                                shipping.Cost = rateRs.ValueDouble(StringResources.GetCachedString(1276680119), 9)
                                                rates.Add(shipping)
                                            End If
                                            rateRs.MoveNext()
                                        Loop
                                    End If
                                    release.Items = rates.ToArray()
                                    rates = Nothing
                                    rateRs = Nothing
                                    releases.Add(release)
                                    releaseRs.MoveNext()
                                Loop
                                report.Groups = releases.ToArray()
                                releases = Nothing
                                releaseRs = Nothing
                            End If
                            Dim extraRs As Recordset = Nothing
                            ' A second, title-only query fills the report's own Entries, applying
                            ' the same rule of skipping flag 1.
                            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275715120) & report.Title & StringResources.GetCachedString(1275715472), extraRs, String.Empty, True, String.Empty, False) > 0 Then
                                Dim shippingRates As New List(Of ShippingRate)
                                Do While Not extraRs.EOF
                                    If extraRs.ValueInteger(StringResources.GetCachedString(1276845635)) <> 1 Then
                                        Dim shippingRate As ShippingRate = New ShippingRate()
                                        shippingRate.Carrier = extraRs.ValueStr(StringResources.GetCachedString(1276139470))
                                        shippingRate.Service = extraRs.ValueStr(StringResources.GetCachedString(1276650195))
                                        shippingRate.Region = extraRs.ValueStr(StringResources.GetCachedString(1277014561))
                                        shippingRate.Cost = extraRs.ValueDouble(StringResources.GetCachedString(1276680119), 9)
                                        shippingRates.Add(shippingRate)
                                    End If
                                    extraRs.MoveNext()
                                Loop
                                report.Entries = shippingRates.ToArray()
                                shippingRates = Nothing
                                extraRs = Nothing
                            End If
                            reports.Add(report)
                            reportRs.MoveNext()
                        Loop
                        reportRs = Nothing
                    End If
                    batch.Items = reports.ToArray()
                    reports = Nothing
                    batches.Add(batch)
                    rs.MoveNext()
                Loop
                result.Export.Batches = batches.ToArray()
                batches = Nothing
            End If
            rs = Nothing

            RaiseEvent Status(StringResources.GetCachedString(1275715582))
            Dim cfopCodes As New List(Of String)
            ' Four fixed CFOP codes seed the list. The query adds further codes only if they are
            ' not already present.
            cfopCodes.Add(StringResources.GetCachedString(1275715374))
            cfopCodes.Add(StringResources.GetCachedString(1275715381))
            cfopCodes.Add(StringResources.GetCachedString(1275715328))
            cfopCodes.Add(StringResources.GetCachedString(1275715343))
            Dim codeRs As Recordset = Nothing
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275715354), codeRs, String.Empty, True, String.Empty, False) > 0 Then
                Do While Not codeRs.EOF
                    If Not cfopCodes.Contains(codeRs.ValueStr(StringResources.GetCachedString(1276964611))) Then
                        cfopCodes.Add(codeRs.ValueStr(StringResources.GetCachedString(1276964611)))
                    End If
                    codeRs.MoveNext()
                Loop
                codeRs = Nothing
            End If
            Dim statements As New List(Of MonthlyStatement)
            ' Only incoming lines are scanned, so with includeInbound False no statements are
            ' produced. Each entry whose CFOP is in the list yields one statement.
            For Each productLine As InvoiceLine In result.ProductSetData.Lines
                For Each item As FiscalTextWriter.ItemEntry In productLine.Record.Entries
                    If cfopCodes.Contains(item.Product.CFOP) Then
                        Dim statement As MonthlyStatement = New MonthlyStatement()
                        statement.Title = item.Product.Number
                        statement.Date = productLine.Record.Header.IssueDate
                        ' The statement total is the entry's product quantity, not a monetary
                        ' amount, and Items is always empty.
                        statement.Total = item.Product.Quantity
                        statement.Items = New StatementLine() {}
                        statements.Add(statement)
                    End If
                Next
            Next
            cfopCodes = Nothing
            result.Export.Statements = statements.ToArray()
            statements = Nothing
        End If

        RaiseEvent Status(StringResources.GetCachedString(1275715404))
        ' This final Closed follows the last Status and precedes Completed, which is raised once
        ' just before the result is returned.
        RaiseEvent Closed()
        RaiseEvent Completed()
        Return result
    End Function

    ''' <summary>
    ''' Looks up an item description by series, number, sender address number and 1-based position.
    ''' Index 0 is therefore queried as position 1. The document is read but not changed.
    ''' </summary>
    Public Function ResolveItemDescription(ByRef invoiceDocument As FiscalTextWriter.Document, ByVal index As Integer) As String
        Dim value As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276747440), StringResources.GetCachedString(1276870961) & invoiceDocument.Header.Series & StringResources.GetCachedString(1276870915) & CStr(invoiceDocument.Header.Number) & StringResources.GetCachedString(1277052218) & CStr(invoiceDocument.Sender.AddressNumber) & StringResources.GetCachedString(1276989803) & CStr(index + 1), False)
        If value <> String.Empty Then
            Return value
        End If
        ' A blank lookup keeps the entry's current product number, so BuildInvoiceData only
        ' rewrites entries that have a stored description.
        Return invoiceDocument.Entries(index).Product.Number
    End Function

    ''' <summary>
    ''' Turns a referenced document, given by key, series and number, into a TaxSummary and appends
    ''' it to summaries. It fills in any missing series, number and party from the key, then loads
    ''' the document through checker to copy its model, direction, sender and issue date.
    ''' </summary>
    Public Sub AppendCfopSummary(ByRef summaries As TaxSummary(), ByRef checker As AccessChecker2, ByVal isOutgoing As Boolean, ByVal key As String, ByVal series As String, ByVal number As Integer)
        Dim summary As TaxSummary
        summary = New TaxSummary()
        Dim ourNumber As String = String.Empty
        Dim barcodeType As String = String.Empty
        Dim loadedDocument As FiscalTextWriter.Document

        If Not String.IsNullOrWhiteSpace(key) Then
            ' The key is parsed only when the series is blank or the number is not positive. When
            ' both are supplied, no parsing happens and ourNumber stays empty.
            If String.IsNullOrWhiteSpace(series) OrElse number <= 0 Then
                Dim barcode As New BoletoBarcode()
                Dim parsedSeries As String = String.Empty
                barcode.ParseSlip(key, parsedSeries, number)
                ' A series passed by the caller is never overwritten by the parsed series.
                If String.IsNullOrWhiteSpace(series) Then
                    series = parsedSeries
                End If
                barcodeType = CStr(barcode.GetBarcodeType(key))
                ourNumber = barcode.GetOurNumber(key)
            End If
        End If

        ' Nothing is filled unless there is a non-blank key or a positive number. An empty summary
        ' then fails the append test at the end.
        If Trim(key) <> String.Empty OrElse number > 0 Then
            summary.Key = key
            summary.Series = series
            summary.Number = number
            summary.HasKey = Trim(key) <> String.Empty
            ' The series-based load is chosen when no ourNumber was found or it equals a session
            ' setting. Otherwise the party-based load is used.
            summary.UsesSeries = String.IsNullOrWhiteSpace(ourNumber) OrElse ourNumber = AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276893536))
            ' The series and number are first looked up by key in one table. If either is still
            ' missing, a second table supplies them along with the party id.
            If summary.HasKey Then
                If summary.Series = String.Empty Then
                    summary.Series = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276383705) & key & StringResources.GetCachedString(1276645316), False)
                End If
                If summary.Number <= 0 Then
                    summary.Number = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276383705) & key & StringResources.GetCachedString(1276645316), False)))
                End If
                If summary.Series = String.Empty Or summary.Number <= 0 Then
                    If summary.Series = String.Empty Then
                        summary.Series = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276383705) & key & StringResources.GetCachedString(1276645316), False)
                    End If
                    If summary.Number <= 0 Then
                        summary.Number = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276383705) & key & StringResources.GetCachedString(1276645316), False)))
                    End If
                    summary.PartyId = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276383705) & key & StringResources.GetCachedString(1276645316), False)))
                    ' Once the second table is used, the load below switches to the party-based
                    ' overload.
                    summary.UsesSeries = False
                End If
            End If
            ' When no party has been found yet, ourNumber is tried as a last lookup key.
            If summary.PartyId <= 0 AndAlso Not String.IsNullOrWhiteSpace(ourNumber) Then
                summary.PartyId = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964611), StringResources.GetCachedString(1276646232), StringResources.GetCachedString(1276117120) & ourNumber & StringResources.GetCachedString(1276645316), False)))
            End If
            loadedDocument = New FiscalTextWriter.Document()
            ' The document is loaded only when a series and a positive number are known. Otherwise
            ' a new, empty Document supplies the fields read below.
            If summary.Series <> String.Empty AndAlso summary.Number > 0 Then
                Dim message As String = String.Empty
                If summary.UsesSeries Then
                    ' If a numeric series fails to load, the load is retried with its Val form.
                    ' For example, series 001 is retried as 1.
                    If Not checker.LoadDocument(summary.Series, summary.Number, loadedDocument, message, True, False) AndAlso IsNumeric(summary.Series) Then
                        checker.LoadDocument(CStr(Val(summary.Series)), summary.Number, loadedDocument, message, True, False)
                    End If
                ElseIf Not checker.LoadDocument(summary.PartyId, summary.Series, summary.Number, loadedDocument, message, False) AndAlso IsNumeric(summary.Series) Then
                    checker.LoadDocument(summary.PartyId, CStr(Val(summary.Series)), summary.Number, loadedDocument, message, False)
                End If
            End If
            ' A barcode type, when present, sets the model in its Val-normalised form. Otherwise
            ' the model comes from the loaded document.
            If String.IsNullOrWhiteSpace(barcodeType) Then
                summary.Model = CStr(loadedDocument.Header.Model)
            Else
                summary.Model = CStr(Val(barcodeType))
            End If
            summary.IsInbound = loadedDocument.Header.IsInbound
            ' The loaded document's sender is the last fallback for the party id.
            If summary.PartyId <= 0 Then
                summary.PartyId = loadedDocument.Sender.AddressNumber
            End If
            summary.IssueDate = loadedDocument.Header.IssueDate
        End If

        ' And binds tighter than Or, so the summary is appended when it has a key, or when it has
        ' both a series and a positive number.
        If summary.Key <> String.Empty Or summary.Series <> String.Empty And summary.Number > 0 Then
            ' A Nothing array becomes empty first, so the one-slot growth below also works on the
            ' first call.
            If summaries Is Nothing Then
                summaries = New TaxSummary() {}
            End If
            If summaries.Count() <= 0 Then
                summaries = New TaxSummary(0) {}
            Else
                ReDim Preserve summaries(summaries.Count())
            End If
            summaries(summaries.Count() - 1) = summary
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Holds the outgoing document lines and offers membership tests over them. The text searches
    ''' can leave out filtered lines.
    ''' </summary>
    Public Structure InvoiceItemSet
        Public Lines As InvoiceLine()

        ''' <summary>
        ''' Returns False for 0 or negative codes. Otherwise it matches the code against each line's
        ''' sender, receiver, transport count and summary party ids, and stops at the first hit.
        ''' </summary>
        Public Function ContainsItemCode(ByVal code As Integer) As Boolean
            If code <= 0 Then
                Return False
            Else
                Dim partyIds As Integer()
                For Each line As InvoiceLine In Lines
                    If line.Record.Sender.AddressNumber = code OrElse line.Record.TransportInfo.Count = code OrElse line.Record.Receiver.AddressNumber = code Then
                        Return True
                    End If
                    If line.Summaries IsNot Nothing Then
                        partyIds = line.Summaries.Select(Function(summary) summary.PartyId).ToArray()
                        If partyIds IsNot Nothing AndAlso partyIds.Length > 0 AndAlso partyIds.Contains(code) Then
                            Return True
                        End If
                        partyIds = Nothing
                    End If
                Next
                Return False
            End If
        End Function

        ''' <summary>
        ''' Skips a line only when skipFiltered is True, the line's model kind is Nfce and the line
        ''' is filtered. Matching on the product number ignores case, and blank text returns False.
        ''' </summary>
        Public Function ContainsProductName(ByVal text As String, ByVal skipFiltered As Boolean) As Boolean
            text = Trim(text)
            If text = String.Empty Then
                Return False
            Else
                For Each line As InvoiceLine In Lines
                    If Not skipFiltered OrElse line.Record.GetModelKind() <> DocumentKind2.Nfce OrElse Not line.IsFiltered Then
                        For Each item As FiscalTextWriter.ItemEntry In line.Record.Entries
                            If UCase(item.Product.Number) = UCase(text) Then
                                Return True
                            End If
                        Next
                    End If
                Next
                Return False
            End If
        End Function

        ''' <summary>
        ''' Follows the same skip rule and case-insensitive comparison as ContainsProductName, but
        ''' tests each entry's CFOP.
        ''' </summary>
        Public Function ContainsCfop(ByVal text As String, ByVal skipFiltered As Boolean) As Boolean
            text = Trim(text)
            If text = String.Empty Then
                Return False
            Else
                For Each line As InvoiceLine In Lines
                    If Not skipFiltered OrElse line.Record.GetModelKind() <> DocumentKind2.Nfce OrElse Not line.IsFiltered Then
                        For Each item As FiscalTextWriter.ItemEntry In line.Record.Entries
                            If UCase(item.Product.CFOP) = UCase(text) Then
                                Return True
                            End If
                        Next
                    End If
                Next
                Return False
            End If
        End Function

        ''' <summary>
        ''' Follows the same skip rule and case-insensitive comparison, but tests each entry's
        ''' product name.
        ''' </summary>
        Public Function ContainsDescription(ByVal text As String, ByVal skipFiltered As Boolean) As Boolean
            text = Trim(text)
            If text = String.Empty Then
                Return False
            Else
                For Each line As InvoiceLine In Lines
                    If Not skipFiltered OrElse line.Record.GetModelKind() <> DocumentKind2.Nfce OrElse Not line.IsFiltered Then
                        For Each item As FiscalTextWriter.ItemEntry In line.Record.Entries
                            If UCase(item.Product.Name) = UCase(text) Then
                                Return True
                            End If
                        Next
                    End If
                Next
                Return False
            End If
        End Function
    End Structure

    ''' <summary>
    ''' A value type, so copies share the Installments list and Summaries array references but not
    ''' the simple fields.
    ''' </summary>
    Public Structure InvoiceLine
        Public IsFiltered As Boolean
        Public Record As FiscalTextWriter.Document
        ''' <summary>
        ''' Stays Nothing until AppendCfopSummary appends the first summary for this line.
        ''' </summary>
        Public Summaries As TaxSummary()
        ''' <summary>
        ''' Filled only for outgoing lines. Incoming lines keep zeros.
        ''' </summary>
        Public TaxTotals As TaxTotals
        Public Installments As List(Of PaymentInstallment)

        ''' <summary>
        ''' Matches ProductCode ignoring case with invariant rules and returns the first match. When
        ''' nothing matches, it returns a default installment, whose Number of 0 makes HasLabel
        ''' False.
        ''' </summary>
        Public Function FindInstallmentByNumber(ByVal productCode As String) As PaymentInstallment
            For Each installment As PaymentInstallment In Installments
                If productCode.Equals(installment.ProductCode, StringComparison.InvariantCultureIgnoreCase) Then
                    Return installment
                End If
            Next
            Return New PaymentInstallment()
        End Function

        Public Function GetDistinctCfops() As String()
            Return Record.Entries.Select(Function(item) item.Product.CFOP).Distinct().ToArray()
        End Function

        ''' <summary>
        ''' An entry array that is Nothing yields an empty result instead of a query.
        ''' </summary>
        Public Function GetDistinctDescriptions() As String()
            If Record.Entries Is Nothing Then
                Return New String() {}
            Else
                Return Record.Entries.Select(Function(item) item.Product.Name).Distinct().ToArray()
            End If
        End Function

        Public Function GetDistinctProductNames() As String()
            Return Record.Entries.Select(Function(item) item.Product.Number).Distinct().ToArray()
        End Function

        ''' <summary>
        ''' Builds one CfopTotal per distinct combination of CFOP, CST and rate. byPis selects the
        ''' PIS pair, otherwise the ICMS pair is used. Distinct relies on Triple's own equality.
        ''' With no entries, UBound is -1, so the array is empty and the loop does not run.
        ''' </summary>
        Public Function BuildCfopTotals(ByVal byPis As Boolean) As CfopTotal()
            Dim index As Integer
            Dim values As Object
            Dim cfopTotals As CfopTotal()
            If Record.Entries Is Nothing Then
                Return New CfopTotal() {}
            Else
                cfopTotals = New CfopTotal() {}
                If byPis Then
                    values = Record.Entries.Select(Function(item) New Triple(Of String, String, Double)(item.Product.CFOP, item.Values.PisCst, item.Values.PisRate)).Distinct().ToArray()
                Else
                    values = Record.Entries.Select(Function(item) New Triple(Of String, String, Double)(item.Product.CFOP, item.Values.IcmsCst, item.Values.IcmsRate)).Distinct().ToArray()
                End If
                cfopTotals = New CfopTotal(UBound(values)) {}
                For index = 0 To UBound(values)
                    With cfopTotals(index)
                        ' values is typed as Object, so each triple's members are read by name at
                        ' run time through CallByName.
                        .CFOP = CStr(CallByName(values(index), StringResources.GetCachedString(1276712464), CallType.Get))
                        .Cst = CStr(CallByName(values(index), StringResources.GetCachedString(1277130739), CallType.Get))
                        .Percent = CDbl(CallByName(values(index), StringResources.GetCachedString(1275711329), CallType.Get))
                    End With
                Next
                Return cfopTotals
            End If
        End Function

        Public Function BuildLineTotal(ByVal cfop As String, ByVal cst As String, ByVal rate As Double, ByVal byPis As Boolean) As CfopTotal
            Dim item As FiscalTextWriter.ItemEntry
            Dim total As CfopTotal
            Dim isFirstCfop As Boolean = False
            ' Marks whether the requested CFOP is the one on the first entry. Only that group
            ' receives the document-level amounts.
            If Record.Entries.Count() > 0 AndAlso Record.Entries(0).Product.CFOP = cfop Then
                isFirstCfop = True
            End If
            Dim items As List(Of FiscalTextWriter.ItemEntry)
            ' A blank CST or a negative rate selects every entry of the CFOP. Otherwise the
            ' entries must match the CST and rate of the chosen tax.
            If cst = String.Empty Or rate < 0 Then
                items = Record.Entries.Select(Function(entry) entry).Where(Function(entry) entry.Product.CFOP = cfop).ToList()
            ElseIf byPis Then
                items = Record.Entries.Select(Function(entry) entry).Where(Function(entry) entry.Product.CFOP = cfop And entry.Values.PisCst = cst And entry.Values.PisRate = rate).ToList()
            Else
                items = Record.Entries.Select(Function(entry) entry).Where(Function(entry) entry.Product.CFOP = cfop And entry.Values.IcmsCst = cst And entry.Values.IcmsRate = rate).ToList()
            End If

            total = New CfopTotal()
            total.CFOP = cfop
            total.Cst = cst
            total.Percent = rate
            For Each item In items
                total.Totals.InsuranceTotal += item.Product.Surcharge
                total.Totals.OtherTotal += item.Product.PisRate
                total.Totals.DiscountTotal += item.Product.IcmsRate
                total.Totals.FreightTotal += item.Product.IpiRate
                total.Totals.AdditionalTotal += item.Additional.Amount
                ' The discount counts as a free amount for free products and as ChangeTotal
                ' otherwise. In both cases it also goes into the summary discount and PaidTotal.
                If item.Product.IsFree Then
                    total.Totals.Services.FreeAmount += item.Product.Discount
                Else
                    total.Totals.ChangeTotal += item.Product.Discount
                End If
                total.Totals.PaidTotal += item.Product.Discount + item.Values.Amount + item.Values.StAmount + (item.Product.PisRate + item.Product.IcmsRate + item.Product.IpiRate) - item.Product.Surcharge
                total.Totals.Summary.IcmsBase += item.Values.IcmsBase
                total.Totals.Summary.IcmsAmount += item.Values.IcmsAmount
                total.Totals.Summary.StBase += item.Values.StBase
                total.Totals.Summary.StAmount += item.Values.StAmount
                total.Totals.Summary.Discount += item.Product.Discount
                total.Totals.ProductTotal += item.Values.ProductAmount
                total.Totals.ServiceTotal += item.Values.ServiceAmount
                total.Totals.Reform.BaseAmount += item.Values.BaseAmount
                total.Totals.Reform.Amount += item.Values.Amount
                total.Totals.Services.IssAmount += item.Values.IssAmount
                total.Totals.Services.IssBase += item.Values.IssBase
                total.Totals.Services.IssRetained += item.Values.IssRetained
                ' The document's federal and state tax totals are added once for each selected
                ' entry, and only in the group of the first entry's CFOP.
                If isFirstCfop Then
                    total.Totals.Amounts.FederalTax += Record.Totals.Amounts.FederalTax
                    total.Totals.Amounts.StateTax += Record.Totals.Amounts.StateTax
                End If
            Next
            If isFirstCfop Then
                ' Document-level totals not carried by any entry of the group are added to
                ' PaidTotal once, in the first CFOP's group only. For example, entries with 0
                ' against a document value of 15 add 15.
                If total.Totals.OtherTotal <= 0 And Record.Totals.OtherTotal > 0 Then
                    total.Totals.PaidTotal += Record.Totals.OtherTotal
                End If
                If total.Totals.DiscountTotal <= 0 And Record.Totals.DiscountTotal > 0 Then
                    total.Totals.PaidTotal += Record.Totals.DiscountTotal
                End If
                If total.Totals.FreightTotal <= 0 And Record.Totals.FreightTotal > 0 Then
                    total.Totals.PaidTotal += Record.Totals.FreightTotal
                End If
            End If
            Return total
        End Function
    End Structure

    Partial Public Structure InvoiceData
        Public PeriodStart As Date
        Public PeriodEnd As Date
        Public Header As InvoiceHeader
        ''' <summary>
        ''' Outgoing document lines from the first query phase.
        ''' </summary>
        Public ItemSet As InvoiceItemSet
        ''' <summary>
        ''' Incoming document lines. This array is empty when includeInbound is False.
        ''' </summary>
        Public ProductSetData As ProductSet
        Public PaymentGroups As ItemGroups
        Public Export As ExportBundle
        Public ProductGroups As ProductGroup()
        ''' <summary>
        ''' Parties, carriers and parties reached only through limit records, with at most one
        ''' limit-added entry per party id.
        ''' </summary>
        Public Entries As ItemEntry()
        ''' <summary>
        ''' Records from document references, extra products and, when limit control is on, limit
        ''' records. They are told apart by Limit.
        ''' </summary>
        Public ItemRecords As InvoiceItemRecord()
        Public CfopEntries As CfopEntry()
    End Structure

    ''' <summary>
    ''' Holds the incoming lines. Unlike InvoiceItemSet, its text searches never skip filtered
    ''' lines.
    ''' </summary>
    Public Structure ProductSet
        Public Lines As InvoiceLine()

        ''' <summary>
        ''' Uses the same matching as InvoiceItemSet.ContainsItemCode: sender, receiver, transport
        ''' count or summary party ids, with non-positive codes returning False.
        ''' </summary>
        Public Function ContainsCode(ByVal code As Integer) As Boolean
            If code <= 0 Then
                Return False
            Else
                Dim partyIds As Integer()
                For Each line As InvoiceLine In Lines
                    If line.Record.Sender.AddressNumber = code OrElse line.Record.TransportInfo.Count = code OrElse line.Record.Receiver.AddressNumber = code Then
                        Return True
                    End If
                    If line.Summaries IsNot Nothing Then
                        partyIds = line.Summaries.Select(Function(summary) summary.PartyId).ToArray()
                        If partyIds IsNot Nothing AndAlso partyIds.Length > 0 AndAlso partyIds.Contains(code) Then
                            Return True
                        End If
                        partyIds = Nothing
                    End If
                Next
                Return False
            End If
        End Function

        ''' <summary>
        ''' Compares product numbers ignoring case across every line. Blank text returns False.
        ''' </summary>
        Public Function ContainsProductNameInSet(ByVal text As String) As Boolean
            text = Trim(text)
            If text = String.Empty Then
                Return False
            Else
                For Each line As InvoiceLine In Lines
                    For Each item As FiscalTextWriter.ItemEntry In line.Record.Entries
                        If UCase(item.Product.Number) = UCase(text) Then
                            Return True
                        End If
                    Next
                Next
                Return False
            End If
        End Function

        ''' <summary>
        ''' Compares CFOPs ignoring case across every line. Blank text returns False.
        ''' </summary>
        Public Function ContainsCfopInSet(ByVal text As String) As Boolean
            text = Trim(text)
            If text = String.Empty Then
                Return False
            Else
                For Each line As InvoiceLine In Lines
                    For Each item As FiscalTextWriter.ItemEntry In line.Record.Entries
                        If UCase(item.Product.CFOP) = UCase(text) Then
                            Return True
                        End If
                    Next
                Next
                Return False
            End If
        End Function

        ''' <summary>
        ''' Compares product names ignoring case across every line. Blank text returns False.
        ''' </summary>
        Public Function ContainsDescriptionInSet(ByVal text As String) As Boolean
            text = Trim(text)
            If text = String.Empty Then
                Return False
            Else
                For Each line As InvoiceLine In Lines
                    For Each item As FiscalTextWriter.ItemEntry In line.Record.Entries
                        If UCase(item.Product.Name) = UCase(text) Then
                            Return True
                        End If
                    Next
                Next
                Return False
            End If
        End Function
    End Structure

    ''' <summary>
    ''' One per outgoing entry. Fields other than ProductCode are filled only when the entry passed
    ''' the ST or CST test and the product query returned rows.
    ''' </summary>
    Public Structure PaymentInstallment
        Public ProductCode As String
        Public Number As Integer
        Public Label As String
        Public CfopCode As String
        Public DueDate As Date
        Public Days As Integer
        Public Amount As Double
        Public Rate As Double
        Public Ratio As Double

        ''' <summary>
        ''' A default installment returns False, which is also what a failed FindInstallmentByNumber
        ''' search yields.
        ''' </summary>
        Public Function HasLabel() As Boolean
            Return Number > 0 AndAlso Trim(Label) <> String.Empty
        End Function
    End Structure

    ''' <summary>Informa que um bloco menor de um progresso geral foi concluído</summary>
    Public Delegate Sub ClosedHandler()

    ''' <summary>
    ''' Raised once, after the final Closed, just before BuildInvoiceData returns.
    ''' </summary>
    Public Delegate Sub CompletedHandler()

    ''' <summary>
    ''' Produced by BuildCfopTotals and BuildLineTotal. Percent holds the rate of whichever tax
    ''' byPis selected.
    ''' </summary>
    Public Structure CfopTotal
        Public CFOP As String
        Public Label As String
        Public Totals As FiscalTextWriter.Totals
        Public Cst As String
        Public Percent As Double
    End Structure

    Public Structure CarrierInfo
        Public Name As String
        Public Document As String
    End Structure

    ''' <summary>
    ''' Filled from session settings at the start of BuildInvoiceData, before any query runs.
    ''' </summary>
    Public Structure InvoiceHeader
        Public IsForeign As Boolean
        Public TradeName As String
        Public Document As String
        Public CompanyName As String
        Public DocumentDigits As String
        Public StateRegistration As String
        Public State As String
        Public MunicipalRegistration As String
        Public Phone As String
        Public Fax As String
        Public Email As String
        Public Website As String
        Public Cnae As String
        Public IsRegularRegime As Boolean
        Public Address As FiscalTextWriter.Address
        Public Carrier As CarrierInfo
    End Structure

    ''' <summary>
    ''' Receivables hold payments of the Receivable kind. Payables hold every other kind.
    ''' </summary>
    Public Structure ItemGroups
        Public Payables As PaymentRecord()
        Public Receivables As PaymentRecord()
    End Structure

    Public Structure CfopEntry
        Public CFOP As String
        Public Description As String
    End Structure

    ''' <summary>
    ''' PartyId and a Limit other than None are set only on records created in the limit phase.
    ''' </summary>
    Public Structure InvoiceItemRecord
        Public Entry As FiscalTextWriter.ItemEntry
        Public Code As String
        Public Chapter As Integer
        Public Origin As Integer
        Public IcmsRate As Double
        Public IcmsCst As String
        Public PisCst As String
        Public CofinsCst As String
        Public IpiCst As String
        Public Name As String
        Public Purpose As Quadatro.Recursos.Faturamento.TipoItemFinalidade
        Public BaseValue As Double
        Public Unit As String
        Public Order As String
        Public Limit As LimitKind
        Public PartyId As Integer
    End Structure

    Public Structure ItemReference
        Public Entry As FiscalTextWriter.ItemEntry
        Public Code As String
    End Structure

    ''' <summary>
    ''' PartyId is the party's address number, or the count for carriers, and is the key used to
    ''' avoid duplicate parties.
    ''' </summary>
    Public Structure ItemEntry
        Public PartyId As Integer
        Public IsCarrier As Boolean
        Public IsExempt As Boolean
        Public Kind As FiscalTextWriter.ReportKind
        Public Party As FiscalTextWriter.Party
    End Structure

    Public Structure TotalsSummary
        Public Description As String
        Public BaseAmount As Double
        Public TaxAmount As Double
        Public ExemptAmount As Double
        Public OtherAmount As Double
    End Structure

    ''' <summary>
    ''' Built by AppendCfopSummary. UsesSeries chooses between the series-based and party-based
    ''' document loads.
    ''' </summary>
    Public Structure TaxSummary
        Public IsInbound As Boolean
        Public UsesSeries As Boolean
        Public PartyId As Integer
        Public Model As String
        Public HasKey As Boolean
        Public Key As String
        Public Series As String
        Public Number As Integer
        Public IssueDate As Date
    End Structure

    Public Structure TaxTotals
        Public IcmsAmount As Double
        Public IcmsBase As Double
        Public OtherAmount As Double
        Public OtherBase As Double
    End Structure

    Public Structure ExportBundle
        Public Batches As InvoiceBatch()
        Public Statements As MonthlyStatement()
    End Structure

    ''' <summary>
    ''' Amount is stored as Single after rounding to cents.
    ''' </summary>
    Public Structure PaymentRecord
        Public Kind As EntryKind
        Public IsSettled As Boolean
        Public DueDate As Date
        Public PaymentDate As Date
        Public Series As String
        Public Number As String
        Public Amount As Single
        Public PartyId As Integer
        Public Description As String
        Public SlipReference As String
        Public CheckReference As String
        Public Adjustment As AdjustmentRecord
    End Structure

    ''' <summary>
    ''' Filled only for settled receivables when adjustments are requested, and fully only for the
    ''' Payable kind. IsCompleted is always set to False there.
    ''' </summary>
    Public Structure AdjustmentRecord
        Public Kind As EntryKind
        Public SettledOn As Date
        Public Amount As Double
        Public Balance As Double
        Public Paid As Double
        Public Fees As Double
        Public IsCompleted As Boolean
        Public PartyName As String
        Public Notes As String
        Public Status As String
        Public CFOP As String
        Public IcmsCst As String
        Public IcmsRate As Double
        Public IcmsBase As Double
        Public IcmsAmount As Double
        Public PisCst As String
        Public PisRate As Double
        Public PisBase As Double
        Public PisAmount As Double
    End Structure

    Public Structure ProductGroup
        Public Code As String
        Public Name As String
        Public Rates As ProductRate()
    End Structure

    ''' <summary>
    ''' Factor is either the direct value or the reciprocal of the reverse value, and only positive
    ''' factors are stored.
    ''' </summary>
    Public Structure ProductRate
        Public TargetCode As String
        Public Factor As Double
    End Structure

    ''' <summary>Informa que a quantidade de itens a ser processados por uma atividade foi determinada</summary>
    ''' <param name="Quantidade">Quantidade de itens a processar</param>
    Public Delegate Sub CountHandler(ByVal Quantidade As Integer)

    ''' <summary>Informa que uma unidade de um progresso geral foi concluída</summary>
    Public Delegate Sub FinishedHandler()

    ''' <summary>Informa o progresso de uma ação em andamento</summary>
    ''' <param name="Percentual">Porcentagem concluída</param>
    ''' <param name="Titulo">Título da ação em andamento</param>
    Public Delegate Sub ProgressHandler(ByVal Percentual As Integer, ByVal Titulo As String)

    ''' <summary>Informa que um bloco menor de um progresso geral está iniciando uma atividade</summary>
    ''' <param name="Titulo">Título da atividade</param>
    Public Delegate Sub StatusHandler(ByVal Titulo As String)

End Class
