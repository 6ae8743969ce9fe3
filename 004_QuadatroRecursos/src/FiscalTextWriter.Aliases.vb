Partial Public NotInheritable Class FiscalTextWriter

    ' Other names the program's files use for fields of these records. Each hands on to the field
    ' that BuildDocumentText writes in that element of the NF-e (the element order of the layout
    ' shows which field is which: several declared names don't say what a field holds).

    Partial Public Structure InvoiceHeader
        ''' <summary>cNF: written from Number (8 digits) by BuildDocumentText.</summary>
        Public Property NumericCode As Integer
            Get
                Return Number
            End Get
            Set(value As Integer)
                Number = value
            End Set
        End Property
        ''' <summary>cDV: written from Purpose.</summary>
        Public Property CheckDigit As Short
            Get
                Return Purpose
            End Get
            Set(value As Short)
                Purpose = value
            End Set
        End Property
        ''' <summary>tpEmis: written from Situation (Normal, Scan, SvcAn, SvcRs, ...).</summary>
        Public Property EmissionType As Situation
            Get
                Return Situation
            End Get
            Set(value As Situation)
                Situation = value
            End Set
        End Property
        Public Property OutputType As OutputKind
            Get
                Return EmissionKind
            End Get
            Set(value As OutputKind)
                EmissionKind = value
            End Set
        End Property
        Public Property ModelKind As DocumentModelKind
            Get
                Return DocumentModel
            End Get
            Set(value As DocumentModelKind)
                DocumentModel = value
            End Set
        End Property
        Public Property Operation As OperationKind
            Get
                Return OperationType
            End Get
            Set(value As OperationKind)
                OperationType = value
            End Set
        End Property
        Public Property Issuance As IssuanceMode
            Get
                Return IssuanceKind
            End Get
            Set(value As IssuanceMode)
                IssuanceKind = value
            End Set
        End Property
        Public ReadOnly Property IsComplementary As Boolean
            Get
                Return OperationType = OperationKind.Complementary
            End Get
        End Property
        Public ReadOnly Property IsAdjustment As Boolean
            Get
                Return OperationType = OperationKind.Ajuste OrElse OperationType = OperationKind.Adjustment
            End Get
        End Property
        ''' <summary>tpNF: BuildDocumentText writes If(IsOnline, 0, 1), the same as the EPEC event's If(IsInbound, 0, 1).</summary>
        Public Property IsInbound As Boolean
            Get
                Return IsOnline
            End Get
            Set(value As Boolean)
                IsOnline = value
            End Set
        End Property
        ''' <summary>The authorisation data (access key, protocol) kept in Identity.</summary>
        Public Property Identification As Identity
            Get
                Return Identity
            End Get
            Set(value As Identity)
                Identity = value
            End Set
        End Property
        Public Property infProt As Identity
            Get
                Return Identity
            End Get
            Set(value As Identity)
                Identity = value
            End Set
        End Property
    End Structure

    Partial Public Structure Identity
        ''' <summary>The access key (NfeAuthorizationClient stores the key it builds in Issuer).</summary>
        Public Property AccessKey As String
            Get
                Return Issuer
            End Get
            Set(value As String)
                Issuer = value
            End Set
        End Property
        Public Property chNFe As String
            Get
                Return Issuer
            End Get
            Set(value As String)
                Issuer = value
            End Set
        End Property
    End Structure

    Partial Public Structure Party
        ''' <summary>CNPJ/CPF: BuildDocumentText writes Name in the CNPJ or CPF element.</summary>
        Public Property TaxId As String
            Get
                Return Name
            End Get
            Set(value As String)
                Name = value
            End Set
        End Property
        ''' <summary>IE: BuildDocumentText writes Complement in the IE element (or ISENTO).</summary>
        Public Property StateRegistration As String
            Get
                Return Complement
            End Get
            Set(value As String)
                Complement = value
            End Set
        End Property
        Public ReadOnly Property IsSimplesNacional As Boolean
            Get
                Return TaxSituation = TaxSituationKind.SimplesNacional
            End Get
        End Property
    End Structure

    Partial Public Structure Address
        ''' <summary>UF: BuildDocumentText writes City in the UF element.</summary>
        Public Property Uf As String
            Get
                Return City
            End Get
            Set(value As String)
                City = value
            End Set
        End Property
    End Structure

    Partial Public Structure Totals
        ''' <summary>vNF (the EPEC event writes it under the same tag as BuildDocumentText's PaidTotal).</summary>
        Public Property InvoiceTotal As Double
            Get
                Return PaidTotal
            End Get
            Set(value As Double)
                PaidTotal = value
            End Set
        End Property
        ''' <summary>The ICMS totals (vICMS, vST of the EPEC event) kept in Summary.</summary>
        Public Property Icms As TaxSummary
            Get
                Return Summary
            End Get
            Set(value As TaxSummary)
                Summary = value
            End Set
        End Property
        ''' <summary>vNF: written from PaidTotal.</summary>
        Public Property Total As Double
            Get
                Return PaidTotal
            End Get
            Set(value As Double)
                PaidTotal = value
            End Set
        End Property
    End Structure

    Partial Public Structure TaxSummary
        ''' <summary>vICMS (BuildDocumentText writes IcmsValue there).</summary>
        Public Property Amount As Double
            Get
                Return IcmsValue
            End Get
            Set(value As Double)
                IcmsValue = value
            End Set
        End Property
        ''' <summary>vST (BuildDocumentText writes IcmsStValue there).</summary>
        Public Property StAmount As Double
            Get
                Return IcmsStValue
            End Get
            Set(value As Double)
                IcmsStValue = value
            End Set
        End Property
    End Structure

    ' Names QueryForm15 uses for fields of these records when it hands a downloaded NF-e
    ' to the item import: the header's key is its access key; the sender's id is its document
    ' (guess: the record keeps no other identifier of the party).

    Partial Public Structure InvoiceHeader
        Public ReadOnly Property Key As String
            Get
                Return AccessKey
            End Get
        End Property
    End Structure

    Partial Public Structure Party
        Public ReadOnly Property Id As String
            Get
                Return Document
            End Get
        End Property
    End Structure

End Class
