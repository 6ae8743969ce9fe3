Partial Public NotInheritable Class FiscalTextWriter

    ' Fields of FiscalNoteService (LoadEntryDocument/FillInvoiceItems, FillDocument/AppendTaxItems) that no
    ' declared field is shown to hold. Where the code shows the same element (the same column key or
    ' constant in the same branch of AppendTaxItems, the only field of an enum type), the name was renamed in the
    ' file to the declared field instead; these are the rest, kept apart.

    Partial Public Structure Address
        Public CountryId As Integer
    End Structure

    Partial Public Structure Cancellation
        Public Reason As String
    End Structure

    Partial Public Structure DiscountInfo
        Public Code As String
    End Structure

    Partial Public Structure ExtraData
        Public DeclarationNumber, ClearancePlace, ClearanceState As String
        Public DeclarationDate, ClearanceDate As Date
        Public ExporterCode, ManufacturerCode, AdditionNumber As Integer
        Public AdditionSequence As Short
        Public MarineFreightFee, CustomsBase, CustomsExpenses, ImportTax, IofValue As Double
    End Structure

    Partial Public Structure InvoiceHeader
        Public CityCode, EmissionFlag As Integer
        Public ModelNumber As Short
        Public IsBlocked, IsFinalConsumer, IsTest, UsesPayableScheme, ForceIpiGroup, SkipIpiGroup As Boolean
        Public OperationName, OperationNature, ReferenceNumber, SupplierCode, PaymentDateText As String
        Public VehiclePlate, VehicleUf As String
        Public VehicleState As TriState
        Public PaymentDate As Date
        Public History As HistoryNote
    End Structure

    Public Structure HistoryNote
        Public Text, Hora As String
        Public Data As Date
    End Structure

    ' LoadEntryDocument's Header.Info and FillDocument's Header.Notes (access key, protocol status As ProtocolFlag) are
    ' renamed to Identity in the files (its Flag is the only ProtocolFlag field); their notes are these.
    Partial Public Structure Identity
        Public TaxpayerNotes, FiscoNotes, ContributorInfo, FiscalInfo, Reference As String
    End Structure

    Partial Public Structure ItemValues
        Public Rate, PisValue, CofinsValue, StReductionComplement, DeferredValue As Double
        Public EffectiveRate, EffectiveBaseShare, EffectiveBase, EffectiveValue As Double
        Public FcpRetainedBase, FcpRetainedRate, FcpRetainedValue As Double
        Public IcmsValue, FreightValue, InsuranceValue, SubstitutionBase, SubstitutionValue As Double
        Public IpiFramework As Integer
        Public Kind, TaxCode As String
        Public Interstate As InterstateShare
        Public Devolution As ReturnedAmounts
    End Structure

    Public Structure InterstateShare
        Public DestinationBase, DestinationRate, DestinationValue, DestinationFcpRate, DestinationFcpValue As Double
        Public InterstateRate, SharePercent, OriginValue As Double
    End Structure

    Public Structure ReturnedAmounts
        Public Amount, Discount, Ipi, Other As Double
    End Structure

    Partial Public Structure Party
        Public RegistrationIndicator As Integer
        Public IsIndividual, IsSimpleNational, ExceedsSublimit, FeatureEnabled, SubModeEnabled, IsIdentified, IsAlternate As Boolean
        Public ActivityCode, MunicipalRegistration, SuframaCode, SuframaRegistration, OriginCountry, RegionalCode, ExtraRegistration As String
    End Structure

    Partial Public Structure PaymentSummary
        Public AccessoryExpenses As Double
        Public Count As Short
        Public Invoice As BillInfo
        Public Advance As AdvanceInfo
    End Structure

    Public Structure BillInfo
        Public Number As String
        Public Amount As Double
    End Structure

    Public Structure AdvanceInfo
        Public Description As String
        Public Amount As Double
    End Structure

    Partial Public Structure ProductInfo
        Public Description, Cest, ExTipi, OrderNumber, ReferencedKey, ReferencedNumber, AnpCode, SpecialRegime, TaxUnit As String
        Public ReferencedSeries As Integer
        Public ExcludedFromTotal As Boolean
        Public TotalValue, TaxQuantity, TaxUnitPrice, Freight, Insurance, InsuranceValue, OtherExpenses, InternalIcms As Double
    End Structure

    Partial Public Structure ReformTotals
        Public Value As Double
    End Structure

    Partial Public Structure TaxAmounts
        Public IncomeTax, SocialContribution, Pis, Cofins, Inss As Double
    End Structure

    Partial Public Structure TaxSummary
        Public CalculationBase, TaxValue, SubstitutionBase, SubstitutionValue As Double
        Public ItemsSubstitutionBase, ItemsSubstitutionValue, GoodsValue As Double
    End Structure

    Partial Public Structure TaxValues
        ''' <summary>AppendTaxItems reads the same two columns into its obfuscated jkz / jla (renamed to these).</summary>
        Public ServiceListCode, CityCode As Integer
        Public FederalTaxBase, FederalTaxRate, FederalTaxValue, StateTaxBase, StateTaxRate, StateTaxValue As Double
        Public CityTaxBase, CityTaxRate, CityTaxValue, ImportTaxBase, ImportTaxRate, ImportTaxValue As Double
        Public IssBase, IssRate, IssValue, FundBase As Double
    End Structure

    Partial Public Structure Totals
        Public ProductsValue, OtherExpenses, InternalIcms, DuplicatesTotal, NetTotal, AccessoryExpenses As Double
        Public Freight As FreightInfo
        Public SubstitutionTax As SubstitutionTotals
        Public OwnOperation As OwnOperationTotals
        Public RetainedSt As RetainedStTotals
    End Structure

    Public Structure FreightInfo
        Public Value As Double
    End Structure

    Public Structure SubstitutionTotals
        Public Base As Double
        Public OriginalValue, Description As String
    End Structure

    Public Structure OwnOperationTotals
        Public Base, FundValue, FundBase, IcmsValue, ItemsIcms As Double
    End Structure

    Public Structure RetainedStTotals
        Public Base, Value, RecipientBase, RecipientValue As Double
    End Structure

    Partial Public Structure TransportInfo
        Public TaxId, CarrierName, StateRegistration, EmitterName, OwnerName, VehiclePlate, VehicleCode, VehicleUf As String
        Public Registration, SealNumber, Seal, Address, State, PlateState, Kind As String
        Public IsIndividual As Boolean
        Public VolumeQuantity As Integer
    End Structure

End Class
