''' <summary>
''' Amounts a stock screen works with (ItemSelectionForm: rates and values of the document; SearchForm4:
''' the product's cost/price build-up). Members are the ones the two screens name; all are amounts.
''' </summary>
Public Structure ValueSet
    Public Amount1 As Double
    Public Amount2 As Double
    Public Amount3 As Double
    Public Amount4 As Double
    Public Amount5 As Double
    Public Amount6 As Double
    Public Amount7 As Double
    Public Amount8 As Double
    Public Amount9 As Double
    Public Amount10 As Double
    Public Amount11 As Double
    Public Amount12 As Double
    Public Amount13 As Double
    Public Amount14 As Double
    Public Amount15 As Double
    Public Amount16 As Double
    Public Amount17 As Double
    Public Amount18 As Double
    Public Amount19 As Double
    Public FirstAmount As Double
    Public FirstRate As Double
    Public MarkupBase As Double
    Public MarkupPercent As Double
    Public PrimaryTotal As Double
    Public PromoMarkupBase As Double
    Public PromoMarkupPercent As Double
    Public ResultAmount As Double
    Public ResultBase As Double
    Public ResultPercent As Double
    Public ResultValue As Double
    Public RevenueAmount As Double
    Public RevenueCost As Double
    Public RevenueMargin As Double
    Public RevenuePercent As Double
    Public SecondAmount As Double
    Public SecondRate As Double
    Public SecondaryTotal As Double
    Public SurchargeOnBase As Double
    Public SurchargeOnCredit As Double
    Public SurchargeRate As Double
    Public Value01 As Double
    Public Value02 As Double
    Public Value03 As Double
    Public Value05 As Double
    Public Value06 As Double
    Public Value07 As Double
    Public Value08 As Double
    Public Value10 As Double
    Public Value11 As Double
    Public Value12 As Double
    Public Value13 As Double
    Public Value14 As Double
    Public Value15 As Double
    Public Value16 As Double
    Public Value17 As Double
    Public Value18 As Double
    Public Value19 As Double
    Public Value20 As Double
    Public Value21 As Double
    Public Value22 As Double
    Public mfb As Double
    Public mfd As Double
    Public mfg As Double
    Public mfi As Double
    Public mfj As Double
    Public mfk As Double
    Public mfl As Double
    Public mfm As Double
    Public mfn As Double
    Public mfo As Double
    Public mfp As Double
    Public mfq As Double
    Public mfr As Double
    Public mfs As Double
    Public mft As Double
    Public mfu As Double
    Public mfv As Double
    Public mfw As Double
    Public mfx As Double
End Structure

''' <summary>Fiscal data of a product/service record as SearchForm4 loads and edits it.</summary>
Public Structure InvoiceDetails
    Public IsActive As Boolean
    Public Code As String
    Public StartDate As Date
    Public EndDate As Date
    Public Reference As String
    Public Category As String
    Public Amount As Double
    Public Transport As FiscalTextWriter.TransportMode
    Public Rate As Double
    Public Import As FiscalTextWriter.ImportType
    Public MarkupBeforeTax As Boolean
    Public IsCancelled As Boolean
    Public ozi As Boolean
    Public Number As String
    Public IssueDate As Date
    Public AuthorizationDate As Date
    Public AccessKey As String
    Public Protocol As String
    Public Total As Double
    Public Status As Integer
    Public Tax As Double
    Public Environment As Integer
End Structure

''' <summary>Gift state of an activation (SearchForm4).</summary>
Public Enum GiftStatus
    SemBrinde = 0
    BrindeEntregue = 1
End Enum

''' <summary>
''' Activation data SearchForm4 keeps for a record. another piece of SearchForm4 loads the same stored fields under
''' the names FirstFlag/SecondFlag/FirstDate/FirstNote/SecondDate/SecondNote that SaveDocument writes
''' back from IsActive/IsDeleted/CreatedAt/CreatedBy/ExpiresAt/Notes (same field keys), so those
''' names are properties handing on to the fields.
''' </summary>
Public Structure ActivationRecord
    Public IsActive As Boolean
    Public IsDeleted As Boolean
    Public CreatedAt As Date
    Public CreatedBy As String
    Public Notes As String
    Public Gift As GiftStatus
    Public ExpiresAt As Date
    Public IsRestricted As Boolean
    Public AllowOverride As Boolean
    Public ujm As Boolean

    Public Property FirstFlag As Boolean
        Get
            Return IsActive
        End Get
        Set(value As Boolean)
            IsActive = value
        End Set
    End Property

    Public Property SecondFlag As Boolean
        Get
            Return IsDeleted
        End Get
        Set(value As Boolean)
            IsDeleted = value
        End Set
    End Property

    Public Property FirstDate As Date
        Get
            Return CreatedAt
        End Get
        Set(value As Date)
            CreatedAt = value
        End Set
    End Property

    Public Property FirstNote As String
        Get
            Return CreatedBy
        End Get
        Set(value As String)
            CreatedBy = value
        End Set
    End Property

    Public Property SecondDate As Date
        Get
            Return ExpiresAt
        End Get
        Set(value As Date)
            ExpiresAt = value
        End Set
    End Property

    Public Property SecondNote As String
        Get
            Return Notes
        End Get
        Set(value As String)
            Notes = value
        End Set
    End Property
End Structure

''' <summary>Address ProductForm keeps for its record (filled from the address lookup).</summary>
Public Structure AddressInfo
    Public Street As String
    Public City As String
    Public ZipCode As String
    Public PrimaryValue As String
    Public SecondaryValue As String
    Public TertiaryValue As String
End Structure

''' <summary>State of a document sent to the tax authority, as SearchForm4 tests it.</summary>
Public Enum DocumentState
    ProntaOk = 0
    ErroFila = 1
End Enum
