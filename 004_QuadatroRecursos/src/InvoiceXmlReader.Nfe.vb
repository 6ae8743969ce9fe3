' Fills a FiscalTextWriter.Document from an invoice XML tree. It works section by section: header,
' references, the Sender and Receiver blocks, items, totals, transport, billing, payments, export
' data, protocol and the last event. Most scalar fields come from FindNode, which gets the node
' name plus a campos array that each section reassigns before its lookups. Lists and
' sub-structures are handed to the ParseReferences, ParseItemsFromXml, ParseInstallments,
' ParsePayments, ParseIdentification and ParseEvents helpers, some of them given a node reached
' from _rootNode through nested SelectDescendantNode calls. Order matters in places: the issue
' date feeds the installments, Sequence decides IsOnline, ShowSummary decides whether additional
' info is read, and export data overwrites Receiver.AddressNumber after the Receiver block has
' already been reported through _messageReceived.
Imports NORRARA
Imports NORRARA.Formatacao
Imports NORRARA.Numeros
Imports NORRARA.XHtml

Partial Public NotInheritable Class InvoiceXmlReader

#Region " NF-e "

    ''' <summary>
    ''' Returns True whenever it finishes. Bad input surfaces as exceptions rather than a False
    ''' result: CDate on an unparseable date, or CShort/CInt on a number out of range. The invoice
    ''' argument is written field by field and is not replaced.
    ''' </summary>
    Private Function ReadInvoice(ByVal xmlContent As String, ByRef invoice As FiscalTextWriter.Document, ByRef message As String, _
                    ByVal validate As Boolean, ByVal protocolXml As String, ByVal cancelXml As String) As Boolean
        Dim campos As String()
        Dim conteudo As String = String.Empty

        ' 1|Cabeçalho
        campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1276384038)}
        ' Val turns an empty or missing node into 0 and reads only the leading number, so "55"
        ' gives 55 and "12abc" gives 12.
        With invoice.Header
            .Model = Val(FindNode(StringResources.GetCachedString(1276400325), campos, String.Empty, False, False))
            ' A model other than 55 or 65 leaves EmissionKind as it was before this call.
            If .Model = 55 Then
                .EmissionKind = OutputKind.Nfe
            ElseIf .Model = 65 Then
                .EmissionKind = OutputKind.Nfce
            End If

            ' CShort throws OverflowException when Val yields more than 32767, so an out-of-range
            ' series aborts the whole read instead of being clipped.
            .Series = CShort(Val(FindNode(StringResources.GetCachedString(1276400339), campos, String.Empty, False, False)))
            .Number = CInt(Val(FindNode(StringResources.GetCachedString(1276400345), campos, String.Empty, False, False)))
            .AccessKey = Trim(FindNode(StringResources.GetCachedString(1276400167), campos, String.Empty, False, False))
            .StateCode = Trim(FindNode(StringResources.GetCachedString(1276981206), campos, String.Empty, False, False))
            .Environment = CInt(Val(FindNode(StringResources.GetCachedString(1276386276), campos, String.Empty, False, False)))

            ' Data e hora de emissão
            conteudo = FindNode(StringResources.GetCachedString(1276400179), campos, String.Empty, False, False)
            ' An empty first node means the date is taken from a second node read with the fourth
            ' FindNode flag set. In that case the time of day is also kept. Otherwise only the
            ' date is parsed and IssueTime is left empty.
            If conteudo.Equals(String.Empty) Then
                ' Tenta obter o dado do valor do XML
                conteudo = FindNode(StringResources.GetCachedString(1276396008), campos, String.Empty, True, False)
                ' Starts at the same sentinel date used elsewhere in this method. Each TryParse
                ' overwrites it, so the value matters only while parsing is in progress.
                Dim dtResultado As New Date(552877920000000000) ' 01/01/1753
                ' The full text is tried first. The second attempt keeps only the first 19
                ' characters, which drops anything after a seconds field, such as a zone offset or
                ' fraction, that stopped the first parse.
                If Date.TryParse(conteudo, dtResultado) Then
                    .IssueDate = dtResultado.Date
                ElseIf Date.TryParse(Left(conteudo, 19), dtResultado) Then
                    .IssueDate = dtResultado.Date
                Else
                    ' Reached only when both TryParse calls failed. CDate then throws
                    ' InvalidCastException, which leaves ReadInvoice with the header only partly
                    ' filled.
                    dtResultado = CDate(conteudo)
                    .IssueDate = dtResultado.Date
                End If
                ' IssueTime is derived from the same parsed value as IssueDate, so both describe
                ' one instant.
                .IssueTime = Formata_Hora(dtResultado)
            Else
                ' ParseFlexibleDate alone decides how this text becomes a date. No time is set on
                ' this path.
                .IssueDate = NfceUtilities.ParseFlexibleDate(conteudo)
                .IssueTime = String.Empty
            End If

            ' Data e hora de entrada/saída
            conteudo = FindNode(StringResources.GetCachedString(1276400190), campos, String.Empty, False, False)
            ' Mirrors the issue-date logic, except that an empty fallback node gives the sentinel
            ' date with no time instead of a failed parse.
            If conteudo.Equals(String.Empty) Then
                ' Tenta obter o dado do valor do XML
                conteudo = FindNode(StringResources.GetCachedString(1276400136), campos, String.Empty, True, False)
                If conteudo.Equals(String.Empty) Then
                    .CancelDate = New Date(552877920000000000) ' 01/01/1753
                    .CancelTime = String.Empty
                Else
                    ' CDate runs twice on the same text, once for the date part and once for the
                    ' time of day. Invalid text throws on the first call.
                    .CancelDate = CDate(conteudo).Date
                    .CancelTime = CDate(conteudo).TimeOfDay.ToString
                End If
            Else
                .CancelDate = NfceUtilities.ParseFlexibleDate(conteudo)
                ' A parsed date at or before the sentinel counts as "no date", so no time is read
                ' for it.
                If .CancelDate <= New Date(552877920000000000) Then
                    .CancelTime = String.Empty
                Else
                    .CancelTime = Trim(FindNode(StringResources.GetCachedString(1276400155), campos, String.Empty, False, False))
                End If
                ' A time equal to this cached marker string is treated as a blank time, so the
                ' date stands alone.
                If .CancelTime = StringResources.GetCachedString(1276400229) Then .CancelTime = String.Empty ' Apenas a data foi preenchida
            End If

            .Sequence = CShort(Val(FindNode(StringResources.GetCachedString(1276400244), campos, String.Empty, False, False)))
            ' Model and EmissionKind are read and set a second time with the same node. The
            ' earlier assignment is replaced by this one.
            .Model = CShort(Val(FindNode(StringResources.GetCachedString(1276400325), campos, String.Empty, False, False)))
            If .Model = 55 Then
                .EmissionKind = OutputKind.Nfe
            ElseIf .Model = 65 Then
                .EmissionKind = OutputKind.Nfce
            End If
            .Revision = CInt(Val(FindNode(StringResources.GetCachedString(1276400195), campos, String.Empty, False, False)))

            ' Dados do ambiente
            .ProcessingMode = CInt(Val(FindNode(StringResources.GetCachedString(1276400204), campos, String.Empty, False, False)))
            .Situation = CInt(Val(FindNode(StringResources.GetCachedString(1276400216), campos, String.Empty, False, False)))

            .Purpose = CShort(Val(FindNode(StringResources.GetCachedString(1276400549), campos, String.Empty, False, False)))

            .DocumentModel = CInt(Val(FindNode(StringResources.GetCachedString(1276400563), campos, String.Empty, False, False)))
            .OperationType = CInt(Val(FindNode(StringResources.GetCachedString(1276400575), campos, String.Empty, False, False)))
            .IssuanceKind = CInt(Val(FindNode(StringResources.GetCachedString(1276400520), campos, String.Empty, False, False)))
            .TaxRegime = CInt(Val(FindNode(StringResources.GetCachedString(1276400539), campos, String.Empty, False, False)))

            ' A missing node gives TriState.UseDefault. Otherwise the Boolean result of "= 1"
            ' converts to TriState.True (-1) or TriState.False (0). For example, "1" gives True,
            ' while "0" or "2" give False.
            If FindNode(StringResources.GetCachedString(1277122996), campos, String.Empty, False, False) = String.Empty Then
                .ShowSummary = TriState.UseDefault
            Else
                ' The node is read a second time here, and only its numeric value counts.
                .ShowSummary = CInt(Val(FindNode(StringResources.GetCachedString(1277122996), campos, String.Empty, False, False))) = 1
            End If
            .StatusFlag = CInt(Val(FindNode(StringResources.GetCachedString(1276400613), campos, String.Empty, False, False)))

            ' Any situation other than Normal reads a receipt date and protocol. Only the first 19
            ' characters of the date text are parsed.
            If .Situation <> FiscalTextWriter.Situation.Normal Then
                Dim dt_Cancelamento As Date
                ' On a parse failure the receipt gets the sentinel date and the cached marker time
                ' instead of failing the whole read.
                Try
                    dt_Cancelamento = Date.Parse(Left(FindNode(StringResources.GetCachedString(1276400631), campos, String.Empty, True, False), 19))
                    .Receipt.Data = dt_Cancelamento.Date
                    .Receipt.Hora = Formata_Hora(dt_Cancelamento)
                Catch
                    .Receipt.Data = New Date(552877920000000000) ' 01/01/1753
                    .Receipt.Hora = StringResources.GetCachedString(1276400229)
                End Try
                ' The protocol is read even when the date parse failed, because it sits outside
                ' the Try block.
                .Receipt.Protocol = FindNode(StringResources.GetCachedString(1276390164), campos, String.Empty, False, False)
            End If
            ' Cancellation details come from the separate cancelXml text through LerTag, not from
            ' the main tree. They are read only for the Canceled situation and only when that text
            ' is not blank.
            If Trim(cancelXml) <> String.Empty AndAlso _
                invoice.Header.Situation = FiscalTextWriter.Situation.Canceled Then ' Cancelada (Eventos)
                ' Lê os dados do cancelamento
                Dim dt_Evento_Cancelamento As Date, str_Evento As String

                ' When the first tag is empty, the next line tries a second tag name, so either
                ' tag name fills the justification.
                invoice.Cancellation.Justification = Trim(LerTag(StringResources.GetCachedString(1276400576), cancelXml, True))
                If invoice.Cancellation.Justification = String.Empty Then
                    invoice.Cancellation.Justification = Trim(LerTag(StringResources.GetCachedString(1276400595), cancelXml, True))
                End If

                ' The event date likewise falls back to a second tag. If neither parses, the empty
                ' Catch leaves Cancellation.Data and Hora at whatever they held before.
                Try
                    str_Evento = Trim(LerTag(StringResources.GetCachedString(1276400607), cancelXml, True))
                    If str_Evento = String.Empty Then str_Evento = Trim(LerTag(StringResources.GetCachedString(1276400431), cancelXml, True))
                    dt_Evento_Cancelamento = CDate(str_Evento)
                    invoice.Cancellation.Data = dt_Evento_Cancelamento.Date
                    invoice.Cancellation.Hora = Formata_Hora(dt_Evento_Cancelamento)
                Catch
                End Try
            End If
        End With
        ' An absent or zero Sequence node makes the document count as online, because Val of an
        ' empty string is 0.
        invoice.Header.IsOnline = invoice.Header.Sequence = 0

        ' 2|Emitente
        campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1276384038), StringResources.GetCachedString(1276400445)}
        ' A Nothing result is replaced with an empty array, so later code can loop over Items
        ' without a null check.
        invoice.Header.Items = ParseReferences(campos)
        If invoice.Header.Items Is Nothing Then invoice.Header.Items = {}

        ' 4|Destinatário/Remetente
        campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1276384058)}
        With invoice.Sender
            ' ReportKind is a document-level value. It is read inside the Sender block because it
            ' drives the two flags set just after it.
            invoice.ReportKind = CInt(Val(FindNode(StringResources.GetCachedString(1276162968), campos, String.Empty, False, False)))
            ' Foreign counts as canceled as well, so IsForeign implies IsCanceled but not the
            ' other way round.
            .IsCanceled = (invoice.ReportKind = FiscalTextWriter.ReportKind.Canceled OrElse invoice.ReportKind = FiscalTextWriter.ReportKind.Foreign)
            .IsForeign = (invoice.ReportKind = FiscalTextWriter.ReportKind.Foreign)

            ' Documento
            .Name = So_Numeros(FindNode(StringResources.GetCachedString(1276896832), campos, String.Empty, False, False))
            ' So_Numeros keeps only digits. If the first node has none, the second node is used
            ' and IsCompany flips to True.
            .IsCompany = False
            If .Name = String.Empty Then
                .Name = So_Numeros(FindNode(StringResources.GetCachedString(1276837341), campos, String.Empty, False, False))
                .IsCompany = True ' É passaporte
            End If
            ' Invoked only when a handler is attached. AddressNumber is passed as it stands, since
            ' this method does not set it for the Sender.
            _messageReceived?.Invoke(.Name, .AddressNumber)


            ' ID da empresa
            .Email = Trim(FindNode(StringResources.GetCachedString(1276395926), campos, String.Empty, False, False))

            ' Nome / Razão social Destinatário
            .Complement = Trim(FindNode(StringResources.GetCachedString(1276969030), campos, String.Empty, False, False))

            ' Indicador IE Destinatário
            .TaxSituation = FiscalTextWriter.TaxSituationKind.None

            ' Inscrição estadual
            .Document = Trim(FindNode(StringResources.GetCachedString(1276400393), campos, String.Empty, False, False))
            ' Telefone e FAX
            .Phone = So_Numeros(FindNode(StringResources.GetCachedString(1276400404), campos, String.Empty, False, False))
            ' Phone and fax keep digits only, so separators and brackets in the XML are dropped.
            .Fax = So_Numeros(FindNode(StringResources.GetCachedString(1276400413), campos, String.Empty, False, False))

            ' Endereço
            campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1276384058), StringResources.GetCachedString(1276400488)}
            ' campos now has a fourth element, so these names are looked up under the address part
            ' of the Sender path rather than beside the fields above.
            .Address.Street = Trim(FindNode(StringResources.GetCachedString(1276400504), campos, String.Empty, False, False))
            .Address.Number = Trim(FindNode(StringResources.GetCachedString(1276400455), campos, String.Empty, False, False))
            .Address.Complement = Trim(FindNode(StringResources.GetCachedString(1276400461), campos, String.Empty, False, False))
            .Address.District = Trim(FindNode(StringResources.GetCachedString(1276400472), campos, String.Empty, False, False))
            ' So_Numeros runs before Val, so a code with letters mixed in still gives its digits
            ' as one number. An empty node gives 0.
            .Address.CityCode = CInt(Val(So_Numeros(FindNode(StringResources.GetCachedString(1276399786), campos, String.Empty, False, False))))
            .Address.CityName = Trim(FindNode(StringResources.GetCachedString(1276399793), campos, String.Empty, False, False))
            ' The state is trimmed and upper-cased so comparisons elsewhere do not depend on the
            ' case used in the XML.
            .Address.State = UCase(Trim(FindNode(StringResources.GetCachedString(1276647743), campos, String.Empty, False, False)))
            .Address.PostalCode = Trim(FindNode(StringResources.GetCachedString(1276399804), campos, String.Empty, False, False))
            .Address.CountryCode = CInt(Val(So_Numeros(FindNode(StringResources.GetCachedString(1276399752), campos, String.Empty, False, False))))
            .Address.Phone = So_Numeros(FindNode(StringResources.GetCachedString(1276647729), campos, String.Empty, False, False))
            .Address.CountryName = Trim(FindNode(StringResources.GetCachedString(1276399764), campos, String.Empty, False, False))
        End With

        ' 5|Entrega
        campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1276399843)}
        With invoice.Receiver
            ' Same digit-only name rule and IsCompany fallback as the Sender block, applied under
            ' the Receiver path.
            .Name = So_Numeros(FindNode(StringResources.GetCachedString(1276896832), campos, String.Empty, False, False))
            .Reference = FindNode(StringResources.GetCachedString(1277120958), campos, String.Empty, False, False)
            .IsCompany = False
            If .Name = String.Empty Then
                .Name = So_Numeros(FindNode(StringResources.GetCachedString(1276837341), campos, String.Empty, False, False))
                .IsCompany = True ' É passaporte
            End If
            ' Reports the Receiver before export data is read. A later nItem greater than 0
            ' changes AddressNumber without raising this event again.
            _messageReceived?.Invoke(.Name, .AddressNumber)

            ' ID da empresa
            .Email = Trim(FindNode(StringResources.GetCachedString(1276395926), campos, String.Empty, False, False))

            ' Nome / Razão social Destinatário
            .Complement = FindNode(StringResources.GetCachedString(1276969030), campos, String.Empty, False, False)

            ' Indicador IE Destinatário
            Select Case Val(FindNode(StringResources.GetCachedString(1276399854), campos, String.Empty, False, False))
                ' Only codes 9, 2 and 1 map to a named situation. Any other value, including a
                ' missing node (0), gives None.
                Case 9
                    .TaxSituation = FiscalTextWriter.TaxSituationKind.NonTaxpayer
                Case 2
                    .TaxSituation = FiscalTextWriter.TaxSituationKind.Exempt
                Case 1
                    .TaxSituation = FiscalTextWriter.TaxSituationKind.Taxpayer
                Case Else
                    .TaxSituation = FiscalTextWriter.TaxSituationKind.None
            End Select
            ' Complement keeps its text as read when it equals the cached marker string. Any other
            ' value is reduced to digits.
            If .Complement <> StringResources.GetCachedString(1276379371) Then
                ' Ignora CPF
                .Complement = So_Numeros(.Complement)
            End If

            ' Endereço
            campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1276399843), StringResources.GetCachedString(1276399870)}
            ' Same address field mapping as the Sender block, with the fourth campos element taken
            ' from the Receiver path.
            .Address.Street = Trim(FindNode(StringResources.GetCachedString(1276400504), campos, String.Empty, False, False))
            .Address.Number = Trim(FindNode(StringResources.GetCachedString(1276400455), campos, String.Empty, False, False))
            .Address.Complement = Trim(FindNode(StringResources.GetCachedString(1276400461), campos, String.Empty, False, False))
            .Address.District = Trim(FindNode(StringResources.GetCachedString(1276400472), campos, String.Empty, False, False))
            .Address.CityCode = CInt(Val(So_Numeros(FindNode(StringResources.GetCachedString(1276399786), campos, String.Empty, False, False))))
            .Address.CityName = Trim(FindNode(StringResources.GetCachedString(1276399793), campos, String.Empty, False, False))
            .Address.State = UCase(Trim(FindNode(StringResources.GetCachedString(1276647743), campos, String.Empty, False, False)))
            .Address.PostalCode = Trim(FindNode(StringResources.GetCachedString(1276399804), campos, String.Empty, False, False))
            .Address.CountryCode = CInt(Val(So_Numeros(FindNode(StringResources.GetCachedString(1276399752), campos, String.Empty, False, False))))
            .Address.Phone = So_Numeros(FindNode(StringResources.GetCachedString(1276647729), campos, String.Empty, False, False))
            .Address.CountryName = Trim(FindNode(StringResources.GetCachedString(1276399764), campos, String.Empty, False, False))
        End With

        ' 8|Itens da nota
        campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376)}
        ' Items are parsed from the document path only. The header CFOP is filled from the first
        ' item only when the header has none and ItemCount reports at least one item.
        invoice.Entries = ParseItemsFromXml(campos, invoice.ItemCount)
        If invoice.Header.CFOP = String.Empty AndAlso invoice.ItemCount > 0 Then invoice.Header.CFOP = invoice.Entries(0).Product.CFOP

        ' Totais da nota
        With invoice.Totals
            ' Totals come from under this four-part path. The same node names under other paths,
            ' such as the withheld-tax path further down, give different amounts.
            campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1277011557), StringResources.GetCachedString(1276399822)}
            .Summary.IcmsBase = ValEx(FindNode(StringResources.GetCachedString(1276399832), campos, String.Empty, False, False))
            .Summary.IcmsValue = ValEx(FindNode(StringResources.GetCachedString(1276399654), campos, String.Empty, False, False))
            .Summary.IcmsStBase = ValEx(FindNode(StringResources.GetCachedString(1276399666), campos, String.Empty, False, False))
            .Summary.IcmsStValue = ValEx(FindNode(StringResources.GetCachedString(1276399678), campos, String.Empty, False, False))
            .Summary.IpiTotal = ValEx(FindNode(StringResources.GetCachedString(1276399620), campos, String.Empty, False, False))
            .Summary.DiscountTotal = ValEx(FindNode(StringResources.GetCachedString(1276399637), campos, String.Empty, False, False))
            .Summary.OtherTotal = ValEx(FindNode(StringResources.GetCachedString(1276399723), campos, String.Empty, False, False))
            ' This node and the one read into IpiTotal above are the two places the writer puts this
            ' total (the other gets zero), so the second is added, not put over the first.
            .Summary.IpiTotal += ValEx(FindNode(StringResources.GetCachedString(1276399742), campos, String.Empty, False, False))
            .Summary.PisTotal = ValEx(FindNode(StringResources.GetCachedString(1276399685), campos, String.Empty, False, False))
            .Summary.CofinsTotal = ValEx(FindNode(StringResources.GetCachedString(1276399702), campos, String.Empty, False, False))
            ' Freight and insurance are summed from the parsed items, not read from the XML,
            ' counting only items whose CST falls in the stated ranges. Each sum is rounded to 2
            ' places. For example, items with CST 41 (3.25), 45 (1.10) and 60 (2.00) give a
            ' freight total of 4.35.
            .Summary.FreightTotal = Math.Round(invoice.Entries.Where(Function(x) x.Product.CST >= 40 AndAlso x.Product.CST <= 49).Sum(Function(x) x.Taxes.FreightTotal), 2)
            .Summary.InsuranceTotal = Math.Round(invoice.Entries.Where(Function(x) x.Product.CST >= 500 AndAlso x.Product.CST <= 599).Sum(Function(x) x.Taxes.InsuranceTotal), 2)
            ' In the block that follows, Reform.Amount takes the first node when it is above zero
            ' and otherwise the second node, so a zero or missing first value falls back.
            .Summary.ProductsTotal = ValEx(FindNode(StringResources.GetCachedString(1276400038), campos, String.Empty, False, False))

            ' Desconto
            If ValEx(FindNode(StringResources.GetCachedString(1276400050), campos, String.Empty, False, False)) > 0 Then
                ' Inferior
                .Reform.Amount = ValEx(FindNode(StringResources.GetCachedString(1276400050), campos, String.Empty, False, False))
            Else
                ' Exterior
                .Reform.Amount = ValEx(FindNode(StringResources.GetCachedString(1276400002), campos, String.Empty, False, False))
            End If

            ' ValEx converts each total node. These document-level totals sit beside the Summary
            ' figures above, not inside them.
            .ProductTotal = ValEx(FindNode(StringResources.GetCachedString(1276400009), campos, String.Empty, False, False))
            .ServiceTotal = ValEx(FindNode(StringResources.GetCachedString(1276400020), campos, String.Empty, False, False))
            .DiscountTotal = ValEx(FindNode(StringResources.GetCachedString(1276400102), campos, String.Empty, False, False))
            .FreightTotal = ValEx(FindNode(StringResources.GetCachedString(1276400115), campos, String.Empty, False, False))
            .InsuranceTotal = ValEx(FindNode(StringResources.GetCachedString(1276400126), campos, String.Empty, False, False))
            .OtherTotal = ValEx(FindNode(StringResources.GetCachedString(1276400074), campos, String.Empty, False, False))
            .PaidTotal = ValEx(FindNode(StringResources.GetCachedString(1276396002), campos, String.Empty, False, False))

            ' Discount.Amount gets its amount here. Its RegistryNumber and AccessKey are filled
            ' later from the export data.
            .Discount.Amount = ValEx(FindNode(StringResources.GetCachedString(1276400087), campos, String.Empty, False, False))

            ' Totais dos produtos
            .ChangeTotal = ValEx(FindNode(StringResources.GetCachedString(1276400038), campos, String.Empty, False, False))

            ' Tributos Retidos
            campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1277011557), StringResources.GetCachedString(1276399910)}
            ' Same node-name reuse as elsewhere: TaxBase uses the name read into Summary.IcmsBase,
            ' but under the withheld-tax path.
            .Services.ServiceAmount = ValEx(FindNode(StringResources.GetCachedString(1276399921), campos, String.Empty, False, False))
            .Services.TaxBase = ValEx(FindNode(StringResources.GetCachedString(1276399832), campos, String.Empty, False, False))
            .Services.TaxAmount = ValEx(FindNode(StringResources.GetCachedString(1276399933), campos, String.Empty, False, False))

            ' Desoneração fiscal
            campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1277011557), StringResources.GetCachedString(1276399880)}
            ' The relief base and value come from their own path, assigned just above.
            .Amounts.Base = ValEx(FindNode(StringResources.GetCachedString(1276399898), campos, String.Empty, False, False))
            .Amounts.Value = ValEx(FindNode(StringResources.GetCachedString(1276399972), campos, String.Empty, False, False))
        End With

        ' 9|Transporte
        With invoice.TransportInfo
            campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1276645901)}
            ' The transport modality sits directly under the transport node. The fields that
            ' follow use longer paths below it.
            .Modality = CInt(Val(FindNode(StringResources.GetCachedString(1276399989), campos, String.Empty, False, False)))

            ' Some names here repeat names used in the address blocks, for example the one read
            ' into Address.State. Under this path they fill Notes, PostalCode and City.
            campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1276645901), StringResources.GetCachedString(1276399940)}
            .Uf = UCase(Trim(FindNode(StringResources.GetCachedString(1276399957), campos, String.Empty, False, False)))
            .PostalCode = UCase(Trim(FindNode(StringResources.GetCachedString(1276647743), campos, String.Empty, False, False)))
            .Notes = UCase(Trim(FindNode(StringResources.GetCachedString(1276403361), campos, String.Empty, False, False)))

            campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1276645901), StringResources.GetCachedString(1276403372)}
            ' Same digit-only rule with fallback as the party blocks: if the first node has no
            ' digits, the second node is used and IsTrailer becomes True.
            .Plate = So_Numeros(FindNode(StringResources.GetCachedString(1276896832), campos, String.Empty, False, False))
            .IsTrailer = False
            If .Plate = String.Empty Then
                .Plate = So_Numeros(FindNode(StringResources.GetCachedString(1276837341), campos, String.Empty, False, False))
                .IsTrailer = True ' É passaporte
            End If

            .Document = Trim(FindNode(StringResources.GetCachedString(1276395926), campos, String.Empty, False, False))

            ' Invoked only when a handler is attached. It receives Plate and Document as just
            ' read, plus Count, which this method does not set.
            _progressChanged?.Invoke(.Plate, .Document, .Count)

            .Route = Trim(FindNode(StringResources.GetCachedString(1276969030), campos, String.Empty, False, False))

            ' Endereço
            .Rntc = Trim(FindNode(StringResources.GetCachedString(1276403389), campos, String.Empty, False, False))
            .Rntrc = Trim(FindNode(StringResources.GetCachedString(1276399793), campos, String.Empty, False, False))
            .City = Trim(FindNode(StringResources.GetCachedString(1276647743), campos, String.Empty, False, False))

            ' Volumes
            campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1276645901), StringResources.GetCachedString(1276403342)}
            ' Volume fields come from their own sub-path. Brand, Numbering and Species are kept as
            ' raw text without trimming.
            .Volumes = CInt(Val(FindNode(StringResources.GetCachedString(1276403348), campos, String.Empty, False, False)))
            .Brand = FindNode(StringResources.GetCachedString(1276403427), campos, String.Empty, False, False)
            .Numbering = FindNode(StringResources.GetCachedString(1276403433), campos, String.Empty, False, False)
            .Species = FindNode(StringResources.GetCachedString(1276403444), campos, String.Empty, False, False)

            ' The weights go through ValEx like the monetary totals.
            .GrossWeight = ValEx(FindNode(StringResources.GetCachedString(1276403392), campos, String.Empty, False, False))
            .NetWeight = ValEx(FindNode(StringResources.GetCachedString(1276403404), campos, String.Empty, False, False))
        End With

        ' 10|Cobrança
        With invoice.PaymentSummary
            ' The billing summary's Number and Amount come from a sub-path. The installments below
            ' use the shorter billing path.
            campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1276403416), StringResources.GetCachedString(1276403239)}
            .Change.Number = Trim(FindNode(StringResources.GetCachedString(1276403245), campos, String.Empty, False, False))
            .Change.Amount = ValEx(FindNode(StringResources.GetCachedString(1276403256), campos, String.Empty, False, False))

            campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1276403416)}
            ' ParseInstallments is given the issue date set in the header section, so that section
            ' must run first. It also gets a node reached by descending three levels from
            ' _rootNode.
            .Installments = ParseInstallments(campos, .InstallmentCount, invoice.Header.IssueDate, _
                NfceUtilities.SelectDescendantNode(NfceUtilities.SelectDescendantNode(NfceUtilities.SelectDescendantNode(_rootNode, StringResources.GetCachedString(1276989813), String.Empty, False, False), StringResources.GetCachedString(1276400376), String.Empty, False, False), StringResources.GetCachedString(1276403207), String.Empty, False, False), _
                .PaidAmount)
        End With

        ' Payments use their own path, and 0 is passed as ParsePayments' second argument.
        campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1276403217)}
        invoice.Header.Payments = ParsePayments(campos, 0)

        ' Additional info is read only for TriState.True, which means a ShowSummary node equal to
        ' 1. UseDefault and False both skip it.
        If invoice.Header.ShowSummary = TriState.True Then
            campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1276403231)}
            invoice.Header.AdditionalInfo1 = FindNode(StringResources.GetCachedString(1276896832), campos, String.Empty, False, False)
            invoice.Header.AdditionalInfo2 = FindNode(StringResources.GetCachedString(1276403309), campos, String.Empty, False, False)
        End If

        ' 14|Exportação
        Dim nItem As Integer = 0, cDrawBack As String = String.Empty, cRE As String = String.Empty, cChNFe As String = String.Empty
        ' Gets the same three-level node as the installment call. The four locals start at zero or
        ' empty, so they keep those values if the call leaves them unchanged.
        ParseIdentification(NfceUtilities.SelectDescendantNode(NfceUtilities.SelectDescendantNode(NfceUtilities.SelectDescendantNode(_rootNode, StringResources.GetCachedString(1276989813), String.Empty, False, False), StringResources.GetCachedString(1276400376), String.Empty, False, False), StringResources.GetCachedString(1276403207), String.Empty, False, False), _
            nItem, cDrawBack, cRE, cChNFe)
        ' The export values are spread over fields elsewhere in the document: two on
        ' Totals.Discount and one on Sender.Country.
        invoice.Totals.Discount.RegistryNumber = cRE
        invoice.Totals.Discount.AccessKey = cChNFe
        invoice.Sender.Country = cDrawBack
        ' Only a positive item number overwrites Receiver.AddressNumber. Zero leaves the earlier
        ' value in place.
        If nItem > 0 Then
            ' Número do ítem na NF-e utilizado por DI / ITEM na DADos de exportação (DADOS DE EXPORTAÇÃO -G01)
            invoice.Receiver.AddressNumber = nItem
        End If

        ' ----------------------------------------------------------------------------
        ' Protocolo de uso de NF-e
        With invoice.Header.Identity
            ' Operator and Contact are read with the fourth FindNode flag set, the same flag used
            ' for the date fallbacks.
            campos = {StringResources.GetCachedString(1276989813), StringResources.GetCachedString(1276400376), StringResources.GetCachedString(1276403207)}
            .Operator = Trim(FindNode(StringResources.GetCachedString(1276403264), campos, String.Empty, True, False))
            .Contact = Trim(FindNode(StringResources.GetCachedString(1276403277), campos, String.Empty, True, False))

            ' A different two-element campos is used for the protocol data. The existing comment
            ' names what those two elements select.
            campos = {StringResources.GetCachedString(1276403618), StringResources.GetCachedString(1276390595)} ' DigVal e Id
            .Issuer = So_Numeros(FindNode(StringResources.GetCachedString(1276383713), campos, String.Empty, False, False))
            .Protocolo = So_Numeros(FindNode(StringResources.GetCachedString(1276400595), campos, String.Empty, False, False))

            ' The timestamp text is split on a cached separator. Because Split of an empty string
            ' still returns one empty element, index 0 always exists.
            Dim sDhEventoEspl() As String = Split(Trim(FindNode(StringResources.GetCachedString(1276403628), campos, String.Empty, True, False)), StringResources.GetCachedString(1276871444), -1, CompareMethod.Text)
            ' Resizing to two elements makes index 1 safe when there was no separator; it is then
            ' Nothing and joins as empty text. Any parts after the second are dropped, so "A|B|C"
            ' with "|" as separator keeps only A and B.
            ReDim Preserve sDhEventoEspl(1)
            ' The date part is parsed, formatted, and has its slashes replaced with hyphens. It is
            ' then joined back to the second part with the same separator.
            .Signature = Formata_Data(NfceUtilities.ParseFlexibleDate(sDhEventoEspl(0))).Replace("/"c, "-"c) & StringResources.GetCachedString(1276871444) & sDhEventoEspl(1)

            ' When Issuer has no digits, it is read again from a one-element path with a non-empty
            ' third FindNode argument, and the earlier value is replaced.
            If Trim(.Issuer) = String.Empty Then
                ' Não leu o DigVal direito do XML
                campos = {StringResources.GetCachedString(1276989813)}
                .Issuer = So_Numeros(FindNode(StringResources.GetCachedString(1276400376), campos, StringResources.GetCachedString(1276685344), False, False))
            End If
        End With

        ' Lê os eventos (MULTIPLOS)
        campos = {StringResources.GetCachedString(1276383932)}
        ' Events are parsed from a separate one-element path. Only the last one kept by
        ' ParseEvents ends up on the document.
        Dim aEventos = ParseEvents(campos)
        ' LastEvent is cleared first, so a Nothing or empty event list leaves it as Nothing rather
        ' than holding a value from an earlier read.
        invoice.LastEvent = Nothing
        If aEventos IsNot Nothing AndAlso aEventos.Count > 0 Then
            ' The loop starts at the last index and exits after one pass, so it picks
            ' aEventos(aEventos.Count - 1).
            For k = aEventos.Count - 1 To 0 Step -1
                invoice.LastEvent = aEventos(k)
                Exit For
            Next
        End If

        ' Failures inside the Try blocks above are absorbed. Failures anywhere else throw, so the
        ' caller never sees False from this method.
        Return True
    End Function

#End Region

End Class
