' Copies one XML invoice into a FiscalTextWriter.Document, section by section: header, sender,
' receiver, items, transport, totals, payment and protocol. FillInvoice points tagPath at a parent
' element and then calls FindNode once for each single value. It hands the repeating parts to
' ReadItems and ReadHistory. ReadHistory walks down from _rootNode by itself and returns an array
' of installments. The order of steps matters. ReadHistory gets the issue date that the header
' section already parsed, and the CFOP fallback runs only after both addresses and the items are
' read. The _messageReceived and _progressChanged callbacks run only when they are set.
Imports System.Xml, NORRARA

Partial Public NotInheritable Class InvoiceXmlReader

    '//

    Private Function FillInvoice(ByVal query As String, ByRef p_Nota As FiscalTextWriter.Document, ByRef bdy As String, ByVal Dados As String) As Boolean
        Dim protocolDate As String
        Dim protocolText As String
        Dim dateParts As String()
        ' FindNode looks up each tag below this element chain. tagPath is reassigned before every
        ' later section, so a new lookup must come after the assignment for the section it belongs
        ' to.
        Dim tagPath As String() = {StringResources.GetCachedString(1276682617), StringResources.GetCachedString(1277135313), StringResources.GetCachedString(1276383866), StringResources.GetCachedString(1276685344)}

        With p_Nota.Header
            ' Model, Series and AccessKey are fixed values here and are not read from the XML.
            .Model = 98
            .EmissionKind = OutputKind.Xml
            .Series = 0
            ' The text goes through Val and then CInt, which rounds to the nearest integer and
            ' throws OverflowException outside the Int32 range.
            .Number = CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276404738), tagPath, String.Empty, False, False)))
            .AccessKey = StringResources.GetCachedString(1276851954)
            .StateCode = Trim(FindNode(StringResources.GetCachedString(1276981206), tagPath, String.Empty, False, False))
            .Environment = CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276386766), tagPath, String.Empty, False, False)))
            .IssueDate = NfceUtilities.ParseFlexibleDate(FindNode(StringResources.GetCachedString(1276400179), tagPath, String.Empty, False, False))
            ' IssueTime keeps at most the first five characters, while CancelTime keeps the whole
            ' trimmed text of the same node. For example, "14:32:10" gives "14:32" here and
            ' "14:32:10" below; a shorter text passes through Left unchanged.
            .IssueTime = Trim(Left(FindNode(StringResources.GetCachedString(1276404751), tagPath, String.Empty, False, False), 5))
            ' CancelDate has no tag of its own and copies the already parsed issue date.
            .CancelDate = .IssueDate
            .CancelTime = Trim(FindNode(StringResources.GetCachedString(1276404751), tagPath, String.Empty, False, False))
            .Sequence = 1
            .Identity.Issuer = Trim(FindNode(StringResources.GetCachedString(1276386754), tagPath, String.Empty, False, False))
            ' The number is cast to the enum without a range check, so a value not in the enum is
            ' stored as it is.
            .ProcessingMode = CType(CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276400204), tagPath, String.Empty, False, False))), FiscalTextWriter.ProcessingKind)

            ' Only the XML side is upper-cased and trimmed, so a match needs the cached string to
            ' be upper case. Any other text, including an absent node, gives Normal.
            If UCase(Trim(FindNode(StringResources.GetCachedString(1276400216), tagPath, String.Empty, False, False))) = StringResources.GetCachedString(1276871452) Then
                .Situation = FiscalTextWriter.Situation.Contingency
            Else
                .Situation = FiscalTextWriter.Situation.Normal
            End If

            ' The flag can only be raised to Canceled here, never lowered. A document that arrives
            ' already marked Canceled stays canceled whatever the XML holds.
            If .Identity.Flag <> FiscalTextWriter.ProtocolFlag.Canceled AndAlso UCase(Trim(FindNode(StringResources.GetCachedString(1277108674), tagPath, String.Empty, False, False))) = StringResources.GetCachedString(1277018737) Then
                .Identity.Flag = FiscalTextWriter.ProtocolFlag.Canceled
            End If

            .DocumentModel = CType(CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276404762), tagPath, String.Empty, False, False))), FiscalTextWriter.DocumentModelKind)

            ' Maps the numeric status: 1 gives Authorized, 3 gives Canceled and 4 gives Denied.
            ' Every other value, 2 included, falls to None.
            Select Case NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276404840), tagPath, String.Empty, False, False))
                Case 1
                    .StatusFlag = FiscalTextWriter.StatusKind.Authorized
                Case 3
                    .StatusFlag = FiscalTextWriter.StatusKind.Canceled
                Case 4
                    .StatusFlag = FiscalTextWriter.StatusKind.Denied
                Case Else
                    .StatusFlag = FiscalTextWriter.StatusKind.None
            End Select

            .Purpose = 0
            .OperationType = FiscalTextWriter.OperationKind.Sale
            .IssuanceKind = FiscalTextWriter.IssuanceMode.Normal
            .TaxRegime = FiscalTextWriter.RegimeKind.None
            ' Sequence was set to 1 a few lines above, so this comparison yields False.
            .IsOnline = (.Sequence = 0)
        End With

        '//Emitente
        tagPath = New String() {StringResources.GetCachedString(1276682617), StringResources.GetCachedString(1277135313), StringResources.GetCachedString(1276383866), StringResources.GetCachedString(1276386779)}
        With p_Nota.Sender
            ' A reportType of 1 or 2 marks the document as issued and any other value as received.
            ' That same result sets Sender.IsCanceled on the next line.
            Dim reportType As Integer = CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276404859), tagPath, String.Empty, False, False)))
            p_Nota.ReportKind = If(reportType = 1 OrElse reportType = 2, FiscalTextWriter.ReportKind.Issued, FiscalTextWriter.ReportKind.Received)
            .IsCanceled = (p_Nota.ReportKind = FiscalTextWriter.ReportKind.Issued)
            .IsForeign = False
            ' Name keeps only the digits of the node text. IsCompany is True when that digit
            ' string has 11 characters or fewer: 11 digits give True, 14 give False.
            .Name = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276896832), tagPath, String.Empty, False, False), False)
            .IsCompany = Len(.Name) <= 11
            ' The callback runs before the address block below is read, so it sees AddressNumber
            ' as it stood before this fill.
            If _messageReceived IsNot Nothing Then
                _messageReceived.Invoke(.Name, .AddressNumber)
            End If
            .Email = Trim(FindNode(StringResources.GetCachedString(1276395926), tagPath, String.Empty, False, False))
            .Complement = Trim(FindNode(StringResources.GetCachedString(1276969030), tagPath, String.Empty, False, False))
            .Document = String.Empty
            .Fax = String.Empty
            .Phone = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276400404), tagPath, String.Empty, False, False), False)
            .Country = Trim(FindNode(StringResources.GetCachedString(1276404808), tagPath, String.Empty, False, False))
            .Address.Reference = Trim(FindNode(StringResources.GetCachedString(1276399764), tagPath, String.Empty, False, False))

            ' Switches to a child element of the sender for the address fields; this path is the
            ' sender path plus one tag.
            tagPath = New String() {StringResources.GetCachedString(1276682617), StringResources.GetCachedString(1277135313), StringResources.GetCachedString(1276383866), StringResources.GetCachedString(1276386779), StringResources.GetCachedString(1276404821)}
            .Address.Street = Trim(FindNode(StringResources.GetCachedString(1276400504), tagPath, String.Empty, False, False))
            .Address.Number = Trim(FindNode(StringResources.GetCachedString(1276400455), tagPath, String.Empty, False, False))
            .Address.Complement = Trim(FindNode(StringResources.GetCachedString(1276400461), tagPath, String.Empty, False, False))
            .Address.District = Trim(FindNode(StringResources.GetCachedString(1276400472), tagPath, String.Empty, False, False))
            ' Non-digits are removed before Val and CInt, so "12-34" becomes 1234. Text with no
            ' digits at all reaches Val as an empty string.
            .Address.CityCode = CInt(NORRARA.Numeros.Val(NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276399786), tagPath, String.Empty, False, False), False)))
            .Address.CityName = Trim(FindNode(StringResources.GetCachedString(1276399793), tagPath, String.Empty, False, False))
            ' Uf is stored upper-cased and trimmed, which lets the CFOP choice below compare
            ' sender and receiver states directly.
            .Address.Uf = UCase(Trim(FindNode(StringResources.GetCachedString(1276647743), tagPath, String.Empty, False, False)))
            .Address.PostalCode = Trim(FindNode(StringResources.GetCachedString(1276399804), tagPath, String.Empty, False, False))
            .Address.CountryCode = CInt(NORRARA.Numeros.Val(NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276399752), tagPath, String.Empty, False, False), False)))
            .Address.Phone = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276647729), tagPath, String.Empty, False, False), False)
        End With

        '//Destinatario
        tagPath = New String() {StringResources.GetCachedString(1276682617), StringResources.GetCachedString(1277135313), StringResources.GetCachedString(1276383866), StringResources.GetCachedString(1276405155)}
        With p_Nota.Receiver
            ' The receiver's name uses the same tag as the sender's. If it yields no digits, a
            ' second tag is tried and the receiver is flagged as a company; otherwise IsCompany
            ' stays False whatever the length.
            .Name = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276896832), tagPath, String.Empty, False, False), False)
            .IsCompany = False
            If .Name = String.Empty Then
                .Name = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276837341), tagPath, String.Empty, False, False), False)
                .IsCompany = True
            End If
            If _messageReceived IsNot Nothing Then
                _messageReceived.Invoke(.Name, .AddressNumber)
            End If
            .Email = Trim(FindNode(StringResources.GetCachedString(1276395926), tagPath, String.Empty, False, False))
            .Country = Trim(FindNode(StringResources.GetCachedString(1276404808), tagPath, String.Empty, False, False))
            .Complement = FindNode(StringResources.GetCachedString(1276969030), tagPath, String.Empty, False, False)
            ' A Complement equal to the cached marker string is kept verbatim; any other value is
            ' reduced to its digits.
            If .Complement <> StringResources.GetCachedString(1276379371) Then
                .Complement = NORRARA.Formatacao.So_Numeros(.Complement, False)
            End If
            .Phone = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276400404), tagPath, String.Empty, False, False), False)
            ' The second phone tag is read only when the first one yields no digits.
            If .Phone = String.Empty Then
                .Phone = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276405166), tagPath, String.Empty, False, False), False)
            End If
            .Address.Reference = Trim(FindNode(StringResources.GetCachedString(1276399764), tagPath, String.Empty, False, False))

            tagPath = New String() {StringResources.GetCachedString(1276682617), StringResources.GetCachedString(1277135313), StringResources.GetCachedString(1276383866), StringResources.GetCachedString(1276405155), StringResources.GetCachedString(1276405172)}
            .Address.Street = Trim(FindNode(StringResources.GetCachedString(1276400504), tagPath, String.Empty, False, False))
            .Address.Number = Trim(FindNode(StringResources.GetCachedString(1276400455), tagPath, String.Empty, False, False))
            .Address.Complement = Trim(FindNode(StringResources.GetCachedString(1276400461), tagPath, String.Empty, False, False))
            .Address.District = Trim(FindNode(StringResources.GetCachedString(1276400472), tagPath, String.Empty, False, False))
            .Address.CityCode = CInt(NORRARA.Numeros.Val(NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276399786), tagPath, String.Empty, False, False), False)))
            .Address.CityName = Trim(FindNode(StringResources.GetCachedString(1276399793), tagPath, String.Empty, False, False))
            .Address.Uf = UCase(Trim(FindNode(StringResources.GetCachedString(1276647743), tagPath, String.Empty, False, False)))
            .Address.PostalCode = Trim(FindNode(StringResources.GetCachedString(1276399804), tagPath, String.Empty, False, False))
            .Address.CountryCode = CInt(NORRARA.Numeros.Val(NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276399752), tagPath, String.Empty, False, False), False)))
            .Address.Phone = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276647729), tagPath, String.Empty, False, False), False)
        End With

        '//Itens
        tagPath = New String() {StringResources.GetCachedString(1276682617), StringResources.GetCachedString(1277135313), StringResources.GetCachedString(1276383866)}
        ' The items are read from the body element itself, one level above the sender and receiver
        ' paths.
        p_Nota.Entries = ReadItems(tagPath, p_Nota.ItemCount)

        ' This runs only when CFOP is still empty after the items. Differing country codes, or a
        ' sender Uf equal to the cached value, choose the first code; otherwise differing Ufs
        ' choose the second and equal Ufs the third. For example, equal country codes with Ufs
        ' "AA" and "BB" give the second code.
        If p_Nota.Header.CFOP = String.Empty Then
            If p_Nota.Sender.Address.CountryCode <> p_Nota.Receiver.Address.CountryCode OrElse UCase(Trim(p_Nota.Sender.Address.Uf)) = StringResources.GetCachedString(1277113877) Then
                p_Nota.Header.CFOP = StringResources.GetCachedString(1277121631)
            ElseIf p_Nota.Sender.Address.Uf <> p_Nota.Receiver.Address.Uf Then
                p_Nota.Header.CFOP = StringResources.GetCachedString(1277119030)
            Else
                p_Nota.Header.CFOP = StringResources.GetCachedString(1277119019)
            End If
        End If

        '//Transportadora
        With p_Nota.TransportInfo
            tagPath = New String() {StringResources.GetCachedString(1276682617), StringResources.GetCachedString(1277135313), StringResources.GetCachedString(1276383866), StringResources.GetCachedString(1276405120)}
            .Document = Trim(FindNode(StringResources.GetCachedString(1276405141), tagPath, String.Empty, False, False))
            .Plate = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276405226), tagPath, String.Empty, False, False), False)
            ' IsTrailer is True when the digit-only plate has at most 11 characters, and that
            ' includes an empty plate.
            .IsTrailer = Len(.Plate) <= 11
            .Route = Trim(FindNode(StringResources.GetCachedString(1276405246), tagPath, String.Empty, False, False))
            .Uf = UCase(Trim(FindNode(StringResources.GetCachedString(1276405202), tagPath, String.Empty, False, False)))
            .PostalCode = String.Empty
            ' Notes gets a fixed cached text, not a value from the XML.
            .Notes = StringResources.GetCachedString(1276645316)
            .Rntc = Trim(FindNode(StringResources.GetCachedString(1276405024), tagPath, String.Empty, False, False))
            .Rntrc = Trim(FindNode(StringResources.GetCachedString(1276405040), tagPath, String.Empty, False, False))
            .City = Trim(FindNode(StringResources.GetCachedString(1276404992), tagPath, String.Empty, False, False))
            .Modality = CType(CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276405011), tagPath, String.Empty, False, False))), FiscalTextWriter.ModalityKind)
            ' Passes Plate, Document and Count once the transport block is filled; this method
            ' does not assign Count.
            If _progressChanged IsNot Nothing Then
                _progressChanged.Invoke(.Plate, .Document, .Count)
            End If
        End With

        '//Totais
        With p_Nota.Totals
            ' This path points at the totals element. The paths on the later lines each add one
            ' tag to reach two sub-groups of amounts.
            tagPath = New String() {StringResources.GetCachedString(1276682617), StringResources.GetCachedString(1277135313), StringResources.GetCachedString(1276383866), StringResources.GetCachedString(1277011557)}
            .Summary.ApproximateTaxes = 0
            .ChangeTotal = 0
            ' Each amount is parsed by ValEx with mode 0; when the node is absent, FindNode's
            ' empty default is what ValEx receives.
            .InsuranceTotal = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276400126), tagPath, String.Empty, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
            .PaidTotal = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276405093), tagPath, String.Empty, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))

            tagPath = New String() {StringResources.GetCachedString(1276682617), StringResources.GetCachedString(1277135313), StringResources.GetCachedString(1276383866), StringResources.GetCachedString(1277011557), StringResources.GetCachedString(1276405104)}
            .Amounts.GrossAmount = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276405118), tagPath, String.Empty, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
            .Amounts.BaseAmount = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276405067), tagPath, String.Empty, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
            .Amounts.TaxAmount = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276399972), tagPath, String.Empty, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
            .Amounts.DeductionAmount = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276405086), tagPath, String.Empty, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
            .Amounts.WithheldAmount = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276404393), tagPath, String.Empty, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))

            tagPath = New String() {StringResources.GetCachedString(1276682617), StringResources.GetCachedString(1277135313), StringResources.GetCachedString(1276383866), StringResources.GetCachedString(1277011557), StringResources.GetCachedString(1276404408)}
            .Services.ServiceAmount = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276399921), tagPath, String.Empty, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
            .Services.IssAmount = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276404358), tagPath, String.Empty, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
            .Services.IssBase = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276399933), tagPath, String.Empty, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
            .Services.PisAmount = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276404371), tagPath, String.Empty, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
            .Services.CofinsAmount = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276404450), tagPath, String.Empty, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))

            ' These totals are set to zero instead of being read, which overwrites whatever the
            ' passed document held.
            .Summary.IcmsBase = 0
            .Summary.IcmsAmount = 0
            .Summary.StBase = 0
            .Summary.StAmount = 0
            .Summary.IpiAmount = 0
            .Summary.FcpAmount = 0
            .Reform.TaxAmount = 0
            .ProductTotal = 0
            .ServiceTotal = 0
            .DiscountTotal = 0
            .FreightTotal = 0
            .OtherTotal = 0
            .Discount.Amount = 0
        End With

        '//Pagamento
        With p_Nota.PaymentSummary
            tagPath = New String() {StringResources.GetCachedString(1276682617), StringResources.GetCachedString(1277135313), StringResources.GetCachedString(1276383866), StringResources.GetCachedString(1277011557)}
            ' The change amount comes from the totals element, not from the payment element that
            ' the installments use.
            p_Nota.PaymentSummary.Change.Amount = NORRARA.Numeros.ValEx(FindNode(StringResources.GetCachedString(1276404463), tagPath, String.Empty, False, False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
            .Change.Description = String.Empty

            tagPath = New String() {StringResources.GetCachedString(1276682617), StringResources.GetCachedString(1277135313), StringResources.GetCachedString(1276383866), StringResources.GetCachedString(1276404418)}
            ' ReadHistory needs the IssueDate parsed at the top of this method to decide which
            ' installments are paid, and it writes InstallmentCount through its ByRef count.
            .Installments = ReadHistory(tagPath, .InstallmentCount, p_Nota.Header.IssueDate)
        End With

        tagPath = New String() {StringResources.GetCachedString(1276682617), StringResources.GetCachedString(1277135313), StringResources.GetCachedString(1276383866)}
        With p_Nota.Header
            ' This is the only lookup in the method that passes True for both trailing FindNode
            ' flags.
            .Identity.Operator = Trim(FindNode(StringResources.GetCachedString(1276403207), tagPath, String.Empty, True, True))
            .Identity.Contact = String.Empty
            .Revision = CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276404428), tagPath, String.Empty, False, False)))
        End With

        '//Protocolo
        With p_Nota.Header.Identity
            ' The protocol lookups use a shorter path: the root tag plus one element that sits
            ' beside the invoice body, not inside it.
            tagPath = New String() {StringResources.GetCachedString(1276682617), StringResources.GetCachedString(1276391002)}
            .Protocolo = NORRARA.Formatacao.So_Numeros(FindNode(StringResources.GetCachedString(1276400595), tagPath, String.Empty, False, False), False)

            ' When no protocol digits are found, a fallback reads a status under another path, and
            ' it goes on only when that status is exactly 100.
            If .Protocolo Is Nothing OrElse .Protocolo.Equals(String.Empty) Then
                If CInt(NORRARA.Numeros.Val(FindNode(StringResources.GetCachedString(1276391314), New String() {StringResources.GetCachedString(1276404444), StringResources.GetCachedString(1276993203)}, String.Empty, True, False))) = 100 Then
                    protocolText = FindNode(StringResources.GetCachedString(1276404272), New String() {StringResources.GetCachedString(1276404444), StringResources.GetCachedString(1276993203), StringResources.GetCachedString(1276404286)}, String.Empty, True, False)
                    ' Removes every occurrence, ignoring case, of a cached prefix, then the
                    ' Environment number, then a cached suffix. The rest becomes Protocolo only if
                    ' NORRARA's IsNumeric accepts it; otherwise Protocolo stays empty.
                    protocolText = Trim(Replace(protocolText, StringResources.GetCachedString(1276404232) & p_Nota.Header.Environment & StringResources.GetCachedString(1276404255), String.Empty, 1, -1, CompareMethod.Text))
                    If NORRARA.Numeros.IsNumeric(protocolText) Then
                        .Protocolo = NORRARA.Formatacao.So_Numeros(protocolText, False)
                    End If
                End If
            Else
                ' When a protocol is present, its date text is read and upper-cased. If the text
                ' lacks the first separator but contains the second, the second is swapped for the
                ' first, so Split only has to deal with one separator.
                protocolDate = Trim(FindNode(StringResources.GetCachedString(1276403628), tagPath, String.Empty, True, False)).ToUpper()
                If Not protocolDate.Contains(StringResources.GetCachedString(1276871444)) AndAlso protocolDate.Contains(StringResources.GetCachedString(1276644595)) Then
                    protocolDate = Replace(protocolDate, StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1276871444))
                End If
                dateParts = Split(protocolDate, StringResources.GetCachedString(1276871444))
                ' Forces dateParts to exactly two elements. A text without a separator yields one
                ' part, the added second is Nothing, and Trim turns that into an empty string;
                ' parts beyond the second are dropped.
                ReDim Preserve dateParts(1)
                ' The date part is reformatted by CDataBrasil, its slashes become hyphens, and it
                ' is joined to the trimmed time part with the separator.
                .Signature = NORRARA.Formatacao.CDataBrasil(dateParts(0), False, StringResources.GetCachedString(1276649005)).Replace("/"c, "-"c) & StringResources.GetCachedString(1276871444) & Trim(dateParts(1))
            End If
        End With

        Return True
    End Function

    '//

    Private Function ReadHistory(ByRef tagPath As String(), ByRef count As Short, ByVal issueDate As DateTime) As FiscalTextWriter.Installment()
        Dim valueNode As XmlNode
        Dim index As Short
        Dim installments As FiscalTextWriter.Installment() = Nothing
        ' count is reset first, so every early Nothing return leaves it at 0.
        count = 0
        Dim level As Integer
        Dim current As XmlNode
        Dim ignoreNamespace As Boolean = False

        Try
            ' Namespace-insensitive lookup is used only when the path starts with the root tag; an
            ' exception during this test falls back to False.
            ignoreNamespace = tagPath.Length > 0 AndAlso tagPath(0).Equals(StringResources.GetCachedString(1276682617))
        Catch ex As Exception
            ignoreNamespace = False
        End Try

        current = _rootNode
        Dim child As XmlNode
        Dim itemName As String

        ' Walks down one tag at a time from _rootNode and skips the root tag itself, because the
        ' walk already starts there; any missing step ends the method with Nothing.
        For level = 0 To UBound(tagPath)
            If Not tagPath(level).Equals(StringResources.GetCachedString(1276682617)) Then
                current = NfceUtilities.SelectDescendantNode(current, tagPath(level), String.Empty, ignoreNamespace, False)
                If current Is Nothing Then
                    Return Nothing
                End If
            End If
        Next

        If current.ChildNodes Is Nothing Then
            Return Nothing
        End If

        index = 0
        itemName = StringResources.GetCachedString(1276403239)

        For Each child In current.ChildNodes
            ' Child names are lower-cased and trimmed before the comparison, so only a lower-case
            ' itemName can ever match.
            If LCase(Trim(child.Name)) = itemName Then
                valueNode = NfceUtilities.SelectDescendantNode(child, StringResources.GetCachedString(1276403245), String.Empty, False, False)
                ' A child counts only when its first value node has non-blank text; other children
                ' are skipped without taking an array slot.
                If valueNode IsNot Nothing AndAlso Trim(valueNode.InnerText) <> String.Empty Then
                    ' The array grows by one element for each accepted child, and ReDim Preserve
                    ' keeps the earlier entries.
                    ReDim Preserve installments(index)
                    installments(index).Number = Trim(valueNode.InnerText)
                    valueNode = Nothing

                    valueNode = NfceUtilities.SelectDescendantNode(child, StringResources.GetCachedString(1276403664), String.Empty, False, False)
                    If valueNode IsNot Nothing Then
                        ' If the due-date node is absent, DueDate keeps the element's default
                        ' value.
                        installments(index).DueDate = NfceUtilities.ParseFlexibleDate(Trim(valueNode.InnerText))
                        valueNode = Nothing
                    End If

                    installments(index).IsPrimary = False
                    ' This is exact DateTime equality, so a different time of day counts as
                    ' unpaid. An absent due date keeps its default and is marked paid only if
                    ' issueDate also holds that default.
                    If installments(index).DueDate = issueDate Then
                        installments(index).IsPaid = True
                    Else
                        installments(index).IsPaid = False
                    End If

                    valueNode = NfceUtilities.SelectDescendantNode(child, StringResources.GetCachedString(1276404344), String.Empty, False, False)
                    If valueNode IsNot Nothing Then
                        ' An absent amount node leaves Amount at its default and the entry is
                        ' still kept.
                        installments(index).Amount = NORRARA.Numeros.ValEx(Trim(valueNode.InnerText), CType(0, NORRARA.Numeros.TiposNumerosValEx))
                        valueNode = Nothing
                    End If

                    ' index is a Short, so more than 32767 accepted children would overflow.
                    index += 1S
                End If
            End If
        Next

        ' count ends equal to the array's length, or 0 with a Nothing result when no child
        ' matched.
        count = index
        Return installments
    End Function

End Class
