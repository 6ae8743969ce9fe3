''' <summary>
''' Holds one person record as public fields and looks up related values in the database from
''' `AppSession.GetDatabase()`. Each lookup builds its filter by joining cached resource strings
''' with the record's `Name` and `Code`, with `Name` passed through `EscapeLiteral`. `ResolveId`
''' reads an integer id from one table, and `BuildLabel` and `FormatDocument` use that id to read
''' columns of a second table. `Load` parses a key, then runs up to five queries in a fixed order
''' and stops at the first whose `TBExecutaSql` result is above zero, copying `Name`, `Code` and
''' possibly `Document` from it. `ToValues` and `GetFieldNames` return 25-element arrays that match
''' index by index, and the private total, reached through `GetTotal` and `SetTotal`, also decides
''' which filters `Load` uses.
''' </summary>
Public NotInheritable Class Person

#Region "Atributos"

    Public Name As String
    Public Code As Double
    Public Credit As Double
    Public Document As String
    Public Score As Double

    Public Active As Boolean
    Public Blocked As Boolean
    Public Exempt As Boolean
    Public Retained As Boolean
    Public Partner As Boolean
    Public Notes As String

    Public Kind As Integer
    ''' <summary>
    ''' Read only through `GetTotal` and written only through `SetTotal`, which both pass it through
    ''' `CStr` and `NORRARA.Numeros.Val`. `ToValues` exports it at index 12 the same way.
    ''' </summary>
    Private totalValue As Double
    Public Remarks As String
    Public Address As String
    Public Phone As String
    Public Limit As Double
    Public Discount As Double
    Public Tax As Double
    Public Rate As Double
    Public Commission As Double
    Public Deposit As Double
    Public Surcharge As Double
    Public Fee As Double
    Public StartDate As Date
    Public EndDate As Date

#End Region

#Region "Propriedades Públicas"

#Region "B1"

    ''' <summary>
    ''' Reads one field as text, filtered by the escaped `Name` and the `Code` rendered by
    ''' `ValExStr`, then converts it with `NORRARA.Numeros.Val` and `CInt`. `CInt` rounds halves to
    ''' even and throws `OverflowException` outside the `Integer` range. Every call is a new
    ''' database read, so `BuildLabel` costs two of them and `FormatDocument` costs one.
    ''' </summary>
    Public Function ResolveId() As Integer

        Return CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276870961) & EscapeLiteral(Me.Name) & StringResources.GetCachedString(1276870915) & NORRARA.Numeros.ValExStr(CStr(Me.Code), True), False)))

    End Function

    Public Function BuildLabel() As String

        Dim label As String

        ' The label and the name below come from different columns of the same row, keyed by the
        ' id from `ResolveId`.
        label = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Me.ResolveId()), False)

        Dim personName As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276680353), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Me.ResolveId()), False)

        ' The name is appended only when it is not blank and is not already inside the label,
        ' compared without regard to case. For example, a label "ACME Ltd" and a name "acme" leave
        ' the label unchanged.
        If LCase(Trim(personName)) <> String.Empty And InStr(1, label, personName, CompareMethod.Text) <= 0 Then
            label += StringResources.GetCachedString(1276641359) & personName & StringResources.GetCachedString(1276644587)
        End If

        Return label

    End Function

    ''' <summary>
    ''' Falls back to `#1/1/1753#` whenever the stored text fails `IsDate`, including an empty read.
    ''' `Load` adds its date filter only for dates later than that same value, so passing this
    ''' fallback to `Load` means no date filter.
    ''' </summary>
    Public Function ReadDate() As Date

        Dim result As Date
        Dim value As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276867942), StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276870961) & EscapeLiteral(Me.Name) & StringResources.GetCachedString(1276870915) & NORRARA.Numeros.ValExStr(CStr(Me.Code), True), False)

        If IsDate(value) Then
            result = CDate(value)
        Else
            result = #1/1/1753#
        End If

        Return result

    End Function

    Public Function Exists() As Boolean

        ' Returns early only when `Name` is blank and `Code` is also zero or below. If just one of
        ' them is missing, the query still runs with the blank or zero part in the filter.
        If Trim(Me.Name) = String.Empty And NORRARA.Numeros.ValEx(Me.Code) <= 0 Then Return False

        Return AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276823411) & NORRARA.Numeros.ValExStr(CStr(Me.Code), True) & StringResources.GetCachedString(1276871736) & EscapeLiteral(Me.Name) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617))

    End Function

    Public Function IsActive() As Boolean

        ' Uses the same guard as `Exists`, but reads a flag field from another table. The result
        ' is `True` only when the converted value equals exactly 1.
        If Trim(Me.Name) = String.Empty And NORRARA.Numeros.ValEx(Me.Code) <= 0 Then Return False

        Return NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276735917), StringResources.GetCachedString(1276823411) & NORRARA.Numeros.ValExStr(CStr(Me.Code), True) & StringResources.GetCachedString(1276871736) & EscapeLiteral(Me.Name) & StringResources.GetCachedString(1276645316), False)) = 1

    End Function

    Public Function FormatDocument() As String

        Dim formatted As String

        ' A flag column read by the resolved id chooses the format. When it is 1, the whole
        ' `Document` is formatted as CPF, even if it is blank.
        If NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682126), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Me.ResolveId()), False)) = 1 Then

            formatted = NORRARA.Formatacao.Formata_CPF(Me.Document)

        ElseIf Trim(Me.Document) = String.Empty Then

            ' A blank document gives an empty result instead of a formatted value.
            formatted = String.Empty

        Else

            ' `Right` keeps the last 14 characters, so a 16-character document loses its first
            ' two. A shorter document is passed whole.
            formatted = NORRARA.Formatacao.Formata_CNPJ(Right(Me.Document, 14))

        End If

        Return formatted

    End Function

    ''' <summary>
    ''' `values(24)` allocates indexes 0 to 24. Booleans are stored as 1 or 0, and dates as
    ''' formatted strings. The order must stay in step with `GetFieldNames`.
    ''' </summary>
    Public Function ToValues() As System.Array

        Dim values(24) As Object

        values(0) = Me.Name
        values(1) = Me.Code
        values(2) = Me.Credit
        values(3) = Me.Document
        values(4) = Me.Score
        values(5) = If(Me.Active, 1, 0)
        values(6) = If(Me.Blocked, 1, 0)
        values(7) = If(Me.Exempt, 1, 0)
        values(8) = If(Me.Retained, 1, 0)
        values(9) = If(Me.Partner, 1, 0)
        values(10) = Me.Notes
        values(11) = Me.Kind
        values(12) = NORRARA.Numeros.Val(CStr(Me.totalValue))
        values(13) = Me.Address
        values(14) = Me.Phone
        values(15) = Me.Limit
        values(16) = Me.Discount
        values(17) = Me.Tax
        values(18) = Me.Rate
        values(19) = Me.Commission
        values(20) = Me.Deposit
        values(21) = Me.Surcharge
        values(22) = Me.Fee
        values(23) = NORRARA.Formatacao.Formata_Data(Me.StartDate, NORRARA.Formatacao.FormatoDatas.Completa)
        values(24) = NORRARA.Formatacao.Formata_Data(Me.EndDate, NORRARA.Formatacao.FormatoDatas.Completa)

        Return values

    End Function

    ''' <summary>
    ''' Position i names the value at index i of `ToValues`. Adding a field means growing both
    ''' arrays and keeping the same order in each.
    ''' </summary>
    Public Function GetFieldNames() As System.Array

        Dim fieldNames(24) As String

        fieldNames(0) = StringResources.GetCachedString(1276846295)
        fieldNames(1) = StringResources.GetCachedString(1276647699)
        fieldNames(2) = StringResources.GetCachedString(1276651479)
        fieldNames(3) = StringResources.GetCachedString(1275697204)
        fieldNames(4) = StringResources.GetCachedString(1275697163)
        fieldNames(5) = StringResources.GetCachedString(1276360726)
        fieldNames(6) = StringResources.GetCachedString(1276623758)
        fieldNames(7) = StringResources.GetCachedString(1275697251)
        fieldNames(8) = StringResources.GetCachedString(1276527834)
        fieldNames(9) = StringResources.GetCachedString(1276527672)
        fieldNames(10) = StringResources.GetCachedString(1276535943)
        fieldNames(11) = StringResources.GetCachedString(1275697263)
        fieldNames(12) = StringResources.GetCachedString(1276872131)
        fieldNames(13) = StringResources.GetCachedString(1275697277)
        fieldNames(14) = StringResources.GetCachedString(1275697234)
        fieldNames(15) = StringResources.GetCachedString(1275697568)
        fieldNames(16) = StringResources.GetCachedString(1276848453)
        fieldNames(17) = StringResources.GetCachedString(1275697585)
        fieldNames(18) = StringResources.GetCachedString(1275697542)
        fieldNames(19) = StringResources.GetCachedString(1276867912)
        fieldNames(20) = StringResources.GetCachedString(1275697548)
        fieldNames(21) = StringResources.GetCachedString(1275697635)
        fieldNames(22) = StringResources.GetCachedString(1275697652)
        fieldNames(23) = StringResources.GetCachedString(1276615065)
        fieldNames(24) = StringResources.GetCachedString(1275697609)

        Return fieldNames

    End Function

    Public Function GetTotal() As Double

        Return NORRARA.Numeros.Val(CStr(Me.totalValue))

    End Function
    ''' <summary>
    ''' The value is turned to text and back through `NORRARA.Numeros.Val` before it is stored, and
    ''' `GetTotal` repeats this on read.
    ''' </summary>
    Public Sub SetTotal(ByVal value As Double)

        Me.totalValue = NORRARA.Numeros.Val(CStr(value))

    End Sub

    ''' <summary>
    ''' Tries five queries, each prefixed with the movement number and, when `fromDate` is later
    ''' than `#1/1/1753#`, a date condition. The first query matches the parsed key. The later ones
    ''' fall back on `Credit`, `Code` and the total, and each hit returns at once.
    ''' </summary>
    Public Sub Load(ByVal movement As Integer, ByVal fromDate As Date, ByVal key As String)

        Dim prefix As String = String.Empty
        Dim number As Double = 0
        Dim rs As NORRARA.Dados.Recordset = Nothing

        ' Passing `False` skips the prefix list, so `prefix` stays empty and `number` is the whole
        ' key converted by `ValEx`.
        Me.ParseIdentifier(key, prefix, number, False)

        ' Filters on the parsed number and the escaped prefix, which is empty here because of the
        ' call above.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275697631) & movement & _
                                       If(fromDate > #1/1/1753#, StringResources.GetCachedString(1275697522) & AppSession.GetDatabase().CDataDB(CStr(fromDate), True) & StringResources.GetCachedString(1276644587), String.Empty) & _
                                        StringResources.GetCachedString(1275697491) & NORRARA.Numeros.ValExStr(CStr(number), True) & StringResources.GetCachedString(1276871736) & EscapeLiteral(prefix) & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then

            ' On this path `Name` and `Code` come from the parsed key, not from the row that was
            ' found.
            Me.Name = prefix
            Me.Code = number

            ' `Document` is replaced only when it is blank or equals a cached marker string. The
            ' replacement is read from another table using the id column of the matched row.
            If Trim(Me.Document) = String.Empty Or Me.Document = StringResources.GetCachedString(1275700903) Then
                Me.Document = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276679439), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276685264)))), False)
            End If

            Return

        End If

        ' When the total is 0 or less, it filters by `Credit`, otherwise by the total. `Code` is
        ' added only when it is positive. For example, a total of 0 and a `Code` of 0 leave only
        ' the `Credit` condition.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275697631) & movement & _
                                       If(fromDate > #1/1/1753#, StringResources.GetCachedString(1275697522) & AppSession.GetDatabase().CDataDB(CStr(fromDate), True) & StringResources.GetCachedString(1276644587), String.Empty) & _
                                        StringResources.GetCachedString(1276644587) & _
                                        If(Me.GetTotal() <= 0, StringResources.GetCachedString(1276138157) & NORRARA.Numeros.ValExStr(CStr(Me.Credit), True), String.Empty) & _
                                        If(Me.Code <= 0, String.Empty, StringResources.GetCachedString(1276824829) & NORRARA.Numeros.ValExStr(CStr(Me.Code), True)) & _
                                        If(Me.GetTotal() <= 0, String.Empty, StringResources.GetCachedString(1275700921) & NORRARA.Numeros.ValExStr(CStr(Me.GetTotal()), True)), rs, String.Empty, True, String.Empty, False) > 0 Then

            ' From this query on, `Name` and `Code` are overwritten with the matched row's
            ' columns.
            Me.Name = CStr(rs.Value(StringResources.GetCachedString(1276846295)))
            Me.Code = NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276647699)))

            If Trim(Me.Document) = String.Empty Or Me.Document = StringResources.GetCachedString(1275700903) Then
                Me.Document = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276679439), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276685264)))), False)
            End If

            Return

        End If

        ' The third attempt always filters by `Credit`, adds `Code` only when it is positive, and
        ' ends with a fixed cached suffix.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275697631) & movement & _
                                       If(fromDate > #1/1/1753#, StringResources.GetCachedString(1275697522) & AppSession.GetDatabase().CDataDB(CStr(fromDate), True) & StringResources.GetCachedString(1276644587), String.Empty) & _
                                        StringResources.GetCachedString(1275700881) & NORRARA.Numeros.ValExStr(CStr(Me.Credit), True) & _
                                        If(Me.Code <= 0, String.Empty, StringResources.GetCachedString(1276824829) & NORRARA.Numeros.ValExStr(CStr(Me.Code), True)) & _
                                        StringResources.GetCachedString(1275700970), rs, String.Empty, True, String.Empty, False) > 0 Then

            Me.Name = CStr(rs.Value(StringResources.GetCachedString(1276846295)))
            Me.Code = NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276647699)))

            If Trim(Me.Document) = String.Empty Or Me.Document = StringResources.GetCachedString(1275700903) Then
                Me.Document = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276679439), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276685264)))), False)
            End If

            Return

        End If

        ' `Code` appears twice here, once through `ValEx` and `CStr` and once through `ValExStr`,
        ' each trimmed and placed between cached fragments.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275697631) & movement & _
                                       If(fromDate > #1/1/1753#, StringResources.GetCachedString(1275697522) & AppSession.GetDatabase().CDataDB(CStr(fromDate), True) & StringResources.GetCachedString(1276644587), String.Empty) & _
                                        StringResources.GetCachedString(1275700881) & NORRARA.Numeros.ValExStr(CStr(Me.Credit), True) & _
                                        StringResources.GetCachedString(1275700931) & Trim(CStr(NORRARA.Numeros.ValEx(Me.Code))) & StringResources.GetCachedString(1275700786) & Trim(NORRARA.Numeros.ValExStr(CStr(Me.Code), True)) & StringResources.GetCachedString(1276299287), rs, String.Empty, True, String.Empty, False) > 0 Then

            Me.Name = CStr(rs.Value(StringResources.GetCachedString(1276846295)))
            Me.Code = NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276647699)))

            If Trim(Me.Document) = String.Empty Or Me.Document = StringResources.GetCachedString(1275700903) Then
                Me.Document = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276679439), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276685264)))), False)
            End If

            Return

        End If

        ' Unlike the earlier attempts, this one always includes `Code`, even when it is zero. A
        ' positive total is inserted twice, between three cached fragments.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275697631) & movement & _
                                       If(fromDate > #1/1/1753#, StringResources.GetCachedString(1275697522) & AppSession.GetDatabase().CDataDB(CStr(fromDate), True) & StringResources.GetCachedString(1276644587), String.Empty) & _
                                        StringResources.GetCachedString(1276644587) & _
                                        If(Me.GetTotal() <= 0, StringResources.GetCachedString(1276138157) & NORRARA.Numeros.ValExStr(CStr(Me.Credit), True), String.Empty) & _
                                        StringResources.GetCachedString(1276824829) & NORRARA.Numeros.ValExStr(CStr(Me.Code), True) & _
                                        If(Me.GetTotal() <= 0, String.Empty, StringResources.GetCachedString(1275700765) & NORRARA.Numeros.ValExStr(CStr(Me.GetTotal()), True) & StringResources.GetCachedString(1275700800) & NORRARA.Numeros.ValExStr(CStr(Me.GetTotal()), True) & StringResources.GetCachedString(1275700818)), rs, String.Empty, True, String.Empty, False) > 0 Then

            Me.Name = CStr(rs.Value(StringResources.GetCachedString(1276846295)))
            Me.Code = NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276647699)))

            If Trim(Me.Document) = String.Empty Or Me.Document = StringResources.GetCachedString(1275700903) Then
                Me.Document = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276679439), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276685264)))), False)
            End If

            Return

        Else

            ' Reached only when all five queries fail. `Name` is cleared, while `Code` and
            ' `Document` keep their earlier values.
            Me.Name = String.Empty

        End If

        ' Only the all-failed path reaches this line, because every successful query returns
        ' before it.
        rs = Nothing

    End Sub
    ''' <summary>
    ''' Resets `prefix` at once, but leaves `number` untouched when the trimmed key is empty. With
    ''' `usePrefixes` set, the uppercased start of the key is compared with each listed candidate as
    ''' it stands, so a candidate containing lowercase letters never matches. For example, candidate
    ''' "AB" and key "ab12" give `prefix` "AB" and `number` `ValEx("12")`.
    ''' </summary>
    Private Sub ParseIdentifier(ByVal key As String, ByRef prefix As String, ByRef number As Double, ByVal usePrefixes As Boolean)

        prefix = String.Empty
        key = Trim(key)

        If key.Length > 0 Then
            If usePrefixes Then
                number = 0
                Dim prefixes As List(Of String) = AccountingRules.BuildNameListFromRecords(False, False, False, True, True)
                For Each candidate As String In prefixes
                    If UCase(Left(key, Len(candidate))) = candidate Then
                        prefix = candidate
                        number = NORRARA.Numeros.ValEx(Right(key, Len(key) - Len(candidate)))
                        ' Accepts the first candidate that leaves a non-blank prefix and a
                        ' positive number. Otherwise it resets both and keeps looking, ending with
                        ' an empty prefix and 0 if no candidate qualifies.
                        If Trim(prefix) <> String.Empty And number > 0 Then
                            Return
                        Else
                            prefix = String.Empty
                            number = 0
                        End If
                    End If
                Next
            Else
                number = NORRARA.Numeros.ValEx(key)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Turns `Nothing` into an empty string and doubles every single quote, so "it's" becomes
    ''' "it''s". This lets the name sit inside a quoted literal in the concatenated filters.
    ''' </summary>
    Private Shared Function EscapeLiteral(ByVal text As String) As String

        If text Is Nothing Then Return String.Empty

        Return text.Replace("'", "''")

    End Function


#End Region

#End Region


End Class
