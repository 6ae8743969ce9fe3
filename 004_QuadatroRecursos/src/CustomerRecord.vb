' Holds one customer billing record. LoadRecord fills most private fields from a main database
' query, then from lookups for parcels, line values, city, neighborhood and address. The getters
' hand those values out, several of them upper-cased, trimmed or reformatted on the way out.
' During loading, FormatMessageTemplate expands placeholders in the stored description using rates
' read per type and product, and GetDescriptionText later reverses the text substitution it
' applies. Two events let outside handlers see or rewrite state: ClearRecord raises RecordChanged
' before resetting defaults, and NotifyFieldsChanged raises FieldsChanged before saving the search
' code.
Imports NORRARA
Imports NORRARA.Dados
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class CustomerRecord
    ''' <summary>
    ''' Raised by NotifyFieldsChanged. Handlers receive every argument ByRef, and the search code
    ''' they leave behind is the one that gets stored.
    ''' </summary>
    Public Event FieldsChanged As FieldsChangedHandler
    ''' <summary>
    ''' Raised by ClearRecord with the record's own fields passed ByRef, so a handler can overwrite
    ''' number, variant, registration code, installments, status message or record kind.
    ''' </summary>
    Public Event RecordChanged As RecordChangedHandler

    ''' <summary>
    ''' When LoadRecord splits parcels, this counts the consecutive parcel rows it found. Both this
    ''' and _ParcelCount are at least 1 after a successful load.
    ''' </summary>
    Private _ParcelNumber As Integer
    ''' <summary>
    ''' Taken from the decimal part of the record number during a split load, otherwise 1.
    ''' </summary>
    Private _ParcelCount As Integer
    ''' <summary>
    ''' Starts as IndefinidoAinda. LoadRecord reads it to choose how many trailing digits of the
    ''' sequence column to keep.
    ''' </summary>
    Private _RecordKind As DocumentKind
    Private _SearchName As String
    Private _LastKey As String
    Private _LastSearchCode As String
    ''' <summary>
    ''' Set by NotifyFieldsChanged from the sequential number, not from any money column.
    ''' </summary>
    Private _LastAmount As Double
    Private _BirthDate As Date
    Private _IssueDate As Date
    Private _Balance As Double
    Private _FineAmount As Double
    Private _DiscountAmount As Double
    Private _Reference As String
    Private _DueDate As Date
    Private _DaysLate As Integer
    Private _Paid As Boolean
    Private _AddressLine As String
    Private _Neighborhood As String
    ''' <summary>
    ''' Kept as Double although the Sequencial property exposes it as Long. LoadRecord stores at
    ''' most 11 trailing digits here.
    ''' </summary>
    Private _Sequencial As Double
    Private _GroupName As String
    Private _CityName As String
    Private _RegistrationCode As String
    Private _Number As Integer
    Private _Variant As String
    Private _DocumentNumber As String
    Private _OpenedAt As Date
    Private _FullName As String
    Private _Active As Boolean
    Private _DescriptionText As String
    Private _Observation As String
    Private _FormattedDocument As String
    Private _StreetAddress As String
    Private _State As String
    Private _Street As String
    Private _AddressNumber As String
    Private _ZipCode As String
    Private _Installments As Integer
    Private _BankName As String
    Private _Agency As String
    Private _SourceKey As String
    Private _StatusMessage As String
    Private _PersonType As ColumnSpec
    Private _TradeName As String
    Private _LineSummary As String
    ''' <summary>
    ''' Holds the summed parcel amounts when LoadRecord splits, or the single record amount
    ''' otherwise. It is reset to zero at the start of each successful load.
    ''' </summary>
    Private _TotalAmount As Double
    Private _FullSummary As String

    ''' <summary>
    ''' Only the record kind gets an explicit start value. Every other field keeps its type default
    ''' (Nothing, zero, False or the minimum Date) until loaded or set.
    ''' </summary>
    Public Sub New()
        _RecordKind = DocumentKind.IndefinidoAinda
    End Sub

    Public Function GetFullSummary() As String
        Return _FullSummary
    End Function
    Public Sub SetFullSummary(ByVal value As String)
        _FullSummary = value
    End Sub

    Public Function GetLineSummary() As String
        Return _LineSummary
    End Function
    Public Sub SetLineSummary(ByVal value As String)
        _LineSummary = value
    End Sub

    Public Function GetTotalAmount() As Double
        Return _TotalAmount
    End Function
    Public Sub SetTotalAmount(ByVal value As Double)
        _TotalAmount = value
    End Sub

    Public Function GetTradeName() As String
        Return _TradeName
    End Function
    Public Sub SetTradeName(ByVal value As String)
        _TradeName = value
    End Sub

    Public Function GetRegistrationCode() As String
        Return _RegistrationCode
    End Function

    Public Function GetNumber() As Integer
        Return _Number
    End Function

    Public Function GetVariant() As String
        Return _Variant
    End Function

    ''' <summary>
    ''' Reuses the exact ImpZeros call of GetFormattedNumber and appends a cached separator and the
    ''' variant, so the width here and there must change together.
    ''' </summary>
    Public Function GetNumberWithVariant() As String
        Return Formatacao.ImpZeros(CStr(_Number), 3, False, True, False) & StringResources.GetCachedString(1276641573) & _Variant
    End Function

    Public Function GetFormattedNumber() As String
        Return Formatacao.ImpZeros(CStr(_Number), 3, False, True, False)
    End Function

    Public Function GetDocumentNumber() As String
        Return _DocumentNumber
    End Function
    Public Sub SetDocumentNumber(ByVal value As String)
        _DocumentNumber = value
    End Sub

    ''' <summary>
    ''' Reads turn the stored Double into text and parse it with Numeros.ValBigInt. Writes store the
    ''' Long straight into the Double field.
    ''' </summary>
    Public Property Sequencial() As Long
        Get
            Return Numeros.ValBigInt(CStr(_Sequencial))
        End Get
        Set(ByVal value As Long)
            _Sequencial = value
        End Set
    End Property

    ''' <summary>
    ''' Upper-casing happens only on read, and the stored name keeps its original case. LoadRecord
    ''' fills it from the session's field values, not from the record query.
    ''' </summary>
    Public Function GetUpperGroupName() As String
        Return UCase(_GroupName)
    End Function
    Public Sub SetGroupName(ByVal value As String)
        _GroupName = value
    End Sub

    Public Function GetSourceKey() As String
        Return _SourceKey
    End Function

    Public Function GetCityName() As String
        Return _CityName
    End Function
    Public Sub SetCityName(ByVal value As String)
        _CityName = value
    End Sub

    Public Function GetPersonType() As ColumnSpec
        Return _PersonType
    End Function
    Public Sub SetPersonType(ByVal value As ColumnSpec)
        _PersonType = value
    End Sub

    Public Function GetNeighborhood() As String
        Return _Neighborhood
    End Function
    Public Sub SetNeighborhood(ByVal value As String)
        _Neighborhood = value
    End Sub

    ''' <summary>
    ''' Trim and UCase apply only on the way out; the stored text is the ImpEsp result built by
    ''' LoadRecord.
    ''' </summary>
    Public Function GetAddressLine() As String
        Return UCase(Trim(_AddressLine))
    End Function
    Public Sub SetAddressLine(ByVal value As String)
        _AddressLine = value
    End Sub

    ''' <summary>
    ''' An empty search name falls back to the cached default that ClearRecord also assigns, then
    ''' the result is trimmed and upper-cased. Nothing also counts as empty, because VB compares
    ''' Nothing equal to an empty string.
    ''' </summary>
    Public Function GetSearchName() As String
        Return UCase(Trim(If(_SearchName = String.Empty, StringResources.GetCachedString(1276601643), _SearchName)))
    End Function
    Public Sub SetSearchName(ByVal value As String)
        _SearchName = value
    End Sub

    Public Function GetParcelNumber() As Integer
        Return _ParcelNumber
    End Function
    Public Sub SetParcelNumber(ByVal value As Integer)
        _ParcelNumber = value
    End Sub

    Public Function GetParcelCount() As Integer
        Return _ParcelCount
    End Function
    Public Sub SetParcelCount(ByVal value As Integer)
        _ParcelCount = value
    End Sub

    Public Function GetBirthDate() As Date
        Return _BirthDate
    End Function
    Public Sub SetBirthDate(ByVal value As Date)
        _BirthDate = value
    End Sub

    Public Function GetBalance() As Double
        Return _Balance
    End Function
    Public Sub SetBalance(ByVal value As Double)
        _Balance = value
    End Sub

    Public Function GetFineAmount() As Double
        Return _FineAmount
    End Function
    Public Sub SetFineAmount(ByVal value As Double)
        _FineAmount = value
    End Sub

    Public Function GetDiscountAmount() As Double
        Return _DiscountAmount
    End Function
    Public Sub SetDiscountAmount(ByVal value As Double)
        _DiscountAmount = value
    End Sub

    Public Function GetIssueDate() As Date
        Return _IssueDate
    End Function
    Public Sub SetIssueDate(ByVal value As Date)
        _IssueDate = value
    End Sub

    Public Function GetReference() As String
        Return _Reference
    End Function
    Public Sub SetReference(ByVal value As String)
        _Reference = value
    End Sub

    Public Function GetDueDate() As Date
        Return _DueDate
    End Function
    Public Sub SetDueDate(ByVal value As Date)
        _DueDate = value
    End Sub

    ''' <summary>
    ''' Has no setter. LoadRecord fills it from the same column it also uses as the type code for
    ''' FormatMessageTemplate and as the key for the city and neighborhood lookups.
    ''' </summary>
    Public Function GetDaysLate() As Integer
        Return _DaysLate
    End Function

    ''' <summary>
    ''' LoadRecord always resets this to False, so only SetPaid can make it True afterwards.
    ''' </summary>
    Public Function IsPaid() As Boolean
        Return _Paid
    End Function
    Public Sub SetPaid(ByVal value As Boolean)
        _Paid = value
    End Sub

    Public Function GetOpenedAt() As Date
        Return _OpenedAt
    End Function
    Public Sub SetOpenedAt(ByVal value As Date)
        _OpenedAt = value
    End Sub

    Public Function GetFullName() As String
        Return _FullName
    End Function
    Public Sub SetFullName(ByVal value As String)
        _FullName = value
    End Sub

    Public Function IsActive() As Boolean
        Return _Active
    End Function
    Public Sub SetActive(ByVal value As Boolean)
        _Active = value
    End Sub

    Public Function GetInstallments() As Integer
        Return _Installments
    End Function
    Public Sub SetInstallments(ByVal value As Integer)
        _Installments = value
    End Sub

    ''' <summary>
    ''' With keepRaw False, every occurrence of one cached text is replaced by another. This
    ''' reverses the substitution FormatMessageTemplate makes when trimResult is set, which
    ''' LoadRecord does.
    ''' </summary>
    Public Function GetDescriptionText(ByVal keepRaw As Boolean) As String
        Dim result As String
        If keepRaw Then
            result = _DescriptionText
        Else
            result = Replace(_DescriptionText, StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135))
        End If
        Return result
    End Function
    ''' <summary>
    ''' keepRaw has no effect here. The value is stored as given, and any substitution happens only
    ''' in the getter.
    ''' </summary>
    Public Sub SetDescriptionText(ByVal keepRaw As Boolean, ByVal value As String)
        _DescriptionText = value
    End Sub

    ''' <summary>
    ''' Applies the same substitution as GetDescriptionText to the observation text when keepRaw is
    ''' False.
    ''' </summary>
    Public Function GetObservation(ByVal keepRaw As Boolean) As String
        Dim result As String
        If keepRaw Then
            result = _Observation
        Else
            result = Replace(_Observation, StringResources.GetCachedString(1276679749), StringResources.GetCachedString(1276644135))
        End If
        Return result
    End Function
    Public Sub SetObservation(ByVal keepRaw As Boolean, ByVal value As String)
        _Observation = value
    End Sub

    ''' <summary>
    ''' LoadRecord stores this already formatted as CPF or CNPJ; only the outer spaces are removed
    ''' here.
    ''' </summary>
    Public Function GetFormattedDocument() As String
        Return Trim(_FormattedDocument)
    End Function
    Public Sub SetFormattedDocument(ByVal value As String)
        _FormattedDocument = value
    End Sub

    Public Function GetStreetAddress() As String
        Return UCase(_StreetAddress)
    End Function
    Public Sub SetStreetAddress(ByVal value As String)
        _StreetAddress = value
    End Sub

    Public Function GetState() As String
        Return UCase(_State)
    End Function
    Public Sub SetState(ByVal value As String)
        _State = value
    End Sub

    Public Function GetStreet() As String
        Return UCase(Trim(_Street))
    End Function
    Public Sub SetStreet(ByVal value As String)
        _Street = value
    End Sub

    Public Function GetAddressNumber() As String
        Return UCase(Trim(_AddressNumber))
    End Function
    Public Sub SetAddressNumber(ByVal value As String)
        _AddressNumber = value
    End Sub

    Public Function GetZipCode() As String
        Return _ZipCode
    End Function
    Public Sub SetZipCode(ByVal value As String)
        _ZipCode = value
    End Sub

    ''' <summary>
    ''' Bank name and agency are upper-cased on read. ClearRecord resets both to cached defaults.
    ''' </summary>
    Public Function GetBankName() As String
        Return UCase(_BankName)
    End Function
    Public Sub SetBankName(ByVal value As String)
        _BankName = value
    End Sub

    Public Function GetAgency() As String
        Return UCase(_Agency)
    End Function
    Public Sub SetAgency(ByVal value As String)
        _Agency = value
    End Sub

    Public Function GetRecordKind() As DocumentKind
        Return _RecordKind
    End Function

    ''' <summary>
    ''' Order matters here. The event fires while number, variant, registration code, installments
    ''' and kind still hold their current values, with only the status message already replaced. The
    ''' search name, bank name and agency defaults are written afterwards, so any change a handler
    ''' makes to those three is overwritten.
    ''' </summary>
    Public Sub ClearRecord()
        _StatusMessage = StringResources.GetCachedString(1275682683)
        RaiseEvent RecordChanged(_Number, _Variant, _RegistrationCode, _Installments, _StatusMessage, _RecordKind)
        _SearchName = StringResources.GetCachedString(1276601643)
        _BankName = StringResources.GetCachedString(1276851941)
        _Agency = StringResources.GetCachedString(1276967419)
    End Sub

    Public Function GetStatusMessage() As String
        Return _StatusMessage
    End Function

    ''' <summary>
    ''' With keepSpacing, the street address is used untrimmed and one cached separator precedes the
    ''' state; otherwise the address is trimmed and a different separator is used. A blank state
    ''' drops both separator and state, so the result is just the upper-cased street address.
    ''' </summary>
    Public Function GetStreetAndState(ByVal keepSpacing As Boolean) As String
        Dim result As String
        If keepSpacing Then
            result = GetStreetAddress() & If(Trim(GetState()) = String.Empty, String.Empty, StringResources.GetCachedString(1275682655) & Trim(GetState()))
        Else
            result = Trim(GetStreetAddress()) & If(Trim(GetState()) = String.Empty, String.Empty, StringResources.GetCachedString(1276681716) & Trim(GetState()))
        End If
        Return result
    End Function

    ''' <summary>
    ''' Street and its separator appear only when the street is not blank, but the separator before
    ''' the address number is always added, so a blank number still leaves a trailing separator.
    ''' keepSpacing picks between the same two separators as GetStreetAndState and decides whether
    ''' the zip code is trimmed.
    ''' </summary>
    Public Function GetFormattedAddress(ByVal keepSpacing As Boolean) As String
        Dim result As String
        If keepSpacing Then
            result = GetZipCode() & If(Trim(GetStreet()) = String.Empty, String.Empty, StringResources.GetCachedString(1275682655) & GetStreet()) & StringResources.GetCachedString(1275682655) & GetAddressNumber()
        Else
            result = Trim(GetZipCode()) & If(Trim(GetStreet()) = String.Empty, String.Empty, StringResources.GetCachedString(1276681716) & GetStreet()) & StringResources.GetCachedString(1276681716) & GetAddressNumber()
        End If
        Return result
    End Function

    Public Function GetLastKey() As String
        Return _LastKey
    End Function
    Public Sub SetLastKey(ByVal value As String)
        _LastKey = value
    End Sub

    Public Function GetLastSearchCode() As String
        Return _LastSearchCode
    End Function

    ''' <summary>
    ''' Round-trips the stored Double through text and Numeros.Val before returning it.
    ''' </summary>
    Public Function GetLastAmount() As Double
        Return Numeros.Val(CStr(_LastAmount))
    End Function

    ''' <summary>
    ''' The event fires first and its arguments are ByRef, so the saved search code is whatever the
    ''' handlers left in it. Handlers can also rewrite _SourceKey, while description and extra are
    ''' not kept. The last amount is then copied from the current sequential number.
    ''' </summary>
    Public Sub NotifyFieldsChanged(ByRef searchCode As String, ByRef description As String, ByRef extra As String)
        RaiseEvent FieldsChanged(searchCode, description, extra, _SourceKey)
        _LastSearchCode = searchCode
        _LastAmount = Numeros.ValBigInt(CStr(_Sequencial))
    End Sub

    ''' <summary>
    ''' Returns True only when the main query returns rows and its flag column is non-zero.
    ''' errorMessage is set only in the zero-flag case, so a query with no rows returns False with
    ''' errorMessage untouched. No field changes on either failure path.
    ''' </summary>
    Public Function LoadRecord(ByVal recordKey As String, ByVal recordNumber As Double, ByVal splitParcels As Boolean, ByRef errorMessage As String) As Boolean
        Dim rs As Recordset = Nothing
        Dim addressRs As Recordset = Nothing
        Dim parcelIndex As Integer
        Dim parcelsRs As Recordset
        Dim parcelCode As String
        Dim loaded As Boolean = False
        ' Single quotes in the key are doubled because the key is concatenated into the SQL text
        ' of every query and lookup below.
        Dim safeKey As String = Replace(recordKey, "'", "''")

        ' The main query combines a key string that EnderecoService builds for the client's
        ' principal record, the record number rendered by ValExStr, and the quoted key.
        ' TBExecutaSql returns a count, and zero or less means no record.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275681982) & EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Principal) & StringResources.GetCachedString(1275681452) & Numeros.ValExStr(CStr(recordNumber), True) & StringResources.GetCachedString(1275681350) & safeKey & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) <= 0 Then
            rs = Nothing
        ElseIf rs.ValueInteger(StringResources.GetCachedString(1276502258)) = 0 Then
            errorMessage = StringResources.GetCachedString(1275681704)
            rs = Nothing
        Else
            ' Reset before either branch, so loading a second record does not add onto the first
            ' record's total.
            _TotalAmount = 0
            If splitParcels Then
                ' The count comes from the decimal part of the record number after formatting and
                ' one text replacement. A decimal part of 3 gives a count of 3, while zero or less
                ' is raised to 1.
                _ParcelCount = CInt(Numeros.Val(Numeros.ParteDecimal(Replace(Formatacao.Format(CStr(recordNumber), StringResources.GetCachedString(1276676894), False), StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276641373)))))
                If _ParcelCount <= 0 Then
                    _ParcelCount = 1
                End If
                ' Parcels are probed in order starting at index 1. Each code is the integer part
                ' of the record number, a cached separator, and the index passed through ImpZeros
                ' with width 2. The loop stops at the first missing code. With parcels 1 and 2
                ' present and 3 absent, _ParcelNumber ends at 2 and _TotalAmount holds the two
                ' amounts summed.
                _ParcelNumber = 0
                parcelIndex = 1
                parcelCode = CStr(Numeros.ParteInteira(recordNumber)) & StringResources.GetCachedString(1276641373) & Formatacao.ImpZeros(CStr(parcelIndex), 2, False, True, False)
                While AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277134561), StringResources.GetCachedString(1276870961) & safeKey & StringResources.GetCachedString(1276870915) & Numeros.ValExStr(parcelCode, True), True, StringResources.GetCachedString(1276682617))
                    ' The amount lookup below still uses the code just confirmed to exist, because
                    ' parcelCode advances only after the amount is added.
                    _ParcelNumber += 1
                    parcelIndex += 1
                    _TotalAmount += Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1277134561), StringResources.GetCachedString(1276870961) & safeKey & StringResources.GetCachedString(1276870915) & Numeros.ValExStr(parcelCode, True), False), CType(0, Numeros.TiposNumerosValEx))
                    parcelCode = CStr(Numeros.ParteInteira(recordNumber)) & StringResources.GetCachedString(1276641373) & Formatacao.ImpZeros(CStr(parcelIndex), 2, False, True, False)
                End While
                ' When not even the first parcel exists, the number is forced to 1 while the total
                ' stays at zero.
                If _ParcelNumber <= 0 Then
                    _ParcelNumber = 1
                End If
            Else
                ' Without splitting, the record counts as one parcel. The total takes the main
                ' row's amount through a Numeros member that is called by name at run time.
                _ParcelCount = 1
                _ParcelNumber = 1
                _TotalAmount += NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276651479))}, Nothing, Nothing, Nothing)
            End If
            ' Joins one column, a cached separator, the numeric value of another column and a
            ' closing cached text.
            _FullSummary = CStr(rs.Value(StringResources.GetCachedString(1276838833)) & StringResources.GetCachedString(1276641359) & Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276682506)))) & StringResources.GetCachedString(1276644587))
            _LineSummary = String.Empty
            parcelsRs = Nothing
            ' Values from the matching rows are joined in query order with a cached separator
            ' between them. With no rows the summary stays empty rather than Nothing.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275681789) & Numeros.ValExStr(CStr(recordNumber), True) & StringResources.GetCachedString(1277079172) & safeKey & StringResources.GetCachedString(1276645316), parcelsRs, String.Empty, True, String.Empty, False) > 0 Then
                Do While Not parcelsRs.EOF
                    _LineSummary &= If(_LineSummary.Length = 0, String.Empty, StringResources.GetCachedString(1276644595)) & CStr(Numeros.Val(CStr(parcelsRs.Value(StringResources.GetCachedString(1277128133)))))
                    parcelsRs.MoveNext()
                Loop
            End If
            parcelsRs = Nothing
            _AddressLine = Formatacao.ImpEsp(CStr(rs.Value(StringResources.GetCachedString(1276869894)) & StringResources.GetCachedString(1276641359) & rs.Value(StringResources.GetCachedString(1276685264)) & StringResources.GetCachedString(1276644587)), 60, CType(0, Formatacao.IEsp), 2)
            ' A flag column equal to 1 formats the document column as a CPF; any other value
            ' formats it as a CNPJ.
            _FormattedDocument = If(Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276682126)))) = 1, Formatacao.Formata_CPF(CStr(rs.Value(StringResources.GetCachedString(1276679439)))), Formatacao.Formata_CNPJ(CStr(rs.Value(StringResources.GetCachedString(1276679439)))))
            _TradeName = Trim(Formatacao.ImpEsp(CStr(rs.Value(StringResources.GetCachedString(1275681591))), 60, CType(0, Formatacao.IEsp), 2))
            ' Only the trailing digits of the numeric sequence column are kept: 10 for
            ' BancoDoBrasil and CaixaEconomica, 11 for Bradesco, 8 otherwise. For example,
            ' 123456789012 keeps 3456789012 under the 10-digit rule and 56789012 under the 8-digit
            ' rule. A shorter number is kept whole.
            If _RecordKind = DocumentKind.BancoDoBrasil Or _RecordKind = DocumentKind.CaixaEconomica Then
                _Sequencial = Numeros.ValBigInt(Right(CStr(Numeros.ValBigInt(CStr(rs.Value(StringResources.GetCachedString(1276872131))))), 10))
            ElseIf _RecordKind = DocumentKind.Bradesco Then
                _Sequencial = Numeros.ValBigInt(Right(CStr(Numeros.ValBigInt(CStr(rs.Value(StringResources.GetCachedString(1276872131))))), 11))
            Else
                _Sequencial = Numeros.ValBigInt(Right(CStr(Numeros.ValBigInt(CStr(rs.Value(StringResources.GetCachedString(1276872131))))), 8))
            End If
            ' This integer also serves as the type code passed to FormatMessageTemplate and as the
            ' key for the city and neighborhood lookups below.
            _DaysLate = CInt(Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276870051)))))
            _LastKey = recordKey
            _Reference = Numeros.ValExStr(CStr(recordNumber), True)
            ' Due, issue and opening dates are all read from the same column.
            _DueDate = CDate(rs.Value(StringResources.GetCachedString(1276822729)))
            _IssueDate = CDate(rs.Value(StringResources.GetCachedString(1276822729)))
            _OpenedAt = CDate(rs.Value(StringResources.GetCachedString(1276822729)))
            _BirthDate = CDate(rs.Value(StringResources.GetCachedString(1276867942)))
            ' The amount is read with 9 as the second argument, then rounded to two decimals by
            ' Math.Round, which uses banker's rounding at exact midpoints; 10.456 becomes 10.46.
            _Balance = Math.Round(rs.ValueDouble(StringResources.GetCachedString(1276651479), 9), 2)
            _FineAmount = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276503006))}, Nothing, Nothing, Nothing))
            _DiscountAmount = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276502838))}, Nothing, Nothing, Nothing))
            _Paid = False
            ' The group name comes from the session's address field values, not from this record.
            _GroupName = AppSession.Session.FieldValues.GetAddressField(StringResources.GetCachedString(1276645214))
            _FullName = UCase(Trim(CStr(rs.Value(StringResources.GetCachedString(1276502860)))))
            _Active = rs.ValueInteger(StringResources.GetCachedString(1275681546)) = 1
            ' City and neighborhood are single-column lookups in the same table, keyed by the code
            ' read above, and each result is stored exactly as TBLerCampoTabela returns it.
            _CityName = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276868315), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & CStr(Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276870051))))), False)
            _Neighborhood = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276502008), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & CStr(Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276870051))))), False)
            _PersonType = If(Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276502258)))) = 1, ColumnSpec.Alternativo, ColumnSpec.Padrao)
            _DocumentNumber = Trim(Formatacao.So_Numeros(CStr(rs.Value(StringResources.GetCachedString(1275681560))), False))
            ' The description template is expanded at load time. It uses the same date column as
            ' _BirthDate for the base date, plus the amount column, the type code and a product
            ' key. Passing trimResult True applies the substitution that GetDescriptionText undoes
            ' when keepRaw is False.
            _DescriptionText = FormatMessageTemplate(rs.ValueDate(StringResources.GetCachedString(1276867942)), Trim(CStr(rs.Value(StringResources.GetCachedString(1276502882)))), CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276651479))}, Nothing, Nothing, Nothing)), CInt(Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276870051))))), Trim(CStr(rs.Value(StringResources.GetCachedString(1276872098)))), True)
            _Observation = Trim(CStr(rs.Value(StringResources.GetCachedString(1276503971))))
            ' A separate address row is looked up by a numeric code that EnderecoService derives
            ' from the column also used in _AddressLine. When that query returns rows its fields
            ' win; otherwise the same fields come from the main row, partly under different column
            ' names.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276939063) & CStr(EnderecoService.GetCodigoNumerico(CInt(Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276685264))))), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Endereco)), addressRs, String.Empty, True, String.Empty, False) > 0 Then
                ' Starts from one column and appends each of two further columns, each preceded by
                ' a cached separator, only when that column is non-empty. The whole string then
                ' goes through ImpEsp with width 60.
                _StreetAddress = Formatacao.ImpEsp(CStr(addressRs.Value(StringResources.GetCachedString(1276647885)) & If(addressRs.Value(StringResources.GetCachedString(1276647699)) <> String.Empty, StringResources.GetCachedString(1276647805) & addressRs.Value(StringResources.GetCachedString(1276647699)), String.Empty) & If(addressRs.Value(StringResources.GetCachedString(1276648922)) <> String.Empty, StringResources.GetCachedString(1276647805) & addressRs.Value(StringResources.GetCachedString(1276648922)), String.Empty)), 60, CType(0, Formatacao.IEsp), 2)
                _Street = CStr(addressRs.Value(StringResources.GetCachedString(1276647716)))
                _AddressNumber = CStr(addressRs.Value(StringResources.GetCachedString(1276647743)))
                _State = CStr(addressRs.Value(StringResources.GetCachedString(1276647899)))
                ' Both paths format the zip code with Formata_CEP, so callers get the same shape
                ' regardless of which source supplied it.
                _ZipCode = Formatacao.Formata_CEP(CStr(addressRs.Value(StringResources.GetCachedString(1276647729))), False)
            Else
                ' Fallback path: the two optional parts come from main-row columns that differ
                ' from the address-row ones, while the base column and the remaining fields keep
                ' the same names.
                _StreetAddress = Formatacao.ImpEsp(CStr(rs.Value(StringResources.GetCachedString(1276647885)) & If(rs.Value(StringResources.GetCachedString(1276875656)) <> String.Empty, StringResources.GetCachedString(1276647805) & rs.Value(StringResources.GetCachedString(1276875656)), String.Empty) & If(rs.Value(StringResources.GetCachedString(1276601714)) <> String.Empty, StringResources.GetCachedString(1276647805) & rs.Value(StringResources.GetCachedString(1276601714)), String.Empty)), 60, CType(0, Formatacao.IEsp), 2)
                _Street = CStr(rs.Value(StringResources.GetCachedString(1276647716)))
                _AddressNumber = CStr(rs.Value(StringResources.GetCachedString(1276647743)))
                _State = CStr(rs.Value(StringResources.GetCachedString(1276647899)))
                _ZipCode = Formatacao.Formata_CEP(CStr(rs.Value(StringResources.GetCachedString(1276647729))), False)
            End If
            ' Only reached after every field above has been assigned, so True means the whole set
            ' was refreshed from this record.
            loaded = True
        End If
        Return loaded
    End Function

    ''' <summary>
    ''' Rates and the day offset come from a lookup by type code and quoted product key. With no
    ''' matching row, all of them are zero and the interest mode is Nenhum, so both amount tags
    ''' become zero and the date tag becomes the base date itself.
    ''' </summary>
    Public Shared Function FormatMessageTemplate(ByVal baseDate As Date, ByVal template As String, ByVal amount As Double, ByVal typeCode As Integer, ByVal productKey As String, ByVal trimResult As Boolean) As String
        Dim calculated As Double
        Dim tag As String
        Dim rs As Recordset = Nothing
        Dim interestKind As InterestMode
        Dim interestRate As Double, fineRate As Double
        Dim fineKind As CalcKind = CalcKind.Percentual
        Dim result As String
        Dim dayOffset As Integer

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275681645) & CStr(typeCode) & StringResources.GetCachedString(1276530036) & Replace(productKey, "'", "''") & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
            fineRate = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276502144))}, Nothing, Nothing, Nothing))
            interestRate = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276502849))}, Nothing, Nothing, Nothing))
            interestKind = CType(CInt(Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276502036))))), InterestMode)
            dayOffset = CInt(Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276502156)))))
        Else
            fineRate = 0
            interestRate = 0
            interestKind = InterestMode.Nenhum
            dayOffset = 0
        End If
        rs = Nothing

        ' Each tag is found and replaced ignoring case, and every occurrence is replaced, not only
        ' the first.
        tag = StringResources.GetCachedString(1275680956)
        If InStr(1, template, tag, CompareMethod.Text) <> 0 Then
            ' fineKind starts as Percentual, so the fine is normally a percentage of amount; a
            ' non-positive rate gives zero.
            If fineRate <= 0 Or fineKind = CalcKind.Nenhum Then
                calculated = 0
            Else
                Select Case fineKind
                    Case CalcKind.ValorFixo
                        calculated = fineRate
                    Case CalcKind.Percentual
                        calculated = Numeros.CalculaPercentual(amount, fineRate, False, False)
                End Select
            End If
            ' The replacement is a cached prefix followed by the value with two decimals from
            ' Formata_Numeros.
            template = Replace(template, tag, StringResources.GetCachedString(1275680909) & Formatacao.Formata_Numeros(calculated, 2, False, String.Empty), 1, -1, CompareMethod.Text)
        End If

        tag = StringResources.GetCachedString(1276502393)
        If InStr(1, template, tag, CompareMethod.Text) <> 0 Then
            ' The date tag becomes baseDate shifted by dayOffset days, so an offset of 5 moves it
            ' five days later, formatted by Formata_Data with the FormatoDatas value 3.
            template = Replace(template, tag, Formatacao.Formata_Data(DateAdd(DateInterval.Day, dayOffset, baseDate), CType(3, Formatacao.FormatoDatas)), 1, -1, CompareMethod.Text)
        End If

        tag = StringResources.GetCachedString(1275680923)
        If InStr(1, template, tag, CompareMethod.Text) <> 0 Then
            ' A non-positive rate, Nenhum or Isento gives zero. Mensal takes the percentage of
            ' amount, and Diario divides that same percentage by 30. If CalculaPercentual returns
            ' 6 for an amount of 200 at rate 3, Diario gives 0.20 after two-decimal formatting.
            If interestRate <= 0 Or interestKind = InterestMode.Nenhum Or interestKind = InterestMode.Isento Then
                calculated = 0
            ElseIf interestKind = InterestMode.Mensal Then
                calculated = Numeros.CalculaPercentual(amount, interestRate, False, False)
            ElseIf interestKind = InterestMode.Diario Then
                calculated = Numeros.CalculaPercentual(amount, interestRate, False, False) / 30
            End If
            template = Replace(template, tag, StringResources.GetCachedString(1275680909) & Formatacao.Formata_Numeros(calculated, 2, False, String.Empty), 1, -1, CompareMethod.Text)
        End If

        ' The swap before trimming is the reverse of the replacement GetDescriptionText and
        ' GetObservation make when keepRaw is False.
        If trimResult Then
            result = Trim(Replace(template, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276679749)))
        Else
            result = template
        End If
        Return result
    End Function

    ''' <summary>
    ''' Counts whole days from a fixed base date to value and passes the count through ImpZeros with
    ''' width 4. Dates before the base give a negative count.
    ''' </summary>
    Public Shared Function FormatDaysSinceEpoch(ByVal value As Date) As String
        Dim baseDate As Date = #10/7/1997#
        Return Formatacao.ImpZeros(CStr(CInt(DateDiff(DateInterval.Day, baseDate, value))), 4, False, True, False)
    End Function

    ''' <summary>
    ''' Every parameter is ByRef, so a handler's assignments flow back to the raiser's variables;
    ''' ClearRecord passes the record's own fields.
    ''' </summary>
    Public Delegate Sub RecordChangedHandler(ByRef number As Integer, ByRef variantCode As String, ByRef registrationCode As String, ByRef installments As Integer, ByRef statusMessage As String, ByRef recordKind As DocumentKind)
    ''' <summary>
    ''' Also ByRef throughout. NotifyFieldsChanged passes its own arguments and the _SourceKey
    ''' field, then keeps the search code as the handlers left it.
    ''' </summary>
    Public Delegate Sub FieldsChangedHandler(ByRef searchCode As String, ByRef description As String, ByRef extra As String, ByRef sourceKey As String)
End Class
