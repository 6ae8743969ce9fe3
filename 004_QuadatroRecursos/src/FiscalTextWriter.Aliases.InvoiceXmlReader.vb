Partial Public NotInheritable Class FiscalTextWriter

    ' Names InvoiceXmlReader (its NF-e, CT-e and NFS-e/event readers) uses for fields of these records.
    ' Joined (alias) only where the code shows the same element: another piece of the reader, the
    ' PDF or a caller of the reader puts the same tag key / the same thing in the declared field.
    ' Every other name is the reader's own field: no declared field is shown to hold it.

    Partial Public Structure InvoiceHeader
        ''' <summary>The reader's document kind (Invoice/Event/Other): EmissionKind, the only OutputKind field;
        ''' the NF-e reader leaves it as ParseResponse set it unless the model is 55/65; InvoicePdfReport takes it from EmissionKind.</summary>
        Public Property Kind As OutputKind
            Get
                Return EmissionKind
            End Get
            Set(value As OutputKind)
                EmissionKind = value
            End Set
        End Property
    End Structure

    Partial Public Structure Address
        ''' <summary>The CT-e reader's name for key 1276400461, which the NF-e and NFS-e readers read into Complement.</summary>
        Public Property Supplement As String
            Get
                Return Complement
            End Get
            Set(value As String)
                Complement = value
            End Set
        End Property
        ''' <summary>The CT-e reader's name for key 1276400455 (NF-e and NFS-e readers: Number).</summary>
        Public Property StreetNumber As String
            Get
                Return Number
            End Get
            Set(value As String)
                Number = value
            End Set
        End Property
        ' Own fields of the reader.
        Public CityName As String
        Public CountryName As String
        Public Reference As String
    End Structure

    Partial Public Structure ChangeInfo
        ''' <summary>The NF-e reader's name for key 1276403245, which the CT-e reader reads into Description.</summary>
        Public Property Number As String
            Get
                Return Description
            End Get
            Set(value As String)
                Description = value
            End Set
        End Property
        ''' <summary>The NF-e reader's name for key 1276403256, which the CT-e reader reads into Value.</summary>
        Public Property Amount As Double
            Get
                Return Value
            End Get
            Set(v As Double)
                Me.Value = v
            End Set
        End Property
    End Structure

    Partial Public Structure ServiceTotals
        ''' <summary>The NF-e reader's name for key 1276399933, which the NFS-e reader reads into IssBase.</summary>
        Public Property TaxAmount As Double
            Get
                Return IssBase
            End Get
            Set(value As Double)
                IssBase = value
            End Set
        End Property
        ' Own fields of the reader.
        Public ServiceAmount As Double
        Public TaxBase As Double
        Public Amount As Double
        Public PisAmount As Double
        Public CofinsAmount As Double
    End Structure

    Partial Public Structure TaxAmounts
        ''' <summary>The NF-e reader's name for key 1276399972 (NFS-e reader: TaxAmount).</summary>
        Public Property Value As Double
            Get
                Return TaxAmount
            End Get
            Set(v As Double)
                TaxAmount = v
            End Set
        End Property
        ' Own fields of the reader.
        Public Base As Double
        Public TaxAmount As Double
        Public GrossAmount As Double
        Public BaseAmount As Double
        Public DeductionAmount As Double
        Public WithheldAmount As Double
    End Structure

    Partial Public Structure Shipment
        ''' <summary>The CT-e's referenced documents (ReadRecords): References, where ItemSelectionForm.ImportInvoice reads
        ''' them back (Model, AccessKey, Protocol, Sequence: the fields ReadRecords fills).</summary>
        Public Property Records As ReferenceDocument()
            Get
                Return References
            End Get
            Set(value As ReferenceDocument())
                References = value
            End Set
        End Property
        ' Own fields of the reader (CT-e parties and codes: no declared field is shown to hold them).
        Public Descriptor As FiscalTextWriter.Descriptor
        Public Modal As Short
        Public PayerCode As Short
        Public IssuerParty As Party
        Public OriginParty As Party
        Public DestinationParty As Party
        Public ThirdParty As Party
    End Structure

    ' Own fields of the reader below.
    Partial Public Structure TaxSummary
        Public BaseAmount As Double
        Public TaxAmount As Double
        Public StBaseAmount As Double
        Public StTaxAmount As Double
        Public ApproximateTaxes As Double
        Public IpiAmount As Double
        Public FcpAmount As Double
    End Structure

    Partial Public Structure ReformTotals
        Public TaxAmount As Double
    End Structure

    Partial Public Structure DiscountInfo
        Public RegistryNumber As String
        Public AccessKey As String
    End Structure

    Partial Public Structure ProcessingStamp
        Public Protocol As String
    End Structure

    Partial Public Structure ProductInfo
        Public CST As Integer
    End Structure

    ''' <summary>An item's CT-e amounts (the CT-e reader sums them into the totals).</summary>
    Public Structure ItemAmounts
        Public BaseAmount As Double
        Public TaxAmount As Double
        Public StBaseAmount As Double
        Public StTaxAmount As Double
        Public ProductValue As Double
        Public ServiceValue As Double
    End Structure

    Partial Public Structure ItemEntry
        Public Amounts As ItemAmounts
        ''' <summary>An item's freight and insurance (the NF-e reader sums them into Summary.FreightTotal/InsuranceTotal).</summary>
        Public Taxes As TaxSummary
    End Structure

End Class
