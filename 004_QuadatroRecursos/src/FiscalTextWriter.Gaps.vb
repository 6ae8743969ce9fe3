Partial Public NotInheritable Class FiscalTextWriter

    ' Fields the fiscal exports (FiscalTextExporter, TextReportWriter, FiscalReportExporter) read
    ' under names of another version of these records. Joined where the code shows
    ' the declared field holding the same thing (said at each); the rest are own fields, which the
    ' builders of this version leave empty.

    ' InvoiceBuilder fills the company's Address from EnderecoService: StateRegistration =
    ' Numero, Neighborhood = Bairro, State = CEP (BuildDocumentText writes them as nro, xBairro
    ' and CEP); the exporters read them as Number, District and PostalCode.
    Partial Public Structure Address
        Public Property Number As String
            Get
                Return StateRegistration
            End Get
            Set(ByVal value As String)
                StateRegistration = value
            End Set
        End Property
        Public Property District As String
            Get
                Return Neighborhood
            End Get
            Set(ByVal value As String)
                Neighborhood = value
            End Set
        End Property
        Public Property PostalCode As String
            Get
                Return State
            End Get
            Set(ByVal value As String)
                State = value
            End Set
        End Property
    End Structure

    Partial Public Structure ChangeInfo
        Public Total As String
        Public Reference As String
    End Structure

    Partial Public Structure Document
        Public Seller As Party
        Public Buyer As Party
        Public Identification As DocumentIdentification
        ''' <summary>Entries: the document's items, its only ItemEntry list (TextReportWriter
        ''' writes Record.Entries where FiscalReportExporter reads Record.Items).</summary>
        Public Property Items As ItemEntry()
            Get
                Return Entries
            End Get
            Set(ByVal value As ItemEntry())
                Entries = value
            End Set
        End Property
    End Structure

    Public Structure DocumentIdentification
        Public Series As String
        Public Number As Integer
        Public IssueDate As Date
        Public Issuer As IssuerInfo
    End Structure

    Public Structure IssuerInfo
        Public Protocol As ProtocolFlag
    End Structure

    Partial Public Structure Installment
        Public IsCash As Boolean
    End Structure

    Partial Public Structure InvoiceHeader
        Public EntryDate As Date
        Public HasWithholding As Boolean
        Public IsOwnIssue As Boolean
        Public UfCode As Integer
        ''' <summary>Identity: the exporters read Protocol.Flag (Authorized/Canceled/Denied) where
        ''' InvoiceBuilder sets the document's status, Identity.Flag (ProtocolStatus), the
        ''' header's only ProtocolFlag; Protocol.AccessKey is Identity's AccessKey.</summary>
        Public Property Protocol As Identity
            Get
                Return Identity
            End Get
            Set(ByVal value As Identity)
                Identity = value
            End Set
        End Property
    End Structure

    Partial Public Structure Identity
        Public PrimaryCode As String
        Public SecondaryCode As String
        Public Complement As String
        Public Observation As String
    End Structure

    Partial Public Structure ItemValues
        Public Cst As String
        Public IcmsSituation As String
        Public IssSituation As String
        Public PisSituation As String
        Public TaxSituation As String
        Public IssServiceCode As Integer
        Public BaseReduction As Double
        Public CreditValue As Double
        Public IcmsDebit As Double
        Public IcmsReduction As Double
        Public IpiAmount As Double
        Public IssRate As Double
        Public IssValue As Double
        Public OtherValue As Double
        Public PisDue As Double
        Public PresumedBase As Double
    End Structure

    Partial Public Structure Party
        ''' <summary>AddressNumber: the party's code (InvoiceBuilder makes it ItemEntry.PartyId,
        ''' the code the exporters write as ItemEntry.Code and look documents' parties up by).</summary>
        Public Property Code As Integer
            Get
                Return AddressNumber
            End Get
            Set(ByVal value As Integer)
                AddressNumber = value
            End Set
        End Property
        ''' <summary>Not IsCompany: the exporters leave the CNPJ field blank when IsPerson;
        ''' BuildDocumentText picks the CNPJ element when IsCompany.</summary>
        Public Property IsPerson As Boolean
            Get
                Return Not IsCompany
            End Get
            Set(ByVal value As Boolean)
                IsCompany = Not value
            End Set
        End Property
        Public Cnpj As String
        Public DocumentNumber As String
        Public PostalCode As String
    End Structure

    Partial Public Structure ProductInfo
        Public AdditionalInfo As String
        Public Complement As String
        Public AverageCost As Double
        Public UnitCost As Double
        Public DiscountAmount As Double
        Public FreightAmount As Double
        Public InsuranceAmount As Double
        Public OtherAmount As Double
        Public TotalAmount As Double
        Public TotalPrice As Double
        Public UnitPrice As Double
        Public Classification As String
        Public NcmCode As String
    End Structure

    Partial Public Structure ReformTotals
        Public IpiValue As Double
    End Structure

    Partial Public Structure ServiceTotals
        Public ServiceValue As Double
    End Structure

    Partial Public Structure Shipment
        Public Kind As Integer
        Public Delivery As Party
        Public DeliveryLocation As Party
        Public Pickup As Party
        Public PickupLocation As Party
    End Structure

    Partial Public Structure TaxAmounts
        Public PisAmount As Double
        Public PisValue As Double
        Public CofinsAmount As Double
        Public CofinsValue As Double
    End Structure

    Partial Public Structure TaxSummary
        Public Base As Double
        Public Value As Double
        Public TaxBase As Double
        Public StValue As Double
        Public FcpValue As Double
        Public FcpOrigin As Double
        Public FcpDestination As Double
    End Structure

    Partial Public Structure TaxValues
        Public ServiceItem As String
    End Structure

    Partial Public Structure Totals
        Public GrossTotal As Double
        Public Insurance As Double
        Public Ipi As TaxSummary
    End Structure

End Class
