Partial Public NotInheritable Class FiscalTextWriter

    ' Names InvoiceBuilder (and the fiscal exports built on it) uses for fields of these records.
    ' Evidence: BuildDocumentText writes an item's value and the matching total with the
    ' same tag key, so the item field that sums to a total is shown by the key; InvoiceBuilder adds
    ' Product.Surcharge/PisRate/IcmsRate/IpiRate into the totals the writer writes with those keys.
    ' Fields marked "own field" have no field of the writer shown to hold them: they are kept apart.

    Partial Public Structure InvoiceHeader
        ''' <summary>Referenced documents (key in Code, series in Unit, number in Quantity): Items, written as NFref.</summary>
        Public Property References As Product()
            Get
                Return Items
            End Get
            Set(value As Product())
                Items = value
            End Set
        End Property
    End Structure

    ' InvoiceBuilder's Header.Authorization (access key, protocol, status As ProtocolFlag) is the Identity record:
    ' renamed to Identity there (its status is assigned in place, which an alias property can't take).
    Partial Public Structure Identity
        Public Property ProtocolStatus As ProtocolFlag
            Get
                Return Flag
            End Get
            Set(value As ProtocolFlag)
                Flag = value
            End Set
        End Property
    End Structure

    Partial Public Structure ItemValues
        ''' <summary>ICMS CST: Code, the CST element of the group whose value carries the vICMS total's key.</summary>
        Public Property IcmsCst As String
            Get
                Return Code
            End Get
            Set(value As String)
                Code = value
            End Set
        End Property
        ''' <summary>IPI CST: CstCode, the CST element of the group whose value (FuelTax) carries the vIPI total's key.</summary>
        Public Property IpiCst As String
            Get
                Return CstCode
            End Get
            Set(value As String)
                CstCode = value
            End Set
        End Property
        ''' <summary>PIS CST: SimpleNationalCode, the CST element of the group whose value (StValue) carries the vPIS total's key.</summary>
        Public Property PisCst As String
            Get
                Return SimpleNationalCode
            End Get
            Set(value As String)
                SimpleNationalCode = value
            End Set
        End Property
        ''' <summary>COFINS CST: IpiCode, the CST element of the group whose value (IpiValue) carries the vCOFINS total's key.</summary>
        Public Property CofinsCst As String
            Get
                Return IpiCode
            End Get
            Set(value As String)
                IpiCode = value
            End Set
        End Property
        ''' <summary>vIPI: FuelTax (same key as Totals.Reform.IbsTotal, to which InvoiceBuilder adds Amount).</summary>
        Public Property Amount As Double
            Get
                Return FuelTax
            End Get
            Set(value As Double)
                FuelTax = value
            End Set
        End Property
        ''' <summary>vICMSST: PisAmount, written after vBCST (PisBase, the vBCST total's key) and pICMSST.</summary>
        Public Property StAmount As Double
            Get
                Return PisAmount
            End Get
            Set(value As Double)
                PisAmount = value
            End Set
        End Property
        ''' <summary>vPIS: StValue (same key as Totals.ProductTotal, to which InvoiceBuilder adds ProductAmount).</summary>
        Public Property ProductAmount As Double
            Get
                Return StValue
            End Get
            Set(value As Double)
                StValue = value
            End Set
        End Property
        ''' <summary>vCOFINS: IpiValue (same key as Totals.ServiceTotal, to which InvoiceBuilder adds ServiceAmount).</summary>
        Public Property ServiceAmount As Double
            Get
                Return IpiValue
            End Get
            Set(value As Double)
                IpiValue = value
            End Set
        End Property
        ' Own fields.
        Public BaseAmount As Double
        Public IssAmount As Double
        Public IssBase As Double
        Public IssRetained As Double
    End Structure

    Partial Public Structure ExtraData
        ''' <summary>vII: Volume (same key as Totals.AdditionalTotal, to which InvoiceBuilder adds Amount).</summary>
        Public Property Amount As Double
            Get
                Return Volume
            End Get
            Set(value As Double)
                Volume = value
            End Set
        End Property
    End Structure

    Partial Public Structure TaxSummary
        ''' <summary>vICMS: IcmsValue (same key as the item's IcmsAmount, which InvoiceBuilder adds into it).</summary>
        Public Property IcmsAmount As Double
            Get
                Return IcmsValue
            End Get
            Set(value As Double)
                IcmsValue = value
            End Set
        End Property
        ''' <summary>vBCST: IcmsStBase (beside StAmount = IcmsStValue).</summary>
        Public Property StBase As Double
            Get
                Return IcmsStBase
            End Get
            Set(value As Double)
                IcmsStBase = value
            End Set
        End Property
        ''' <summary>vProd: ProductsTotal (same key as the item's Product.Discount, which InvoiceBuilder adds into it).</summary>
        Public Property Discount As Double
            Get
                Return ProductsTotal
            End Get
            Set(value As Double)
                ProductsTotal = value
            End Set
        End Property
    End Structure

    Partial Public Structure ReformTotals
        ''' <summary>vIPI total: IbsTotal (same key as the item's FuelTax = Amount).</summary>
        Public Property Amount As Double
            Get
                Return IbsTotal
            End Get
            Set(value As Double)
                IbsTotal = value
            End Set
        End Property
        ' Own field.
        Public BaseAmount As Double
    End Structure

    Partial Public Structure ServiceTotals
        ' Own fields.
        Public FreeAmount As Double
        Public IssAmount As Double
        Public IssRetained As Double
    End Structure

    Partial Public Structure TaxAmounts
        ' Own fields.
        Public FederalTax As Double
        Public StateTax As Double
    End Structure

    Partial Public Structure TaxValues
        ' Own field.
        Public Origin As Integer
    End Structure

End Class
