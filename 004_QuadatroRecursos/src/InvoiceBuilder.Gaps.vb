Partial Public NotInheritable Class InvoiceBuilder

    ' Members BuildInvoiceData and the fiscal exports call on InvoiceData that no file declares,
    ' written from their callers. skipFiltered works as in InvoiceItemSet.ContainsCfop: a filtered
    ' NFC-e line is left out. Outgoing lines (ItemSet) come before inbound ones (ProductSetData).
    Partial Public Structure InvoiceData

        Private Function AllLines(ByVal skipFiltered As Boolean) As List(Of InvoiceLine)
            Dim lines As New List(Of InvoiceLine)
            For Each group As InvoiceLine() In New InvoiceLine()() {ItemSet.Lines, ProductSetData.Lines}
                If group IsNot Nothing Then
                    lines.AddRange(group.Where(Function(line) Not skipFiltered OrElse line.Record.GetModelKind() <> DocumentKind2.Nfce OrElse Not line.IsFiltered))
                End If
            Next
            Return lines
        End Function

        Private Function AllEntries(ByVal skipFiltered As Boolean) As IEnumerable(Of FiscalTextWriter.ItemEntry)
            Return AllLines(skipFiltered).Where(Function(line) line.Record.Entries IsNot Nothing).SelectMany(Function(line) line.Record.Entries)
        End Function

        ''' <summary>The parties of the documents (sender and receiver with a code), once each.</summary>
        Public Function GetParties(ByVal skipFiltered As Boolean) As FiscalTextWriter.Party()
            Return AllLines(skipFiltered).SelectMany(Function(line) New FiscalTextWriter.Party() {line.Record.Sender, line.Record.Receiver}) _
                .Where(Function(party) party.AddressNumber > 0).GroupBy(Function(party) party.AddressNumber).Select(Function(g) g.First()).ToArray()
        End Function

        ''' <summary>The carriers of the documents (TransportInfo.Count is the carrier's code), once each.</summary>
        Public Function GetCarriers(ByVal skipFiltered As Boolean) As FiscalTextWriter.TransportInfo()
            Return AllLines(skipFiltered).Select(Function(line) line.Record.TransportInfo) _
                .Where(Function(carrier) carrier.Count > 0).GroupBy(Function(carrier) carrier.Count).Select(Function(g) g.First()).ToArray()
        End Function

        ''' <summary>The products of the documents' items (code: Product.Number), once each.</summary>
        Public Function GetItemReferences() As ItemReference()
            Return AllEntries(False).Where(Function(item) Not String.IsNullOrWhiteSpace(item.Product.Number)) _
                .GroupBy(Function(item) item.Product.Number).Select(Function(g) New ItemReference With {.Entry = g.First(), .Code = g.Key}).ToArray()
        End Function

        ''' <summary>The CFOPs of the documents' items, once each; the caller fills blank descriptions.</summary>
        Public Function GetCfopEntries(ByVal skipFiltered As Boolean) As CfopEntry()
            Return AllEntries(skipFiltered).Select(Function(item) Trim(item.Product.CFOP)).Where(Function(cfop) cfop <> String.Empty) _
                .Distinct().Select(Function(cfop) New CfopEntry With {.CFOP = cfop, .Description = String.Empty}).ToArray()
        End Function

        ''' <summary>The units of the item records (BuildInvoiceData looks up each one's name and the conversion factors between them).</summary>
        Public Function GetProductCodes() As String()
            If ItemRecords Is Nothing Then Return New String() {}
            Return ItemRecords.Select(Function(record) Trim(record.Unit)).Where(Function(unit) unit <> String.Empty).Distinct().ToArray()
        End Function

        ''' <summary>The product's price: the program's own lookup (stock price, else the last value).</summary>
        Public Function GetUnitValue(ByVal productCode As String, ByVal useAlternatePrice As Boolean) As Double
            Return AccountingRules.GetUnitPrice(productCode, 0)
        End Function

    End Structure

    ' What the fiscal exports (FiscalTextExporter, TextReportWriter, FiscalReportExporter2) read of
    ' InvoiceData under names of another version. Joined where the code shows the
    ' same thing; the rest are own fields, which this version's builder leaves empty.

    Partial Public Structure InvoiceData

        ''' <summary>The participants: TextReportWriter writes Entries with the same record
        ''' (flag, code, name, country, CNPJ/CPF, IE, city, street, number, complement, district)
        ''' that FiscalTextExporter writes for GetParticipants.</summary>
        Public Function GetParticipants() As ItemEntry()
            Return If(Entries, New ItemEntry() {})
        End Function

        ''' <summary>The item records; with a unit, those of that unit (the caller asks it for a
        ''' unit group, as it matches groups with Item.Product.Unit). skipFiltered and the last
        ''' flag: nothing shows how an item record would be filtered (it holds no document).</summary>
        Public Function GetItemRecords(ByVal skipFiltered As Boolean, ByVal unit As String, ByVal flag As Boolean) As InvoiceItemRecord()
            If ItemRecords Is Nothing Then Return New InvoiceItemRecord() {}
            Return ItemRecords.Where(Function(record) Trim(unit) = String.Empty OrElse UCase(Trim(record.Item.Product.Unit)) = UCase(Trim(unit))).ToArray()
        End Function

        ' The lists the writers look each document's Header.Protocol field up in (FindIndex):
        ' each distinct non-blank value, in the order of the documents.
        Public Function GetObservations(ByVal skipFiltered As Boolean) As String()
            Return ProtocolValues(skipFiltered, Function(p) p.Observation)
        End Function

        Public Function GetComplements(ByVal skipFiltered As Boolean) As String()
            Return ProtocolValues(skipFiltered, Function(p) p.Complement)
        End Function

        Public Function GetPrimaryCodes(ByVal skipFiltered As Boolean) As String()
            Return ProtocolValues(skipFiltered, Function(p) p.PrimaryCode)
        End Function

        Public Function GetSecondaryCodes(ByVal skipFiltered As Boolean) As String()
            Return ProtocolValues(skipFiltered, Function(p) p.SecondaryCode)
        End Function

        Private Function ProtocolValues(ByVal skipFiltered As Boolean, ByVal field As Func(Of FiscalTextWriter.Identity, String)) As String()
            Return AllLines(skipFiltered).Select(Function(line) Trim(field(line.Record.Header.Protocol))).Where(Function(value) value <> String.Empty).Distinct().ToArray()
        End Function

    End Structure

    ' The exporters ask both sets whether a unit group is used: an item of their documents in that unit.
    Partial Public Structure InvoiceItemSet
        Public Function ContainsProduct(ByVal unit As String, ByVal skipFiltered As Boolean) As Boolean
            unit = UCase(Trim(unit))
            Return unit <> String.Empty AndAlso Lines IsNot Nothing AndAlso Lines.Any(Function(line) (Not skipFiltered OrElse line.Record.GetModelKind() <> DocumentKind2.Nfce OrElse Not line.IsFiltered) _
                AndAlso line.Record.Entries IsNot Nothing AndAlso line.Record.Entries.Any(Function(item) UCase(Trim(item.Product.Unit)) = unit))
        End Function
    End Structure

    Partial Public Structure ProductSet
        Public Function ContainsProduct(ByVal unit As String) As Boolean
            Return New InvoiceItemSet With {.Lines = Lines}.ContainsProduct(unit, False)
        End Function

        ''' <summary>ContainsCfopInSet: the set's CFOP test (InvoiceItemSet's is ContainsCfop; the
        ''' caller asks both sets the same way).</summary>
        Public Function ContainsCfop(ByVal cfop As String) As Boolean
            Return ContainsCfopInSet(cfop)
        End Function
    End Structure

    Partial Public Structure InvoiceHeader
        Public Name As String
        Public Cnpj As String
        ''' <summary>Document: TextReportWriter writes DocumentNumber where FiscalTextExporter
        ''' writes Document, in the CNPJ/CPF place of the same opening record (key 1276676932).</summary>
        Public Property DocumentNumber As String
            Get
                Return Document
            End Get
            Set(ByVal value As String)
                Document = value
            End Set
        End Property
        Public IsPerson As Boolean
        Public IsClient As Boolean
        Public PostalCode As String
        Public RegistryNumber As String
        Public Contact As ContactInfo
    End Structure

    ''' <summary>FiscalTextExporter reads Contact.Name/Document; FiscalReportExporter reads Contact
    ''' as text (a name: blank is replaced by a fixed name), which is its Name. Unset, both are
    ''' empty text (the writers take their Length).</summary>
    Public Structure ContactInfo
        Private _name, _document As String
        Public Property Name As String
            Get
                Return If(_name, String.Empty)
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property
        Public Property Document As String
            Get
                Return If(_document, String.Empty)
            End Get
            Set(ByVal value As String)
                _document = value
            End Set
        End Property
        Public Shared Widening Operator CType(ByVal contact As ContactInfo) As String
            Return contact.Name
        End Operator
    End Structure

    Partial Public Structure InvoiceItemRecord
        ''' <summary>Entry: the exporters use record.Unit and record.Item.Product.Unit as one
        ''' thing (the unit they write, the unit they match groups by), and InvoiceBuilder sets
        ''' record.Unit from record.Entry.Product.Unit.</summary>
        Public Property Item As FiscalTextWriter.ItemEntry
            Get
                Return Entry
            End Get
            Set(ByVal value As FiscalTextWriter.ItemEntry)
                Entry = value
            End Set
        End Property
        Public EntryNumber As Integer
        Public EntryType As Integer
        Public Sequence As Integer
        Public ItemKind As Integer
        Public TaxCode As Integer
        Public TaxRate As Double
        Public Rate As Double
        Public Quantity As Double
        Public Value As Double
        Public GroupCode As String
        Public ExportCode As String
        Public ExtraInfo As String
    End Structure

    Partial Public Structure ItemEntry
        ''' <summary>PartyId: InvoiceBuilder sets it to the party's code (AddressNumber, the
        ''' carrier's Count); both exporters write Code as the participant's code.</summary>
        Public Property Code As Integer
            Get
                Return PartyId
            End Get
            Set(ByVal value As Integer)
                PartyId = value
            End Set
        End Property
        Public IsClient As Boolean
        Public IsSupplier As Boolean
        Public IsActive As Boolean
        Public IsDeleted As Boolean
        ''' <summary>Party: FiscalTextExporter writes participant.Participant where TextReportWriter
        ''' writes Participante.Party, field for field in the same participant record.</summary>
        Public Property Participant As FiscalTextWriter.Party
            Get
                Return Party
            End Get
            Set(ByVal value As FiscalTextWriter.Party)
                Party = value
            End Set
        End Property
    End Structure

    ' Unset (this version's builder fills only Payables and Receivables), it is an empty list.
    Partial Public Structure ItemGroups
        Private _items As PaymentRecord()
        Public Property Items As PaymentRecord()
            Get
                Return If(_items, New PaymentRecord() {})
            End Get
            Set(ByVal value As PaymentRecord())
                _items = value
            End Set
        End Property
    End Structure

    Partial Public Structure PaymentRecord
        Public Entry As SaleEntry
        Public Selected As Boolean
        Public Reference As String
        Public Status As EntryKind
        Public LinkedNumber As Integer
        Public LinkedNote As String
    End Structure

    ''' <summary>The sale FiscalReportExporter2 writes for a payment record.</summary>
    Public Structure SaleEntry
        Public Kind As EntryKind
        Public IssueDate As Date
        Public GrossValue As Double
        Public Discount As Double
        Public Surcharge As Double
        Public OtherValue As Double
        Public IsCompany As Boolean
        Public CustomerDocument As String
        Public CompanyDocument As String
        Public State As String
        Public CFOP As String
        Public FirstTaxCode As String
        Public FirstTaxRate As Double
        Public FirstTaxBase As Double
        Public FirstTaxAmount As Double
        Public SecondTaxCode As String
        Public SecondTaxRate As Double
        Public SecondTaxBase As Double
        Public SecondTaxAmount As Double
    End Structure

    ' A unit group and its conversion factors: the builder fills Code, Name and Rates (TargetCode,
    ' Factor); both writers read Code, Description and Rates (Code or Unit, Factor), one to one.
    Partial Public Structure ProductGroup
        Public Property Description As String
            Get
                Return Name
            End Get
            Set(ByVal value As String)
                Name = value
            End Set
        End Property
    End Structure

    Partial Public Structure ProductRate
        Public Property Code As String
            Get
                Return TargetCode
            End Get
            Set(ByVal value As String)
                TargetCode = value
            End Set
        End Property
        Public Property Unit As String
            Get
                Return TargetCode
            End Get
            Set(ByVal value As String)
                TargetCode = value
            End Set
        End Property
    End Structure

    Partial Public Structure TaxSummary
        Public Description As String
        Public Document As String
        Public DueDate As Date
        Public Amount As Double
        Public IsCancelled As Boolean
        Public IsCash As Boolean
        Public IsEcf As Boolean
        Public IsOwnIssue As Boolean
        Public Operation As String
        Public ParticipantCode As Integer
        Public Seller As String
        Public Uf As String
    End Structure

    Partial Public Structure TaxTotals
        Public Additions As Double
        Public Discounts As Double
        Public Interest As Double
        Public Penalty As Double
        Public PisWithheld As Double
        Public CofinsWithheld As Double
        Public CsllWithheld As Double
        Public IrrfWithheld As Double
    End Structure

End Class
