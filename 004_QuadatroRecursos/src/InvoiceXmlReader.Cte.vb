' Reads one transport-document XML, already loaded under the class field _rootNode, into a
' FiscalTextWriter.Document in a single top-to-bottom pass. FindNode pulls each value by tag name
' along an element path held in LS, filling the header, four parties, records, products, totals,
' cargo measures, payment and identity data. Later steps depend on earlier ones: CFOP feeds
' ReadProducts, ItemCount bounds the totals loop, and IssueDate feeds ParseInstallments. Party
' Names are matched against the class field _documentKey to choose the receiver and to decide
' payment, and _messageReceived is raised as each party's name is resolved.
Imports System.Xml

Partial Public NotInheritable Class InvoiceXmlReader

    ''Busca e carrega as tags necessárias a partir do nó de nota
    Private Function FillRecord(ByVal Identificador As String, ByRef pNota As FiscalTextWriter.Document, ByRef Erro As String) As Boolean
        ' LS is the element path handed to every FindNode call and is rebuilt before each section.
        ' The first two elements stay the same almost everywhere, so most paths are this prefix
        ' plus one or two deeper elements. Whichever path LS holds when a FindNode call runs
        ' decides where that tag is read, so moving a line across an LS reassignment changes its
        ' source.
        Dim LS() As String = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276384038)}

        With pNota.Header
            ' The model is fixed at 57 rather than read from the XML, unlike the other header
            ' numbers.
            .Model = 57
            ' Each numeric field goes through Val before the narrowing conversion. A value too
            ' large for Short or Integer makes CShort or CInt throw, and that exception leaves
            ' this method.
            .Series = CShort(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276400339), LS, String.Empty, False, False)))
            .Number = CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276402133), LS, String.Empty, False, False)))
            ' CFOP is normalised by Val, then CInt, then ImpZeros to width 4, so surrounding text
            ' or a fractional part is dropped before padding. It must be set here, before
            ' ReadProducts, which receives it.
            .CFOP = NORRARA.Formatacao.ImpZeros(CStr(CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276712464), LS, String.Empty, False, False)))), 4, False, True, False)
            .AccessKey = Trim(FindNode(StringResources.GetCachedString(1276400167), LS, String.Empty, False, False))
            .StateCode = Trim(FindNode(StringResources.GetCachedString(1276981206), LS, String.Empty, False, False))
            .Environment = CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276384044), LS, String.Empty, False, False)))

            ' The date-time text is split on a cached separator into a date part and a time part.
            ' This is one of the few calls that passes True as FindNode's fourth argument.
            Dim LS1() As String = Split(Trim(FindNode(StringResources.GetCachedString(1276396008), LS, String.Empty, True, False)), StringResources.GetCachedString(1276871444), -1, CompareMethod.Text)
            ' ReDim Preserve forces exactly two elements, so LS1(1) exists even when no separator
            ' was found. In that case it holds Nothing, and Trim later turns it into an empty
            ' string.
            ReDim Preserve LS1(1)
            ' The date part is parsed by ParseFlexibleDate, re-rendered by Formata_Data as
            ' day-month-year, and has its slashes swapped for dashes before CDate. A value in the
            ' dd/mm/yyyy shape therefore reaches CDate as dd-mm-yyyy, and text CDate cannot parse
            ' throws.
            .IssueDate = CDate(NORRARA.Formatacao.Formata_Data(CStr(NfceUtilities.ParseFlexibleDate(LS1(0))), NORRARA.Formatacao.FormatoDatas.DDMMAAAA, False).Replace("/"c, "-"c))

            .IssueTime = String.Empty
            ' CancelDate copies IssueDate, so the threshold test below really checks whether a
            ' usable issue date was read.
            .CancelDate = .IssueDate
            ' At or below the threshold literal, the time is left empty. Otherwise it is the first
            ' 8 characters of the trimmed time part, which is hh:mm:ss length.
            If .CancelDate <= #1/1/1753# Then
                .CancelTime = String.Empty
            Else
                .CancelTime = Left(Trim(LS1(1)), 8)
            End If
            ' A time equal to the cached placeholder string is treated as no time.
            If .CancelTime = StringResources.GetCachedString(1276400229) Then .CancelTime = String.Empty

            ' Sequence is fixed at 1 and IsOnline is derived from it at the end of this block, so
            ' the two assignments must keep this order.
            .Sequence = 1
            .Revision = CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276401955), LS, String.Empty, False, False)))
            .ProcessingMode = CType(CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276400204), LS, String.Empty, False, False))), FiscalTextWriter.ProcessingKind)
            .Situation = CType(CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276400216), LS, String.Empty, False, False))), FiscalTextWriter.Situation)
            .Purpose = CShort(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276400549), LS, String.Empty, False, False)))
            .DocumentModel = CType(CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276400563), LS, String.Empty, False, False))), FiscalTextWriter.DocumentModelKind)
            .OperationType = CType(CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276401965), LS, String.Empty, False, False))), FiscalTextWriter.OperationKind)
            ' Issuance kind and tax regime are fixed values, not read from the XML.
            .IssuanceKind = FiscalTextWriter.IssuanceMode.Normal
            .TaxRegime = FiscalTextWriter.RegimeKind.Normal
            .StatusFlag = CType(CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276400613), LS, String.Empty, False, False))), FiscalTextWriter.StatusKind)
            .IsOnline = .Sequence = 0
        End With

        ' The descriptor and Modal come from the base header path. Modal is used far below to
        ' choose the transport modality and to decide whether payment data is read.
        pNota.Extras.Descriptor = CType(CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276401977), LS, String.Empty, False, False))), FiscalTextWriter.Descriptor)
        pNota.Extras.Modal = CShort(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276401925), LS, String.Empty, False, False)))

        LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276384038), StringResources.GetCachedString(1276401942)}
        ' PayerCode sits one element deeper than the base path; it feeds the payment decision
        ' further down.
        pNota.Extras.PayerCode = CShort(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276402019), LS, String.Empty, False, False)))

        LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276384058)}
        With pNota.Sender
            ' ReportKind is first read under the sender path, and IsCanceled and IsForeign are
            ' derived from that value here. Foreign marks the sender both canceled and foreign.
            ' The later reassignment of pNota.ReportKind does not update these two flags.
            pNota.ReportKind = CType(CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276162968), LS, String.Empty, False, False))), FiscalTextWriter.ReportKind)
            .IsCanceled = pNota.ReportKind = FiscalTextWriter.ReportKind.Canceled OrElse pNota.ReportKind = FiscalTextWriter.ReportKind.Foreign
            .IsForeign = pNota.ReportKind = FiscalTextWriter.ReportKind.Foreign

            ' Name is filled from the first tag, passed through So_Numeros. When that yields an
            ' empty string, the second tag is used and IsCompany becomes True, so IsCompany
            ' records which of the two tags supplied the name. The same pattern repeats for every
            ' party.
            .Name = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276896832), LS, String.Empty, False, False), False)
            .IsCompany = False
            If .Name = String.Empty Then
                .Name = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276837341), LS, String.Empty, False, False), False)
                .IsCompany = True
            End If

            ' Raised only when a handler is attached. It passes the resolved Name and whatever
            ' AddressNumber the party already holds, since this method never sets AddressNumber.
            _messageReceived?.Invoke(.Name, .AddressNumber)

            .Email = Trim(FindNode(StringResources.GetCachedString(1276395926), LS, String.Empty, False, False))
            .Complement = Trim(FindNode(StringResources.GetCachedString(1276969030), LS, String.Empty, False, False))
            .Document = Trim(FindNode(StringResources.GetCachedString(1276400393), LS, String.Empty, False, False))
            .Phone = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276400404), LS, String.Empty, False, False), False)
            .Fax = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276400413), LS, String.Empty, False, False), False)
            .Cnae = String.Empty

            ' LS is deepened by one element so the address fields below are read from the party's
            ' address child rather than the party node itself.
            LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276384058), StringResources.GetCachedString(1276400488)}
            .Address.Street = Trim(FindNode(StringResources.GetCachedString(1276400504), LS, String.Empty, False, False))
            .Address.StreetNumber = Trim(FindNode(StringResources.GetCachedString(1276400455), LS, String.Empty, False, False))
            .Address.Supplement = Trim(FindNode(StringResources.GetCachedString(1276400461), LS, String.Empty, False, False))
            .Address.District = Trim(FindNode(StringResources.GetCachedString(1276400472), LS, String.Empty, False, False))
            ' City and country codes go through So_Numeros, then Val, then CInt. This is the same
            ' conversion chain used for all four parties.
            .Address.CityCode = CInt(NORRARA.Numeros.Val(NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276399786), LS, String.Empty, False, False), False)))
            .Address.City = Trim(FindNode(StringResources.GetCachedString(1276399793), LS, String.Empty, False, False))
            ' The state abbreviation is upper-cased after trimming for every party.
            .Address.State = UCase(Trim(FindNode(StringResources.GetCachedString(1276647743), LS, String.Empty, False, False)))
            .Address.Country = Trim(FindNode(StringResources.GetCachedString(1276399804), LS, String.Empty, False, False))
            .Address.CountryCode = CInt(NORRARA.Numeros.Val(NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276399752), LS, String.Empty, False, False), False)))
            .Address.PostalCode = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276647729), LS, String.Empty, False, False), False)
            ' For the sender, Reference is read under the address path. For origin, destination
            ' and third party it is read before LS is deepened, so it comes from the party node
            ' itself.
            .Address.Reference = Trim(FindNode(StringResources.GetCachedString(1276399764), LS, String.Empty, False, False))
        End With
        ' IssuerParty is assigned after the sender block finishes, so it carries every sender
        ' field set above.
        pNota.Extras.IssuerParty = pNota.Sender

        LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276402030)}
        ' The origin party follows the sender pattern under its own path element.
        With pNota.Extras.OriginParty
            .Name = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276896832), LS, String.Empty, False, False), False)
            .IsCompany = False
            If .Name = String.Empty Then
                .Name = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276837341), LS, String.Empty, False, False), False)
                .IsCompany = True
            End If

            _messageReceived?.Invoke(.Name, .AddressNumber)

            .Email = Trim(FindNode(StringResources.GetCachedString(1276395926), LS, String.Empty, False, False))
            .Complement = Trim(FindNode(StringResources.GetCachedString(1276969030), LS, String.Empty, False, False))
            .Address.Reference = Trim(FindNode(StringResources.GetCachedString(1276399764), LS, String.Empty, False, False))
            .Document = Trim(FindNode(StringResources.GetCachedString(1276400393), LS, String.Empty, False, False))
            .Phone = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276400404), LS, String.Empty, False, False), False)
            .Fax = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276400413), LS, String.Empty, False, False), False)
            .Cnae = String.Empty

            ' The origin address path is the origin path plus its own address element.
            LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276402030), StringResources.GetCachedString(1276402042)}
            .Address.Street = Trim(FindNode(StringResources.GetCachedString(1276400504), LS, String.Empty, False, False))
            .Address.StreetNumber = Trim(FindNode(StringResources.GetCachedString(1276400455), LS, String.Empty, False, False))
            .Address.Supplement = Trim(FindNode(StringResources.GetCachedString(1276400461), LS, String.Empty, False, False))
            .Address.District = Trim(FindNode(StringResources.GetCachedString(1276400472), LS, String.Empty, False, False))
            .Address.CityCode = CInt(NORRARA.Numeros.Val(NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276399786), LS, String.Empty, False, False), False)))
            .Address.City = Trim(FindNode(StringResources.GetCachedString(1276399793), LS, String.Empty, False, False))
            .Address.State = UCase(Trim(FindNode(StringResources.GetCachedString(1276647743), LS, String.Empty, False, False)))
            .Address.Country = Trim(FindNode(StringResources.GetCachedString(1276399804), LS, String.Empty, False, False))
            .Address.CountryCode = CInt(NORRARA.Numeros.Val(NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276399752), LS, String.Empty, False, False), False)))
            .Address.PostalCode = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276647729), LS, String.Empty, False, False), False)
        End With

        ' This five-element path is the deepest used here. The single value read there decides the
        ' final report kind.
        LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276401995), StringResources.GetCachedString(1276842649), StringResources.GetCachedString(1276402001)}
        ' This overwrites the ReportKind read at the sender: a value of exactly 1 gives Canceled
        ' and any other value gives Regular. Foreign cannot survive past this line, even though
        ' the sender flags computed earlier still reflect it.
        pNota.ReportKind = If(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276405410), LS, String.Empty, False, False)) <> 1, FiscalTextWriter.ReportKind.Regular, FiscalTextWriter.ReportKind.Canceled)

        LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276399843)}
        ' Document, Phone, Cnae and Fax are forced empty for the destination instead of being
        ' read, unlike the other parties.
        With pNota.Extras.DestinationParty
            .Name = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276896832), LS, String.Empty, False, False), False)
            .IsCompany = False
            If .Name = String.Empty Then
                .Name = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276837341), LS, String.Empty, False, False), False)
                .IsCompany = True
            End If

            _messageReceived?.Invoke(.Name, .AddressNumber)

            .Email = Trim(FindNode(StringResources.GetCachedString(1276395926), LS, String.Empty, False, False))
            .Complement = Trim(FindNode(StringResources.GetCachedString(1276969030), LS, String.Empty, False, False))
            .Document = String.Empty
            .Phone = String.Empty
            .Cnae = String.Empty
            .Fax = String.Empty
            .Address.Reference = Trim(FindNode(StringResources.GetCachedString(1276399764), LS, String.Empty, False, False))

            LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276399843), StringResources.GetCachedString(1276399870)}
            .Address.Street = Trim(FindNode(StringResources.GetCachedString(1276400504), LS, String.Empty, False, False))
            .Address.StreetNumber = Trim(FindNode(StringResources.GetCachedString(1276400455), LS, String.Empty, False, False))
            .Address.Supplement = Trim(FindNode(StringResources.GetCachedString(1276400461), LS, String.Empty, False, False))
            .Address.District = Trim(FindNode(StringResources.GetCachedString(1276400472), LS, String.Empty, False, False))
            .Address.CityCode = CInt(NORRARA.Numeros.Val(NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276399786), LS, String.Empty, False, False), False)))
            .Address.City = Trim(FindNode(StringResources.GetCachedString(1276399793), LS, String.Empty, False, False))
            .Address.State = UCase(Trim(FindNode(StringResources.GetCachedString(1276647743), LS, String.Empty, False, False)))
            .Address.Country = Trim(FindNode(StringResources.GetCachedString(1276399804), LS, String.Empty, False, False))
            .Address.CountryCode = CInt(NORRARA.Numeros.Val(NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276399752), LS, String.Empty, False, False), False)))
            .Address.PostalCode = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276647729), LS, String.Empty, False, False), False)
        End With

        LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276405422)}
        ' The third party is read like the origin, but under its own element, which the record
        ' fallback below also uses.
        With pNota.Extras.ThirdParty
            .Name = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276896832), LS, String.Empty, False, False), False)
            .IsCompany = False
            If .Name = String.Empty Then
                .Name = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276837341), LS, String.Empty, False, False), False)
                .IsCompany = True
            End If

            _messageReceived?.Invoke(.Name, .AddressNumber)

            .Email = Trim(FindNode(StringResources.GetCachedString(1276395926), LS, String.Empty, False, False))
            .Complement = Trim(FindNode(StringResources.GetCachedString(1276969030), LS, String.Empty, False, False))
            .Address.Reference = Trim(FindNode(StringResources.GetCachedString(1276399764), LS, String.Empty, False, False))
            .Document = Trim(FindNode(StringResources.GetCachedString(1276400393), LS, String.Empty, False, False))
            .Phone = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276400404), LS, String.Empty, False, False), False)
            .Fax = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276400413), LS, String.Empty, False, False), False)
            .Cnae = String.Empty

            LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276405422), StringResources.GetCachedString(1276405428)}
            .Address.Street = Trim(FindNode(StringResources.GetCachedString(1276400504), LS, String.Empty, False, False))
            .Address.StreetNumber = Trim(FindNode(StringResources.GetCachedString(1276400455), LS, String.Empty, False, False))
            .Address.Supplement = Trim(FindNode(StringResources.GetCachedString(1276400461), LS, String.Empty, False, False))
            .Address.District = Trim(FindNode(StringResources.GetCachedString(1276400472), LS, String.Empty, False, False))
            .Address.CityCode = CInt(NORRARA.Numeros.Val(NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276399786), LS, String.Empty, False, False), False)))
            .Address.City = Trim(FindNode(StringResources.GetCachedString(1276399793), LS, String.Empty, False, False))
            .Address.State = UCase(Trim(FindNode(StringResources.GetCachedString(1276647743), LS, String.Empty, False, False)))
            .Address.Country = Trim(FindNode(StringResources.GetCachedString(1276399804), LS, String.Empty, False, False))
            .Address.CountryCode = CInt(NORRARA.Numeros.Val(NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276399752), LS, String.Empty, False, False), False)))
            .Address.PostalCode = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276647729), LS, String.Empty, False, False), False)
        End With

        ' Records are read first from a four-element path. If that yields an empty array, they are
        ' read again from the third-party path, so ReadRecords must return an array rather than
        ' Nothing for the Length test.
        pNota.Extras.Records = ReadRecords(New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276405380), StringResources.GetCachedString(1276405397)})
        If pNota.Extras.Records.Length = 0 Then
            pNota.Extras.Records = ReadRecords(New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276405422)})
        End If

        ' The header's item list is reset to an empty array; the products go to Entries instead.
        pNota.Header.Items = New FiscalTextWriter.Product() {}

        ' The key is reduced by So_Numeros and compared with each party Name in the order
        ' destination, third party, issuer, origin, and the first match becomes Receiver. If two
        ' parties share a name, the earlier case wins. If none matches, Receiver keeps whatever it
        ' held before this call.
        Select Case NORRARA.Formatacao.So_Numeros(_documentKey, False)
            Case pNota.Extras.DestinationParty.Name
                pNota.Receiver = pNota.Extras.DestinationParty
            Case pNota.Extras.ThirdParty.Name
                pNota.Receiver = pNota.Extras.ThirdParty
            Case pNota.Extras.IssuerParty.Name
                pNota.Receiver = pNota.Extras.IssuerParty
            Case pNota.Extras.OriginParty.Name
                pNota.Receiver = pNota.Extras.OriginParty
        End Select

        LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120)}
        ' ReadProducts gets the two-element base path and the CFOP set earlier. The totals loop
        ' below uses pNota.ItemCount as the number of entries to sum, so ItemCount must agree with
        ' the length of Entries.
        pNota.Entries = ReadProducts(LS, pNota.ItemCount, pNota.Header.CFOP)

        With pNota.Totals
            LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276405380), StringResources.GetCachedString(1276405478)}
            ' ChangeTotal uses the first tag. When the result is zero or negative, the second tag
            ' under the same path is used instead.
            .ChangeTotal = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276405489), LS, String.Empty, False, False), NORRARA.Numeros.TiposNumerosValEx.Padrao)
            If .ChangeTotal <= 0 Then
                .ChangeTotal = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276405442), LS, String.Empty, False, False), NORRARA.Numeros.TiposNumerosValEx.Padrao)
            End If

            ' The accumulators are zeroed before summing, so repeated calls on the same document
            ' do not add onto old totals.
            .Summary.BaseAmount = 0
            .Summary.TaxAmount = 0
            .Summary.StBaseAmount = 0
            .Summary.StTaxAmount = 0
            .ProductTotal = 0
            .ServiceTotal = 0

            ' Each amount is summed across entries 0 to ItemCount - 1. For example, two entries
            ' with TaxAmount 10 and 5.5 give a Summary.TaxAmount of 15.5.
            For i As Integer = 0 To pNota.ItemCount - 1
                .Summary.BaseAmount += pNota.Entries(i).Amounts.BaseAmount
                .Summary.TaxAmount += pNota.Entries(i).Amounts.TaxAmount
                .Summary.StBaseAmount += pNota.Entries(i).Amounts.StBaseAmount
                .Summary.StTaxAmount += pNota.Entries(i).Amounts.StTaxAmount
                .ProductTotal += pNota.Entries(i).Amounts.ProductValue
                .ServiceTotal += pNota.Entries(i).Amounts.ServiceValue
            Next

            LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276405454)}
            .Services.Amount = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276405467), LS, String.Empty, False, False), NORRARA.Numeros.TiposNumerosValEx.Padrao)
            ' PaidTotal is the service amount plus the summed tax. A service amount of 100 with
            ' the tax above gives 115.5.
            .PaidTotal = .Services.Amount + .Summary.TaxAmount
        End With

        With pNota.TransportInfo
            LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276405380), StringResources.GetCachedString(1276405478)}
            ' Brand is read from the same four-element path that the loop below walks node by
            ' node.
            .Brand = FindNode(StringResources.GetCachedString(1276405285), LS, String.Empty, False, False)

            ' The path is walked by hand from _rootNode, one SelectDescendantNode step per
            ' element. The walk stops on the first missing element, leaving lNode as Nothing so
            ' the child scan is skipped.
            Dim lNode As XmlNode = _rootNode
            For k As Integer = 0 To UBound(LS)
                lNode = NfceUtilities.SelectDescendantNode(lNode, LS(k), String.Empty, False, False)
                If lNode Is Nothing Then Exit For
            Next

            If lNode IsNot Nothing Then
                ' Only children whose trimmed, lower-cased name equals the cached tag are
                ' examined. Each one carries a code (1 gives net weight, 2 gives gross weight, 3
                ' gives volumes) and a value; other codes are ignored. If a code repeats, the last
                ' child with it wins.
                For Each lChild As XmlNode In lNode.ChildNodes
                    If LCase(Trim(lChild.Name)) = StringResources.GetCachedString(1276405303) Then
                        Select Case NORRARA.Numeros.Val(NfceUtilities.GetNodeTextByPath(lChild, StringResources.GetCachedString(1276405250), Nothing))
                            Case 1
                                .NetWeight = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(lChild, StringResources.GetCachedString(1276405262), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
                            Case 2
                                .GrossWeight = NORRARA.Numeros.ValEx(NfceUtilities.GetNodeTextByPath(lChild, StringResources.GetCachedString(1276405262), Nothing), NORRARA.Numeros.TiposNumerosValEx.Padrao)
                            Case 3
                                .Volumes = CInt(NORRARA.Numeros.Val(NfceUtilities.GetNodeTextByPath(lChild, StringResources.GetCachedString(1276405262), Nothing)))
                        End Select
                    End If
                Next
            End If

            ' A missing weight is filled from the other one. Net 120 with gross 0 gives gross 120,
            ' and the reverse also holds. When both are positive or both are non-positive, nothing
            ' changes.
            If .GrossWeight <= 0 And .NetWeight > 0 Then
                .GrossWeight = .NetWeight
            ElseIf .NetWeight <= 0 And .GrossWeight > 0 Then
                .NetWeight = .GrossWeight
            End If
        End With

        With pNota.PaymentSummary
            Dim lHasPayment As Boolean = False

            ' Modal 1 maps to Road and every other value to Other. This modality, not Modal
            ' itself, drives the destination and third-party payment tests below.
            If pNota.Extras.Modal = 1 Then
                pNota.TransportInfo.Modality = FiscalTextWriter.ModalityKind.Road
            Else
                pNota.TransportInfo.Modality = FiscalTextWriter.ModalityKind.Other
            End If

            ' Modal 2 skips the payment test entirely. Otherwise the key is matched against party
            ' names as in the receiver choice. A destination match needs Road modality, while a
            ' third-party or origin match needs non-Road modality, and both require PayerCode 0. A
            ' key matching only the issuer never enables payment.
            If pNota.Extras.Modal <> 2 Then
                Select Case NORRARA.Formatacao.So_Numeros(_documentKey, False)
                    Case pNota.Extras.DestinationParty.Name
                        If pNota.TransportInfo.Modality = FiscalTextWriter.ModalityKind.Road And pNota.Extras.PayerCode = 0 Then
                            lHasPayment = True
                        End If
                    Case pNota.Extras.ThirdParty.Name, pNota.Extras.OriginParty.Name
                        If Not (pNota.TransportInfo.Modality = FiscalTextWriter.ModalityKind.Road) And pNota.Extras.PayerCode = 0 Then
                            lHasPayment = True
                        End If
                End Select
            End If

            ' Payment data is read only when the test above set lHasPayment; otherwise Change and
            ' Installments keep their previous values.
            If lHasPayment Then
                LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276403416), StringResources.GetCachedString(1276403239)}
                .Change.Description = Trim(FindNode(StringResources.GetCachedString(1276403245), LS, String.Empty, False, False))
                .Change.Value = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276403256), LS, String.Empty, False, False), NORRARA.Numeros.TiposNumerosValEx.Padrao)

                LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276403416)}
                ' Installments are parsed from the payment element's path with IssueDate as the
                ' reference date, which is why the header date must already be set.
                .Installments = ParseInstallments(LS, .InstallmentCount, pNota.Header.IssueDate, Nothing, 0)
            End If
        End With

        With pNota.Header.Identity
            LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276405275)}
            ' Operator is built from two different paths, with the second value appended directly
            ' with no separator. Both reads pass True as FindNode's fourth argument.
            .Operator = Trim(FindNode(StringResources.GetCachedString(1276405351), LS, String.Empty, True, False))

            LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276405362)}
            .Operator &= Trim(FindNode(StringResources.GetCachedString(1276405372), LS, String.Empty, True, False))

            LS = New String() {StringResources.GetCachedString(1276383964), StringResources.GetCachedString(1276402120), StringResources.GetCachedString(1276405321)}
            ' Contact reads the same tag as the second Operator part, but under a different path
            ' element.
            .Contact = Trim(FindNode(StringResources.GetCachedString(1276405372), LS, String.Empty, True, False))

            ' This path does not begin with the shared first element, so Issuer, Protocolo and the
            ' signature date-time come from a different branch of the document.
            LS = New String() {StringResources.GetCachedString(1276405336), StringResources.GetCachedString(1276390595)}
            .Issuer = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276405674), LS, String.Empty, False, False), False)
            .Protocolo = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276400595), LS, String.Empty, False, False), False)

            ' This is the same split, pad and reformat sequence as the issue date. Here the result
            ' stays text: the reformatted date, the cached separator, then the raw time part,
            ' which is empty when no separator was found.
            Dim LS2() As String = Split(Trim(FindNode(StringResources.GetCachedString(1276403628), LS, String.Empty, True, False)), StringResources.GetCachedString(1276871444), -1, CompareMethod.Text)
            ReDim Preserve LS2(1)
            .Signature = NORRARA.Formatacao.Formata_Data(CStr(NfceUtilities.ParseFlexibleDate(LS2(0))), NORRARA.Formatacao.FormatoDatas.DDMMAAAA, False).Replace("/"c, "-"c) & StringResources.GetCachedString(1276871444) & LS2(1)

            ' When no issuer was found, it falls back to a tag read under only the first path
            ' element, this time with a non-empty cached default.
            If Trim(.Issuer) = String.Empty Then
                LS = New String() {StringResources.GetCachedString(1276383964)}
                .Issuer = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276402120), LS, StringResources.GetCachedString(1276685344), False, False), False)
            End If
        End With

        ' Reaching this line always returns True. Failures inside this method arrive only as
        ' exceptions from the conversions above.
        Return True
    End Function

End Class
