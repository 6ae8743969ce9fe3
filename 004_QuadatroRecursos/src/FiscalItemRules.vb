' Derives fiscal figures for items and products from session field values and database columns.
' These figures are gate flags, per-location and per-product amounts, document code strings, item
' rates, purpose classifications and display texts. Table, column and key names and most fixed
' texts come from StringResources.GetCachedString; text keys pass through SqlText before being
' concatenated into a lookup, while empresa and other numbers are appended with CStr. Most methods
' test the gate IsFeatureEnabled AndAlso Not IsSubModeEnabled: when it is open, kind-0 document
' codes take 400 and three digits, otherwise 41 and two. ComputeItemRates and BuildDocumentNumber
' both fill a RecordRequest, call LoadRecordDetails and then branch on the ItemRecord it returns.
' Each method reads the current session and database at call time instead of caching results.
Imports Quadatro.Recursos.Faturamento
Imports Microsoft.VisualBasic.CompilerServices

Partial Module FiscalItemRules

    ''' <summary>
    ''' Reads one session field, parses it with NORRARA.Numeros.Val and treats only exactly 1 as on;
    ''' 0, 2 or any other number counts as off. IsFlagSetForItem reads a column of the empresa row
    ''' under the same cached identifier, so the session value and the stored per-empresa value are
    ''' separate sources.
    ''' </summary>
    Public Function IsFeatureEnabled() As Boolean
        Return NORRARA.Numeros.Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276990778))) = 1
    End Function

    ''' <summary>
    ''' IsFeatureEnabled is tested first with AndAlso, so this two-argument session lookup runs only
    ''' when the main flag is on, and the sub mode can never be on without it. GetItemValue,
    ''' HasPendingAdjustment, HasRoundingAdjustment and the kind-0 code choice in
    ''' BuildDocumentNumber all require the main flag on and this one off.
    ''' </summary>
    Public Function IsSubModeEnabled() As Boolean
        Return IsFeatureEnabled() AndAlso NORRARA.Numeros.Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990283))) = 1
    End Function

    ''' <summary>
    ''' This flag does not depend on IsFeatureEnabled. It is on only when its two-argument session
    ''' lookup parses to exactly 1.
    ''' </summary>
    Public Function IsTertiaryFlagSet() As Boolean
        Return NORRARA.Numeros.Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276376015))) = 1
    End Function

    ''' <summary>
    ''' Returns 0 unless the gate is open. Inside the gate, a positive column from the natureza row
    ''' for this empresa is returned as is. A blank natureza, a missing row or a value of zero or
    ''' less falls back to a session value. For example, a table value of 3.5 is returned directly,
    ''' while 0 or -1 leads to the session fallback.
    ''' </summary>
    Public Function GetItemValue(natureza As String, empresa As Integer) As Double
        If IsFeatureEnabled() AndAlso Not IsSubModeEnabled() Then
            Dim itemValue As Double = 0
            If Trim(natureza) <> String.Empty Then
                ' The key is the escaped natureza followed by the empresa number appended with
                ' CStr. GetPreviousBalance, BuildDocumentNumber, ResolveRecordKind,
                ' IsCodeAvailable and ComputeItemRates build their natureza lookups with the same
                ' key pattern.
                itemValue = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086150), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(natureza) & StringResources.GetCachedString(1277086302) & CStr(empresa), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
            End If
            If itemValue > 0 Then Return itemValue
            ' The fallback parses the session value and turns it back into text. It then passes
            ' that text through ReportHelper.FormatTwoDecimalsMasked with an empty second argument
            ' and parses the result again. The number returned is therefore what that formatter
            ' produces, not the raw session value.
            Return NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990130)), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Reads a session value under the same first argument as IsSubModeEnabled and the GetItemValue
    ''' fallback. Outside the gate it reports False. Inside it, any nonzero number, negative
    ''' included, counts as set. ComputeItemRates combines this with HasRoundingAdjustment to decide
    ''' whether to return empty rates.
    ''' </summary>
    Public Function HasPendingAdjustment() As Boolean
        If IsFeatureEnabled() AndAlso Not IsSubModeEnabled() Then
            Return NORRARA.Numeros.Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989608))) <> 0
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same shape as HasPendingAdjustment, with a different session value. When the gate is open
    ''' and neither adjustment is set, ComputeItemRates returns zeroed rates.
    ''' </summary>
    Public Function HasRoundingAdjustment() As Boolean
        If IsFeatureEnabled() AndAlso Not IsSubModeEnabled() Then
            Return NORRARA.Numeros.Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989665))) <> 0
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns a per-product or per-location amount after an early kind check. When the product has
    ''' its own value and the given location equals the session location, the product row is read.
    ''' Otherwise the same column name is read from the location table. That read is keyed by the
    ''' session location when location is blank or either default flag is set, and by the given
    ''' location and subLocation in every other case. useDefaultLocation and forceDefault have the
    ''' same effect here.
    ''' </summary>
    Public Function ResolveLotQuantity(product As String, useDefaultLocation As Boolean, location As String, forceDefault As Boolean, subLocation As String) As Double
        Dim sameLocation As Boolean
        Dim kind As Integer
        ' The two fixed product strings are compared exactly, with no trimming or case folding,
        ' and skip the database. Any other value, an empty one included, is looked up in the
        ' product table. The same three-way kind rule opens ComputeEntryTotal, ApplyOverrideValue
        ' and ResolveDefaultValue.
        If product = StringResources.GetCachedString(1277117186) Then
            kind = 1
        ElseIf product = StringResources.GetCachedString(1277117206) Then
            kind = 0
        Else
            kind = CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False)))
        End If
        ' Only kind 0 stops here; kind 2 continues. ComputeEntryTotal and GetRecordBalance, by
        ' contrast, treat kind 2 like kind 0.
        If kind = 0 Then Return 0
        Dim hasOwnValue As Boolean = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276375855), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False)) = 1
        ' Both sides are trimmed and upper-cased, and both location and subLocation must equal the
        ' session values. The non-short-circuit And evaluates both halves. For example, a session
        ' location of " a " matches an argument of "A", but a differing subLocation makes
        ' sameLocation False.
        sameLocation = UCase(Trim(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743)))) = UCase(Trim(location)) And UCase(Trim(subLocation)) = UCase(Trim(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647684))))
        If hasOwnValue And sameLocation Then
            Return NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842649), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
        ElseIf Trim(location) = String.Empty Or useDefaultLocation Or forceDefault Then
            Return NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842649), StringResources.GetCachedString(1276375815), StringResources.GetCachedString(1276648071) & SqlText(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743))) & StringResources.GetCachedString(1276938435) & SqlText(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647684))) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
        Else
            Return NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842649), StringResources.GetCachedString(1276375815), StringResources.GetCachedString(1276648071) & SqlText(location) & StringResources.GetCachedString(1276938435) & SqlText(subLocation) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
        End If
    End Function

    ''' <summary>
    ''' isFlagged is cleared first, so it is False on both early returns. The result is 0 when the
    ''' feature is on and ignoreWhenEnabled is set. It is also 0 when natureza is nonblank and its
    ''' row's column for this empresa is zero or less. Otherwise the item row supplies both the
    ''' flag, set only by exactly 1, and the returned value.
    ''' </summary>
    Public Function GetPreviousBalance(item As String, natureza As String, empresa As Integer, ignoreWhenEnabled As Boolean, ByRef isFlagged As Boolean) As Double
        isFlagged = False
        If IsFeatureEnabled() AndAlso ignoreWhenEnabled Then
            Return 0
        ElseIf Trim(natureza) <> String.Empty AndAlso NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979099), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(natureza) & StringResources.GetCachedString(1277086302) & CStr(empresa), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal) <= 0 Then
            Return 0
        Else
            ' The flag and the balance come from two separate reads of the item row.
            ' ResolveRecordKind tests the same balance column to choose between Cst50 and Cst53.
            isFlagged = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842590), StringResources.GetCachedString(1276692697), StringResources.GetCachedString(1276648071) & SqlText(item) & StringResources.GetCachedString(1276645316), False)) = 1
            Return NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842891), StringResources.GetCachedString(1276692697), StringResources.GetCachedString(1276648071) & SqlText(item) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
        End If
    End Function

    ''' <summary>
    ''' Returns 0 when the feature is on and ignoreWhenEnabled is set, or when the product row's
    ''' flag column is exactly 1. The sub mode plays no part here, unlike in GetItemValue. In every
    ''' other case the session value is rounded to two decimals.
    ''' </summary>
    Public Function GetRoundedAmount(product As String, ignoreWhenEnabled As Boolean) As Double
        If IsFeatureEnabled() AndAlso ignoreWhenEnabled Then
            Return 0
        ElseIf NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843162), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False)) = 1 Then
            Return 0
        Else
            ' Math.Round with a digit count rounds half to even, so 2.125 becomes 2.12 while 2.375
            ' becomes 2.38.
            Return Math.Round(NORRARA.Numeros.ValEx(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990809)), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal), 2)
        End If
    End Function

    ''' <summary>
    ''' Chooses an entry total for a product and location through a cascade. Products of kind 0 or 2
    ''' yield 0, and a product with its own value at the session location uses the product row. With
    ''' useEntryValue, the location table is read using one column first and a second column when
    ''' the first is zero or less. Without it, a blank or defaulted location uses the session row or
    ''' a fixed number chosen by level and location. The two location-table columns are the same
    ''' pair GetFieldValue reads from another table.
    ''' </summary>
    Public Function ComputeEntryTotal(product As String, useDefaultLocation As Boolean, subtractBase As Boolean, location As String, subLocation As String, useEntryValue As Boolean) As Double
        Dim total As Double
        Dim kind As Integer
        Dim sameLocation As Boolean
        ' level stays 0 for the two fixed product strings, because only the database branch reads
        ' it. Level 0 later falls to the location-based constants.
        Dim level As Integer = 0
        If product = StringResources.GetCachedString(1277117186) Then
            kind = 1
        ElseIf product = StringResources.GetCachedString(1277117206) Then
            kind = 0
        Else
            kind = CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False)))
            level = CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650324), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False)))
        End If
        ' Kind 2 returns 0 here as well as kind 0, whereas ResolveLotQuantity, ApplyOverrideValue
        ' and ResolveDefaultValue stop only on kind 0.
        If kind = 0 OrElse kind = 2 Then Return 0
        Dim hasOwnValue As Boolean = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276375855), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False)) = 1
        sameLocation = UCase(Trim(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743)))) = UCase(Trim(location)) And UCase(Trim(subLocation)) = UCase(Trim(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647684))))
        If hasOwnValue AndAlso sameLocation Then
            total = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842649), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
        ElseIf useEntryValue Then
            ' With subtractBase, the second column is subtracted from the first for the given
            ' location and subLocation, even when they are blank. The difference can be zero or
            ' negative, and no fallback applies. For example, columns 10 and 3 give 7, and 3 and
            ' 10 give -7.
            If subtractBase Then
                total = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964080), StringResources.GetCachedString(1276375815), StringResources.GetCachedString(1276648071) & SqlText(location) & StringResources.GetCachedString(1276938435) & SqlText(subLocation) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal) - NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842649), StringResources.GetCachedString(1276375815), StringResources.GetCachedString(1276648071) & SqlText(location) & StringResources.GetCachedString(1276938435) & SqlText(subLocation) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
            ElseIf Trim(location) = String.Empty Or useDefaultLocation Then
                total = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964080), StringResources.GetCachedString(1276375815), StringResources.GetCachedString(1276648071) & SqlText(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743))) & StringResources.GetCachedString(1276938435) & SqlText(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647684))) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
                If total <= 0 Then
                    total = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842649), StringResources.GetCachedString(1276375815), StringResources.GetCachedString(1276648071) & SqlText(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743))) & StringResources.GetCachedString(1276938435) & SqlText(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647684))) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
                End If
            Else
                ' A specific location reads its own row with the same
                ' keep-if-positive-else-second-column rule.
                total = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964080), StringResources.GetCachedString(1276375815), StringResources.GetCachedString(1276648071) & SqlText(location) & StringResources.GetCachedString(1276938435) & SqlText(subLocation) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
                If total <= 0 Then
                    total = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842649), StringResources.GetCachedString(1276375815), StringResources.GetCachedString(1276648071) & SqlText(location) & StringResources.GetCachedString(1276938435) & SqlText(subLocation) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
                End If
            End If
        ElseIf Trim(location) = String.Empty OrElse useDefaultLocation OrElse subtractBase Then
            ' sameLocation holds only when the given location and subLocation equal the session
            ' ones. The session row's first column is then read with no fallback.
            If sameLocation Then
                total = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964080), StringResources.GetCachedString(1276375815), StringResources.GetCachedString(1276648071) & SqlText(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743))) & StringResources.GetCachedString(1276938435) & SqlText(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647684))) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
            Else
                ' Otherwise no database read is made and the total is a fixed number. Levels 1 to
                ' 3 and 6 to 8 give 4. Any other level, including the 0 left by the fixed product
                ' strings, is decided by the trimmed upper-cased location. For example, level 2
                ' gives 4 whatever the location, and level 5 with one of the six listed names
                ' gives 12.
                Select Case level
                    Case 1 To 3, 6 To 8
                        total = 4
                    Case Else
                        Select Case UCase(Trim(location))
                            Case StringResources.GetCachedString(1276964519), StringResources.GetCachedString(1276974050), StringResources.GetCachedString(1276974383), StringResources.GetCachedString(1276375821), StringResources.GetCachedString(1276971586), StringResources.GetCachedString(1276375834)
                                total = 12
                            ' This separately listed name and the Case Else both yield 7, so only
                            ' the six-name group changes the result.
                            Case StringResources.GetCachedString(1276970516)
                                total = 7
                            Case Else
                                total = 7
                        End Select
                End Select
            End If
        Else
            ' With a specific location and none of the flags, the given location's row is read
            ' once. The first column is used when sameLocation holds and the second otherwise,
            ' without the retry-on-non-positive used above.
            total = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(If(sameLocation, StringResources.GetCachedString(1276964080), StringResources.GetCachedString(1276842649)), StringResources.GetCachedString(1276375815), StringResources.GetCachedString(1276648071) & SqlText(location) & StringResources.GetCachedString(1276938435) & SqlText(subLocation) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
        End If
        Return total
    End Function

    ''' <summary>
    ''' Returns the product row's override column only when the product has its own value and the
    ''' location matches the session location; otherwise the caller's value passes through
    ''' unchanged. Kind 0 returns 0 rather than value. The hasOwnValue and sameLocation tests are
    ''' built exactly as in ResolveLotQuantity.
    ''' </summary>
    Public Function ApplyOverrideValue(product As String, value As Double, location As String, subLocation As String) As Double
        Dim sameLocation As Boolean
        Dim kind As Integer
        If product = StringResources.GetCachedString(1277117186) Then
            kind = 1
        ElseIf product = StringResources.GetCachedString(1277117206) Then
            kind = 0
        Else
            kind = CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False)))
        End If
        If kind = 0 Then Return 0
        Dim hasOwnValue As Boolean = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276375855), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False)) = 1
        sameLocation = UCase(Trim(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743)))) = UCase(Trim(location)) And UCase(Trim(subLocation)) = UCase(Trim(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647684))))
        If hasOwnValue And sameLocation Then
            Return NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842694), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' Uses the same kind rule as ApplyOverrideValue, but location plays no part. A product flag
    ''' column of exactly 1 makes a product column replace value; otherwise value is returned as
    ''' given, and kind 0 still returns 0.
    ''' </summary>
    Public Function ResolveDefaultValue(product As String, value As Double) As Double
        Dim kind As Integer
        If product = StringResources.GetCachedString(1277117186) Then
            kind = 1
        ElseIf product = StringResources.GetCachedString(1277117206) Then
            kind = 0
        Else
            kind = CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False)))
        End If
        If kind = 0 Then Return 0
        If NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276375907), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False)) = 1 Then
            Return NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842981), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' Reads one of two columns from the table keyed by code, chosen by useAlternate.
    ''' ComputeEntryTotal reads the same column pair from the location table. ComputeItemRates calls
    ''' this with the empresa's UF, passing False for TaxRateA and True for TaxRateB.
    ''' LoadRecordDetails requires a row in this same table for request.Category before it queries.
    ''' </summary>
    Public Function GetFieldValue(code As String, useAlternate As Boolean) As Double
        Return NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(If(useAlternate, StringResources.GetCachedString(1276964080), StringResources.GetCachedString(1276842649)), StringResources.GetCachedString(1276938390), StringResources.GetCachedString(1276648071) & SqlText(code) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
    End Function

    ''' <summary>
    ''' Reads a third column from the same table and key as GetFieldValue.
    ''' </summary>
    Public Function GetGlobalValue(code As String) As Double
        Return NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276964040), StringResources.GetCachedString(1276938390), StringResources.GetCachedString(1276648071) & SqlText(code) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
    End Function

    ''' <summary>
    ''' Maps a DocumentCode to a fixed description, and anything not listed gets the default text.
    ''' Codes 1 to 9 are first widened: a fixed suffix is appended to their digit and the text is
    ''' converted back. For example, 4 is matched as the number spelled by "4" followed by that
    ''' suffix. Zero is excluded explicitly. A negative single digit such as -3 has a two-character
    ''' string, so it is left alone.
    ''' </summary>
    Public Function GetCodeDescription(code As DocumentCode) As String
        If code < 10 And code <> 0 And Len(CStr(CInt(code))) = 1 Then
            code = CType(CInt(CStr(CInt(code)) & StringResources.GetCachedString(1276648305)), DocumentCode)
        End If
        Select Case code
            Case DocumentCode.Cst10 : Return StringResources.GetCachedString(1276375930)
            Case DocumentCode.Cst20 : Return StringResources.GetCachedString(1276375208)
            Case DocumentCode.Cst30 : Return StringResources.GetCachedString(1276375185)
            Case DocumentCode.Cst40 : Return StringResources.GetCachedString(1276375249)
            Case DocumentCode.Cst41 : Return StringResources.GetCachedString(1276375078)
            Case DocumentCode.Cst50 : Return StringResources.GetCachedString(1276375102)
            Case DocumentCode.Cst51 : Return StringResources.GetCachedString(1276375062)
            Case DocumentCode.Cst60 : Return StringResources.GetCachedString(1276375148)
            Case DocumentCode.Cst70 : Return StringResources.GetCachedString(1276375128)
            Case DocumentCode.Cst90 : Return StringResources.GetCachedString(1276375455)
            Case DocumentCode.Csosn101 : Return StringResources.GetCachedString(1277129843)
            Case DocumentCode.Csosn102 : Return StringResources.GetCachedString(1277130148)
            Case DocumentCode.Csosn103 : Return StringResources.GetCachedString(1276375532)
            Case DocumentCode.Csosn201 : Return StringResources.GetCachedString(1277130202)
            Case DocumentCode.Csosn202 : Return StringResources.GetCachedString(1277130004)
            Case DocumentCode.Csosn203 : Return StringResources.GetCachedString(1276375337)
            Case DocumentCode.Csosn300 : Return StringResources.GetCachedString(1276375404)
            Case DocumentCode.Csosn400 : Return StringResources.GetCachedString(1276375421)
            Case DocumentCode.Csosn500 : Return StringResources.GetCachedString(1277129429)
            Case DocumentCode.Csosn900 : Return StringResources.GetCachedString(1276378796)
            Case Else : Return StringResources.GetCachedString(1276378754)
        End Select
    End Function

    ''' <summary>
    ''' Parses a code by dropping the first character and reading the rest with Val: length 2 keeps
    ''' one digit, 3 keeps two and 4 keeps three. For example, "041" gives 41 and "0102" gives 102.
    ''' Any other length (empty, Nothing, one character, or five or more) returns Cst00 when
    ''' emptyAsZero is set and Csosn101 otherwise. Text is not trimmed, so spaces count toward the
    ''' length.
    ''' </summary>
    Public Function ParseCode(text As String, emptyAsZero As Boolean) As DocumentCode
        Select Case Len(text)
            Case 2
                Return CType(CInt(NORRARA.Numeros.Val(Right(text, 1))), DocumentCode)
            Case 3
                Return CType(CInt(NORRARA.Numeros.Val(Right(text, 2))), DocumentCode)
            Case 4
                Return CType(CInt(NORRARA.Numeros.Val(Right(text, 3))), DocumentCode)
            Case Else
                If emptyAsZero Then
                    Return DocumentCode.Cst00
                Else
                    Return DocumentCode.Csosn101
                End If
        End Select
    End Function

    ''' <summary>
    ''' Builds a code string from the product's level followed by a code passed through
    ''' NORRARA.Formatacao.ImpZeros, and writes the final number back through code. Kind-0 products
    ''' take a fixed code and usually return early. For other products, code starts from the
    ''' caller's value and is filled from the product row when it is -1. It is then overwritten by
    ''' the loaded record's code if it has one, otherwise by the natureza row's code, which is
    ''' passed through AccountingRules mapping according to the mode.
    ''' </summary>
    Public Function BuildDocumentNumber(ByRef request As RecordRequest, product As String, ByRef code As Integer, natureza As String, empresa As Integer, keepEmpty As Boolean, overrideMode As Boolean, overrideValue As Boolean) As String
        Dim kind As Integer
        Dim result As String
        Dim rstNature As NORRARA.Dados.Recordset = Nothing
        Dim rstProduct As NORRARA.Dados.Recordset = Nothing
        Dim level As Integer
        Dim record As ItemRecord
        level = 0
        Dim digits As Short
        ' The product query supplies both level and kind. Without a row, kind is 1 or 0 only for
        ' the two fixed product strings and otherwise keeps its default of 0, so an unknown
        ' product is handled as kind 0 with level 0.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276378848) & SqlText(product) & StringResources.GetCachedString(1276645316), rstProduct, String.Empty, True, String.Empty, False) > 0 Then
            level = CInt(NORRARA.Numeros.Val(CStr(rstProduct.Value(StringResources.GetCachedString(1276650324)))))
            kind = CInt(NORRARA.Numeros.Val(CStr(rstProduct.Value(StringResources.GetCachedString(1276843665)))))
        ElseIf product = StringResources.GetCachedString(1277117186) Then
            kind = 1
        ElseIf product = StringResources.GetCachedString(1277117206) Then
            kind = 0
        End If
        If kind = 0 Then
            ' And binds tighter than Or, so three-digit mode is (gate open And Not overrideMode)
            ' Or (overrideMode And overrideValue). For example, an open gate with no override
            ' gives 400. overrideMode with overrideValue False gives 41 even when the gate is
            ' open.
            If (IsFeatureEnabled() AndAlso Not IsSubModeEnabled() AndAlso Not overrideMode) Or overrideMode And overrideValue Then
                code = 400
            Else
                code = 41
            End If
            rstNature = Nothing
            If (IsFeatureEnabled() AndAlso Not IsSubModeEnabled() AndAlso Not overrideMode) Or overrideMode And overrideValue Then
                ' The length argument follows the code: 3 for 400 and 2 for 41, after the level as
                ' text. For example, level 0 with code 41 gives "0" followed by ImpZeros of "41"
                ' with length 2.
                result = CStr(level) & NORRARA.Formatacao.ImpZeros(CStr(code), 3, False, True, False)
            Else
                result = CStr(level) & NORRARA.Formatacao.ImpZeros(CStr(code), 2, False, True, False)
            End If
            ' Unless keepEmpty is set, two fixed results are reported as an empty string. The
            ' general path repeats the same test at its end.
            If Not keepEmpty AndAlso (result = StringResources.GetCachedString(1276378671) Or result = StringResources.GetCachedString(1276676932)) Then
                result = String.Empty
            End If
            ' The early return is skipped only in three-digit mode for two specific natureza
            ' values. Those kind-0 products continue into the general path with code 400, where
            ' the loaded record or the natureza row may still replace it.
            If Not (((IsFeatureEnabled() AndAlso Not IsSubModeEnabled() AndAlso Not overrideMode) Or overrideMode And overrideValue) And (natureza = StringResources.GetCachedString(1277130777) Or natureza = StringResources.GetCachedString(1277130852))) Then
                Return result
            End If
        End If
        ' code -1 marks that the caller supplied no value, and only then is the product row's code
        ' taken. A -1 that survives every lookup below becomes 0.
        If rstProduct.RecordCount > 0 AndAlso code = -1 Then
            code = CInt(NORRARA.Numeros.Val(CStr(rstProduct.Value(StringResources.GetCachedString(1276843262)))))
        End If
        rstProduct = Nothing
        ' The record is loaded only for new requests. Otherwise record stays a default local with
        ' Found and HasCode False, and the natureza row decides.
        If request.IsNew Then
            LoadRecordDetails(request, record)
        End If
        ' A record code wins over everything derived before it and bypasses the AccountingRules
        ' mapping, so it is used as stored in either mode.
        If record.Found And record.HasCode Then
            code = CInt(record.Code)
        Else
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276378677) & SqlText(natureza) & StringResources.GetCachedString(1277086302) & CStr(empresa) & StringResources.GetCachedString(1276378693), rstNature, String.Empty, True, String.Empty, False) > 0 Then
                code = CInt(NORRARA.Numeros.Val(CStr(rstNature.Value(StringResources.GetCachedString(1276843262)))))
                ' In three-digit mode, only codes below 100 are mapped with MapToLegacyCode. The
                ' arguments are a natureza flag, whether the code is 10, 60 or 70, and whether the
                ' status column is 4 or 3. Outside that mode, only codes of 100 or more are mapped
                ' with MapFromLegacyCode. Codes already in the mode's range pass unchanged, for
                ' example 102 in three-digit mode or 41 otherwise.
                If IsFeatureEnabled() AndAlso Not IsSubModeEnabled() AndAlso Not overrideMode OrElse overrideMode AndAlso overrideValue Then
                    If code < 100 Then
                        Dim isStatusFour As Boolean = NORRARA.Numeros.Val(CStr(rstNature.Value(StringResources.GetCachedString(1277086658)))) = 4
                        Dim isStatusThree As Boolean = NORRARA.Numeros.Val(CStr(rstNature.Value(StringResources.GetCachedString(1277086658)))) = 3
                        code = AccountingRules.MapToLegacyCode(code, NORRARA.Numeros.Val(CStr(rstNature.Value(StringResources.GetCachedString(1277086689)))) = 1, code = 10 Or code = 60 Or code = 70, isStatusFour, isStatusThree)
                    End If
                ElseIf code >= 100 Then
                    Dim isStatusFour As Boolean = NORRARA.Numeros.Val(CStr(rstNature.Value(StringResources.GetCachedString(1277086658)))) = 4
                    Dim isStatusThree As Boolean = NORRARA.Numeros.Val(CStr(rstNature.Value(StringResources.GetCachedString(1277086658)))) = 3
                    code = AccountingRules.MapFromLegacyCode(code, isStatusFour, isStatusThree)
                End If
            ElseIf IsFeatureEnabled() AndAlso Not IsSubModeEnabled() AndAlso Not overrideMode OrElse overrideMode AndAlso overrideValue Then
                code = AccountingRules.MapToLegacyCode(code, NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086567), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(natureza) & StringResources.GetCachedString(1277086302) & CStr(empresa), False)) = 1, NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086689), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(natureza) & StringResources.GetCachedString(1277086302) & CStr(empresa), False)) = 1, False, False)
            End If
        End If
        If code = -1 Then code = 0
        rstNature = Nothing
        rstProduct = Nothing
        ' digits starts at 3 in three-digit mode and at 2 otherwise, but any code whose text is
        ' one or two characters long is forced to 2. So 400 in three-digit mode keeps 3, while 41
        ' or 0 gets 2 in either mode. A three-character code outside the mode keeps 2.
        digits = CShort(If((IsFeatureEnabled() AndAlso Not IsSubModeEnabled() AndAlso Not overrideMode) Or overrideMode And overrideValue, 3, 2))
        Select Case Len(CStr(code))
            Case 1, 2
                digits = 2
        End Select
        ' By this point the ByRef code holds the final number, and the caller sees it even when
        ' keepEmpty blanks the returned string.
        result = CStr(level) & NORRARA.Formatacao.ImpZeros(CStr(code), digits, False, True, False)
        If Not keepEmpty Then
            If result = StringResources.GetCachedString(1276378671) OrElse result = StringResources.GetCachedString(1276676932) Then
                result = String.Empty
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Makes two chained reads: the empresa row yields a number, which becomes the key into a
    ''' second table. That table's column is cast to ItemKind. Both keys are numbers appended with
    ''' CStr after a different prefix fragment than the text lookups use, without SqlText.
    ''' ComputeItemRates uses the result for RecordRequest.Kind, which selects the kind filter in
    ''' LoadRecordDetails.
    ''' </summary>
    Public Function LookupKind(empresa As Integer) As ItemKind
        Return CType(CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644508), StringResources.GetCachedString(1276685574), StringResources.GetCachedString(1276644309) & CStr(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276379048), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(empresa), False))), False))), ItemKind)
    End Function

    ''' <summary>
    ''' Fixed lookup from RecordKind to description text. Any value matching no listed member,
    ''' including numbers that ResolveRecordKind casts from database columns, returns the default
    ''' text.
    ''' </summary>
    Public Function GetKindDescription(kind As RecordKind) As String
        Select Case kind
            Case RecordKind.Cst00 : Return StringResources.GetCachedString(1277088425)
            Case RecordKind.Cst01 : Return StringResources.GetCachedString(1277088411)
            Case RecordKind.Cst02 : Return StringResources.GetCachedString(1277088458)
            Case RecordKind.Cst03 : Return StringResources.GetCachedString(1277088288)
            Case RecordKind.Cst04 : Return StringResources.GetCachedString(1277129507)
            Case RecordKind.Cst05 : Return StringResources.GetCachedString(1277088286)
            Case RecordKind.Cst49 : Return StringResources.GetCachedString(1277088383)
            Case RecordKind.Cst50 : Return StringResources.GetCachedString(1277088346)
            Case RecordKind.Cst51 : Return StringResources.GetCachedString(1277088689)
            Case RecordKind.Cst52 : Return StringResources.GetCachedString(1277088738)
            Case RecordKind.Cst53 : Return StringResources.GetCachedString(1277088762)
            Case RecordKind.Cst54 : Return StringResources.GetCachedString(1277088725)
            Case RecordKind.Cst55 : Return StringResources.GetCachedString(1277088556)
            Case Else : Return StringResources.GetCachedString(1277088527)
        End Select
    End Function

    ''' <summary>
    ''' Fixed lookup from StatusCode to text, with a default for anything unlisted.
    ''' GetSecondaryStatusDescription returns the identical cached strings member for member, so a
    ''' text changed in only one of the two makes them differ.
    ''' </summary>
    Public Function GetStatusDescription(status As StatusCode) As String
        Select Case status
            Case StatusCode.Cst00 : Return StringResources.GetCachedString(1277128850)
            Case StatusCode.Cst01 : Return StringResources.GetCachedString(1277128935)
            Case StatusCode.Cst02 : Return StringResources.GetCachedString(1277128914)
            Case StatusCode.Cst03 : Return StringResources.GetCachedString(1277128707)
            Case StatusCode.Cst04 : Return StringResources.GetCachedString(1277128818)
            Case StatusCode.Cst05 : Return StringResources.GetCachedString(1277128792)
            Case StatusCode.Cst06 : Return StringResources.GetCachedString(1277129150)
            Case StatusCode.Cst07 : Return StringResources.GetCachedString(1277129191)
            Case StatusCode.Cst08 : Return StringResources.GetCachedString(1277129154)
            Case StatusCode.Cst09 : Return StringResources.GetCachedString(1277128993)
            Case StatusCode.Cst49 : Return StringResources.GetCachedString(1277091279)
            Case StatusCode.Cst50 : Return StringResources.GetCachedString(1277128967)
            Case StatusCode.Cst51 : Return StringResources.GetCachedString(1277129069)
            Case StatusCode.Cst52 : Return StringResources.GetCachedString(1277129051)
            Case StatusCode.Cst53 : Return StringResources.GetCachedString(1277132417)
            Case StatusCode.Cst54 : Return StringResources.GetCachedString(1277132527)
            Case StatusCode.Cst55 : Return StringResources.GetCachedString(1277132501)
            Case StatusCode.Cst56 : Return StringResources.GetCachedString(1277132291)
            Case StatusCode.Cst60 : Return StringResources.GetCachedString(1277132393)
            Case StatusCode.Cst61 : Return StringResources.GetCachedString(1277132362)
            Case StatusCode.Cst62 : Return StringResources.GetCachedString(1277132711)
            Case StatusCode.Cst63 : Return StringResources.GetCachedString(1277132672)
            Case StatusCode.Cst64 : Return StringResources.GetCachedString(1277132701)
            Case StatusCode.Cst65 : Return StringResources.GetCachedString(1277132798)
            Case StatusCode.Cst66 : Return StringResources.GetCachedString(1277132763)
            Case StatusCode.Cst67 : Return StringResources.GetCachedString(1277132596)
            Case StatusCode.Cst70 : Return StringResources.GetCachedString(1277132561)
            Case StatusCode.Cst71 : Return StringResources.GetCachedString(1277132609)
            Case StatusCode.Cst72 : Return StringResources.GetCachedString(1277131947)
            Case StatusCode.Cst73 : Return StringResources.GetCachedString(1277131923)
            Case StatusCode.Cst74 : Return StringResources.GetCachedString(1277132023)
            Case StatusCode.Cst75 : Return StringResources.GetCachedString(1277131996)
            Case StatusCode.Cst98 : Return StringResources.GetCachedString(1277093222)
            Case Else : Return StringResources.GetCachedString(1277093193)
        End Select
    End Function

    ''' <summary>
    ''' Mirrors GetStatusDescription for SecondaryStatusCode. Each case returns the same cached
    ''' string as the StatusCode case with the same member name.
    ''' </summary>
    Public Function GetSecondaryStatusDescription(status As SecondaryStatusCode) As String
        Select Case status
            Case SecondaryStatusCode.Cst00 : Return StringResources.GetCachedString(1277128850)
            Case SecondaryStatusCode.Cst01 : Return StringResources.GetCachedString(1277128935)
            Case SecondaryStatusCode.Cst02 : Return StringResources.GetCachedString(1277128914)
            Case SecondaryStatusCode.Cst03 : Return StringResources.GetCachedString(1277128707)
            Case SecondaryStatusCode.Cst04 : Return StringResources.GetCachedString(1277128818)
            Case SecondaryStatusCode.Cst05 : Return StringResources.GetCachedString(1277128792)
            Case SecondaryStatusCode.Cst06 : Return StringResources.GetCachedString(1277129150)
            Case SecondaryStatusCode.Cst07 : Return StringResources.GetCachedString(1277129191)
            Case SecondaryStatusCode.Cst08 : Return StringResources.GetCachedString(1277129154)
            Case SecondaryStatusCode.Cst09 : Return StringResources.GetCachedString(1277128993)
            Case SecondaryStatusCode.Cst49 : Return StringResources.GetCachedString(1277091279)
            Case SecondaryStatusCode.Cst50 : Return StringResources.GetCachedString(1277128967)
            Case SecondaryStatusCode.Cst51 : Return StringResources.GetCachedString(1277129069)
            Case SecondaryStatusCode.Cst52 : Return StringResources.GetCachedString(1277129051)
            Case SecondaryStatusCode.Cst53 : Return StringResources.GetCachedString(1277132417)
            Case SecondaryStatusCode.Cst54 : Return StringResources.GetCachedString(1277132527)
            Case SecondaryStatusCode.Cst55 : Return StringResources.GetCachedString(1277132501)
            Case SecondaryStatusCode.Cst56 : Return StringResources.GetCachedString(1277132291)
            Case SecondaryStatusCode.Cst60 : Return StringResources.GetCachedString(1277132393)
            Case SecondaryStatusCode.Cst61 : Return StringResources.GetCachedString(1277132362)
            Case SecondaryStatusCode.Cst62 : Return StringResources.GetCachedString(1277132711)
            Case SecondaryStatusCode.Cst63 : Return StringResources.GetCachedString(1277132672)
            Case SecondaryStatusCode.Cst64 : Return StringResources.GetCachedString(1277132701)
            Case SecondaryStatusCode.Cst65 : Return StringResources.GetCachedString(1277132798)
            Case SecondaryStatusCode.Cst66 : Return StringResources.GetCachedString(1277132763)
            Case SecondaryStatusCode.Cst67 : Return StringResources.GetCachedString(1277132596)
            Case SecondaryStatusCode.Cst70 : Return StringResources.GetCachedString(1277132561)
            Case SecondaryStatusCode.Cst71 : Return StringResources.GetCachedString(1277132609)
            Case SecondaryStatusCode.Cst72 : Return StringResources.GetCachedString(1277131947)
            Case SecondaryStatusCode.Cst73 : Return StringResources.GetCachedString(1277131923)
            Case SecondaryStatusCode.Cst74 : Return StringResources.GetCachedString(1277132023)
            Case SecondaryStatusCode.Cst75 : Return StringResources.GetCachedString(1277131996)
            Case SecondaryStatusCode.Cst98 : Return StringResources.GetCachedString(1277093222)
            Case Else : Return StringResources.GetCachedString(1277093193)
        End Select
    End Function

    ''' <summary>
    ''' Chooses a RecordKind in three stages. First a source is chosen: the natureza row's own kind
    ''' when its flag column is 1, otherwise a first-character rule when item is blank, otherwise
    ''' the item row's kind. Next, a Cst00 result for a natureza starting with 5, 6 or 7 becomes
    ''' Cst50 or Cst53 from the item balance. Last, when the feature is on and another natureza flag
    ''' is not 1, the first-character rule overrides everything before it.
    ''' </summary>
    Public Function ResolveRecordKind(natureza As String, empresa As Integer, item As String) As RecordKind
        item = Trim(item)
        Dim result As RecordKind
        If NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085932), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(natureza) & StringResources.GetCachedString(1277086302) & CStr(empresa), False)) = 1 Then
            result = CType(CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085853), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(natureza) & StringResources.GetCachedString(1277086302) & CStr(empresa), False))), RecordKind)
        ElseIf item = String.Empty Then
            ' Only the first character is checked: 5, 6 or 7 gives Cst53, and anything else,
            ' including a blank natureza, gives Cst03.
            Select Case Left(natureza, 1)
                Case "5", "6", "7"
                    result = RecordKind.Cst53
                Case Else
                    result = RecordKind.Cst03
            End Select
        Else
            result = CType(CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277124622), StringResources.GetCachedString(1276692697), StringResources.GetCachedString(1276648071) & SqlText(item) & StringResources.GetCachedString(1276645316), False))), RecordKind)
        End If
        If result = RecordKind.Cst00 Then
            ' Val of the first character is used here, so a blank natureza gives 0 and leaves
            ' Cst00 untouched.
            Select Case NORRARA.Numeros.Val(Left(natureza, 1))
                Case 5, 6, 7
                    If Trim(item) <> String.Empty Then
                        ' The column is the balance GetPreviousBalance returns for the item. A
                        ' value of 12.5 gives Cst50, and 0 or a negative value gives Cst53.
                        If NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842891), StringResources.GetCachedString(1276692697), StringResources.GetCachedString(1276648071) & SqlText(item) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal) > 0 Then
                            result = RecordKind.Cst50
                        Else
                            result = RecordKind.Cst53
                        End If
                    Else
                        result = RecordKind.Cst53
                    End If
            End Select
        End If
        ' This override runs last and ignores every earlier choice. With the feature on and the
        ' flag not exactly 1, a natureza starting with 6 always yields Cst53. The flag column is
        ' the one BuildDocumentNumber passes to MapToLegacyCode.
        If IsFeatureEnabled() AndAlso NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086689), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(natureza) & StringResources.GetCachedString(1277086302) & CStr(empresa), False)) <> 1 Then
            Select Case Left(natureza, 1)
                Case "5", "6", "7"
                    result = RecordKind.Cst53
                Case Else
                    result = RecordKind.Cst03
            End Select
        End If
        Return result
    End Function

    ''' <summary>
    ''' Resets most fields of record and runs three checks. If any check fails it returns False with
    ''' the reset fields at their defaults. Otherwise it builds one query from request and copies
    ''' the current row into record, returning record.Found. Each optional value is read only when
    ''' its own indicator column is exactly 1, and its Has flag is set alongside it.
    ''' </summary>
    Public Function LoadRecordDetails(ByRef request As RecordRequest, ByRef record As ItemRecord) As Boolean
        Dim rst As NORRARA.Dados.Recordset = Nothing
        record.RecordId = 0
        record.Amount = 0
        record.HasAmount = False
        record.HasCode = False
        record.CodeDecimal = 0
        ' The default Code follows the gate: Csosn400 when it is open and Cst41 otherwise. These
        ' match the 400 and 41 that BuildDocumentNumber assigns to kind-0 products.
        If IsFeatureEnabled() AndAlso Not IsSubModeEnabled() Then
            record.Code = DocumentCode.Csosn400
        Else
            record.Code = DocumentCode.Cst41
        End If
        record.ExtendedFlag = False
        record.ExtendedAmount = 0
        record.HasExtended = False
        record.HasAltValue = False
        record.AltValue = 0
        record.HasThirdValue = False
        record.ThirdValue = 0
        ' The checks run in order and stop at the first failure: the item row, then a row keyed by
        ' request.Category in the table GetFieldValue reads, then request.IsValid. The query runs
        ' only when all three pass.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276692697), StringResources.GetCachedString(1276648071) & SqlText(request.ItemCode) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            Return False
        ElseIf Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276938390), StringResources.GetCachedString(1276648071) & SqlText(request.Category) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            Return False
        ElseIf Not request.IsValid Then
            Return False
        Else
            Dim kindFilter As String = String.Empty
            ' Only the four listed kinds add a fragment. Any other kind leaves kindFilter with
            ' just the value clause appended next.
            Select Case request.Kind
                Case ItemKind.Comercial
                    kindFilter &= StringResources.GetCachedString(1276299865)
                Case ItemKind.Industrial
                    kindFilter &= StringResources.GetCachedString(1276300217)
                Case ItemKind.Servicos
                    kindFilter &= StringResources.GetCachedString(1276300184)
                Case ItemKind.Misto
                    kindFilter &= StringResources.GetCachedString(1276300283)
            End Select
            ' request.Value is turned into query text with NORRARA.Numeros.ValExStr and
            ' concatenated without SqlText.
            kindFilter = kindFilter & StringResources.GetCachedString(1276300253) & NORRARA.Numeros.ValExStr(CStr(request.Value), True) & StringResources.GetCachedString(1276644595)
            Dim mode As Integer
            Dim prefixFilter As String = String.Empty
            Dim prefix As String
            ' The loop adds one clause per leading prefix, each combined with the database's
            ' CarLike character. For example, "AB1" yields clauses for "A", "AB" and "AB1", so the
            ' clause count equals the trimmed code's length. A blank code adds none.
            If Trim(request.ItemCode) <> String.Empty Then
                prefix = String.Empty
                For Each ch As Char In Trim(request.ItemCode).ToCharArray()
                    prefix &= CStr(ch)
                    prefixFilter = prefixFilter & StringResources.GetCachedString(1276379064) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & SqlText(prefix) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276885380)
                Next
            End If
            ' mode passes the gate to the query: 1 when the feature is on and the sub mode off, 2
            ' when both are on, and 3 when the feature is off. The initial 0 is always
            ' overwritten.
            mode = 0
            If IsFeatureEnabled() Then
                If IsSubModeEnabled() Then
                    mode = 2
                Else
                    mode = 1
                End If
            Else
                mode = 3
            End If
            Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            ' The statement combines category, sequence, the exact item code, the prefix clauses
            ' and an extra item-code clause added only for a nonblank code. It also includes one
            ' of two fragments each for HasFlagA, HasFlagB and FlagC, the mode number and the kind
            ' filter. Item code, category and prefixes go through SqlText; sequence and mode are
            ' numbers appended with CStr.
            Dim sql As String = StringResources.GetCachedString(1276379105) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & SqlText(request.Category) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276378889) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276644595) & CStr(request.Sequence) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276378952) & SqlText(request.ItemCode) & StringResources.GetCachedString(1276885380) & prefixFilter & StringResources.GetCachedString(1276297210) & If(Trim(request.ItemCode) = String.Empty, String.Empty, StringResources.GetCachedString(1276299293) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276299343) & SqlText(request.ItemCode) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & StringResources.GetCachedString(1276685770) & If(request.HasFlagA, StringResources.GetCachedString(1276378252), StringResources.GetCachedString(1276378303)) & StringResources.GetCachedString(1276685770) & If(request.HasFlagB, StringResources.GetCachedString(1276378358), StringResources.GetCachedString(1276378269)) & StringResources.GetCachedString(1276685770) & If(request.FlagC, StringResources.GetCachedString(1276300050), StringResources.GetCachedString(1276300088)) & StringResources.GetCachedString(1276378312) & CStr(mode) & StringResources.GetCachedString(1276647832) & kindFilter & StringResources.GetCachedString(1276378115)
            ' Values are copied from the recordset's current row after the query; no loop visits
            ' further rows.
            If db.TBExecutaSql(sql, rst, String.Empty, True, String.Empty, False) > 0 Then
                record.RecordId = rst.ValueInteger(StringResources.GetCachedString(1276964611))
                record.Found = True
                ' The extended indicator gates three values. ExtendedAmount is read only when
                ' ExtendedFlag is also 1, while AltValue and ThirdValue each have their own
                ' indicator. When the extended indicator is not 1, HasExtended, HasAltValue and
                ' HasThirdValue keep the False set by the reset.
                If NORRARA.Numeros.Val(CStr(rst.Value(StringResources.GetCachedString(1276162828)))) = 1 Then
                    record.HasExtended = True
                    record.ExtendedFlag = NORRARA.Numeros.Val(CStr(rst.Value(StringResources.GetCachedString(1276163058)))) = 1
                    If record.ExtendedFlag Then
                        ' Each decimal value follows the same chain. A NORRARA.Numeros member
                        ' named by a cached string is called late-bound on the raw column, and its
                        ' result is turned into text. That text passes through
                        ' ReportHelper.FormatTwoDecimalsMasked and is parsed again with ValEx.
                        ' ThirdValue uses FormatFourDecimalsMasked instead.
                        record.ExtendedAmount = NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rst.Value(StringResources.GetCachedString(1276163068))}, Nothing, Nothing, Nothing)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
                    End If
                    record.HasAltValue = NORRARA.Numeros.Val(CStr(rst.Value(StringResources.GetCachedString(1276162267)))) = 1
                    If record.HasAltValue Then
                        record.AltValue = NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rst.Value(StringResources.GetCachedString(1276162089))}, Nothing, Nothing, Nothing)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
                    End If
                    record.HasThirdValue = NORRARA.Numeros.Val(CStr(rst.Value(StringResources.GetCachedString(1276162107)))) = 1
                    If record.HasThirdValue Then
                        record.ThirdValue = NORRARA.Numeros.ValEx(ReportHelper.FormatFourDecimalsMasked(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rst.Value(StringResources.GetCachedString(1277086546))}, Nothing, Nothing, Nothing)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
                    End If
                End If
                If NORRARA.Numeros.Val(CStr(rst.Value(StringResources.GetCachedString(1276162181)))) = 1 Then
                    record.HasAmount = True
                    ' Amount is the only value built without a formatter. The late-bound
                    ' NORRARA.Numeros result is passed, with 4 as a second argument, to a
                    ' late-bound Math member named by a cached string, and the outcome is
                    ' converted with CDbl.
                    record.Amount = CDbl(NewLateBinding.LateGet(Nothing, GetType(Math), StringResources.GetCachedString(1276848484), New Object() {NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rst.Value(StringResources.GetCachedString(1276979173))}, Nothing, Nothing, Nothing), 4}, Nothing, Nothing, Nothing))
                End If
                ' The sub value does not depend on the extended indicator. Its column name is the
                ' one GetFieldValue reads when useAlternate is False, and ComputeItemRates prefers
                ' it over GetFieldValue for TaxRateA.
                If NORRARA.Numeros.Val(CStr(rst.Value(StringResources.GetCachedString(1276162200)))) = 1 Then
                    record.HasSubValue = True
                    record.SubValue = NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rst.Value(StringResources.GetCachedString(1276842649))}, Nothing, Nothing, Nothing)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
                End If
                ' When set, Code replaces the gate-based default. CodeDecimal is read through
                ' ValueDouble with 9 as second argument only for Cst51, and otherwise keeps the 0
                ' from the reset. BuildDocumentNumber uses this code when Found and HasCode are
                ' both True.
                If NORRARA.Numeros.Val(CStr(rst.Value(StringResources.GetCachedString(1276162283)))) = 1 Then
                    record.HasCode = True
                    record.Code = CType(CInt(NORRARA.Numeros.Val(CStr(rst.Value(StringResources.GetCachedString(1277124671))))), DocumentCode)
                    If record.Code = DocumentCode.Cst51 Then
                        record.CodeDecimal = rst.ValueDouble(StringResources.GetCachedString(1277086191), 9)
                    End If
                End If
                ' IsActive and Note are read from every found row, with no indicator column.
                record.IsActive = rst.ValueInteger(StringResources.GetCachedString(1277128357)) = 1
                record.Note = rst.ValueStr(StringResources.GetCachedString(1277085990))
            End If
            rst = Nothing
            Return record.Found
        End If
    End Function

    ''' <summary>
    ''' The per-empresa counterpart of IsFeatureEnabled: the same cached identifier names a column
    ''' of the empresa row, and only exactly 1 counts as set. ComputeItemRates performs this same
    ''' read inline to fill RecordRequest.HasFlagB.
    ''' </summary>
    Public Function IsFlagSetForItem(empresa As Integer) As Boolean
        Return NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276990778), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(empresa), False)) = 1
    End Function

    ''' <summary>
    ''' Returns True when natureza is blank or has no row for this empresa. Otherwise the status
    ''' column decides: 3, 5, 6, 7 and 9 give False, while 4 and every other value, 0 and 8
    ''' included, give True. BuildDocumentNumber tests the same column for 3 and 4.
    ''' </summary>
    Public Function IsCodeAvailable(natureza As String, empresa As Integer) As Boolean
        If Trim(natureza) = String.Empty Then
            Return True
        ElseIf Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(natureza) & StringResources.GetCachedString(1277086302) & CStr(empresa), True, StringResources.GetCachedString(1276682617)) Then
            Return True
        Else
            Select Case NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086658), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(natureza) & StringResources.GetCachedString(1277086302) & CStr(empresa), False))
                Case 9 : Return False
                Case 7 : Return False
                Case 6 : Return False
                Case 5 : Return False
                Case 4 : Return True
                Case 3 : Return False
                Case Else : Return True
            End Select
        End If
    End Function

    ''' <summary>
    ''' Sums three rate columns of a row chosen by the session location, a code and a
    ''' special-natureza flag. It returns the total, with the parts through rateA, rateB and rateC.
    ''' For kind 0 or 2, a nonblank product default code replaces the code argument, and isSpecial
    ''' is set for three fixed natureza values. Other kinds always query with 0. A code still blank
    ''' returns 0 before any query, leaving found, the rates and description untouched.
    ''' </summary>
    Public Function GetRecordBalance(natureza As String, product As String, code As String, ByRef description As String, ByRef rateA As Double, ByRef rateB As Double, ByRef rateC As Double, ByRef found As Boolean) As Double
        Dim total As Double
        Dim rst As NORRARA.Dados.Recordset
        Dim level As Double
        Dim defaultCode As String = String.Empty
        Dim isSpecial As Boolean = False
        Dim useAlternate As Boolean
        Dim kind As Double = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False))
        If kind = 0 OrElse kind = 2 Then
            defaultCode = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276854102), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False))
            isSpecial = natureza.Equals(StringResources.GetCachedString(1277119019)) OrElse natureza.Equals(StringResources.GetCachedString(1277119030)) OrElse natureza.Equals(StringResources.GetCachedString(1277121631))
        End If
        If defaultCode <> String.Empty Then code = defaultCode
        If Trim(code) = String.Empty Then Return 0
        useAlternate = False
        level = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650324), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False))
        ' Levels 1, 2, 6 and 7 switch rateA to an alternate column. ComputeEntryTotal's constant-4
        ' range is 1 to 3 and 6 to 8, so levels 3 and 8 are treated differently by the two
        ' methods.
        If level = 1 OrElse level = 2 OrElse level = 6 OrElse level = 7 Then
            useAlternate = True
        End If
        rst = Nothing
        total = 0
        ' The row's location is always the trimmed upper-cased session value; no argument chooses
        ' it.
        Dim location As String = UCase(Trim(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276647743))))
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276378534) & SqlText(location) & StringResources.GetCachedString(1276378506) & SqlText(code) & StringResources.GetCachedString(1276378527) & CStr(If(isSpecial, 1, 0)), rst, String.Empty, True, String.Empty, False) > 0 Then
            found = True
            ' All three rates use ValueDouble with 9 as second argument, and their plain sum is
            ' returned. For example, 12, 1.65 and 7.6 give 21.25, subject to floating-point
            ' rounding.
            rateA = rst.ValueDouble(If(useAlternate, StringResources.GetCachedString(1276378573), StringResources.GetCachedString(1276378613)), 9)
            rateB = rst.ValueDouble(StringResources.GetCachedString(1276378407), 9)
            rateC = rst.ValueDouble(StringResources.GetCachedString(1276378422), 9)
            total += rateA
            total += rateB
            total += rateC
            ' Only description is upper-cased before the containment test; the column text is
            ' compared as stored. When the text is not already contained, a separator and the text
            ' are appended, and the whole description is then trimmed.
            If Not description.ToUpper().Contains(CStr(rst.Value(StringResources.GetCachedString(1276378374)))) Then
                description &= StringResources.GetCachedString(1276644595) & rst.Value(StringResources.GetCachedString(1276378374))
            End If
            description = Trim(description)
        End If
        rst = Nothing
        Return total
    End Function

    ''' <summary>
    ''' Runs a fixed query and reports its current row as text, returning the dates, code and
    ''' description read through the ByRef arguments. With no row, the result is empty and the
    ''' arguments keep their values. When both dates are at or before the optional parameters'
    ''' sentinel default, a fixed text is returned early, after the dates are written but before
    ''' code and description are.
    ''' </summary>
    Public Function GetDateRangeText(Optional ByRef startDate As Date = #1/1/1753#, Optional ByRef endDate As Date = #1/1/1753#, Optional ByRef code As String = "", Optional ByRef description As String = "") As String
        Dim result As String = String.Empty
        Dim rst As NORRARA.Dados.Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276378386), rst, String.Empty, True, String.Empty, False) > 0 Then
            startDate = rst.ValueDate(StringResources.GetCachedString(1276377755))
            endDate = rst.ValueDate(StringResources.GetCachedString(1276377833))
            If endDate <= #1/1/1753# AndAlso startDate <= #1/1/1753# Then
                Return StringResources.GetCachedString(1276377855)
            End If
            code = CStr(rst.Value(StringResources.GetCachedString(1276645744)))
            description = CStr(rst.Value(StringResources.GetCachedString(1276378374)))
            ' The text is description, a separator and code, then both dates formatted by
            ' NORRARA.Formatacao.Formata_Data with format value 3. A suffix follows only when the
            ' end date is before today's date; an end date of today gets none.
            result = description & StringResources.GetCachedString(1276644595) & code & StringResources.GetCachedString(1276377815) & NORRARA.Formatacao.Formata_Data(startDate, CType(3, NORRARA.Formatacao.FormatoDatas)) & StringResources.GetCachedString(1277059770) & NORRARA.Formatacao.Formata_Data(endDate, CType(3, NORRARA.Formatacao.FormatoDatas)) & If(endDate < Now.Date, StringResources.GetCachedString(1276377636), String.Empty)
        End If
        rst = Nothing
        Return result
    End Function

    ''' <summary>
    ''' Returns empty unless total is positive. In that case amount is always printed with two
    ''' decimals, even when 0, while amountA, amountB and amountC each add a segment only when
    ''' positive. For example, total 10, amount 5, amountA 0 and amountB 1.5 give the amount segment
    ''' followed by the amountB segment. appendLineBreak affects only a non-empty result.
    ''' </summary>
    Public Function FormatTotalsLine(total As Double, value1 As Double, value2 As Double, value3 As Double, amount As Double, amountA As Double, amountB As Double, amountC As Double, appendLineBreak As Boolean) As String
        Dim result As String = String.Empty
        If total > 0 Then
            result = StringResources.GetCachedString(1276377706) & NORRARA.Formatacao.Formata_Numeros(amount, 2, False, String.Empty) & StringResources.GetCachedString(1277002101) & If(amountA <= 0, String.Empty, StringResources.GetCachedString(1276377719) & NORRARA.Formatacao.Formata_Numeros(amountA, 2, False, String.Empty) & StringResources.GetCachedString(1277002101)) & If(amountB <= 0, String.Empty, StringResources.GetCachedString(1276377664) & NORRARA.Formatacao.Formata_Numeros(amountB, 2, False, String.Empty) & StringResources.GetCachedString(1277002101)) & If(amountC <= 0, String.Empty, StringResources.GetCachedString(1276377677) & NORRARA.Formatacao.Formata_Numeros(amountC, 2, False, String.Empty) & StringResources.GetCachedString(1277002101))
            If appendLineBreak Then
                result &= StringResources.GetCachedString(1276644135)
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns empty unless amount is positive. The unit always follows the two-decimal amount, and
    ''' the label segment appears only when label is not blank after trimming. A closing fragment
    ''' ends the text before the optional line break.
    ''' </summary>
    Public Function FormatSummaryLine(label As String, amount As Double, unit As String, appendLineBreak As Boolean) As String
        Dim result As String = String.Empty
        If amount > 0 Then
            result = StringResources.GetCachedString(1276377694) & NORRARA.Formatacao.Formata_Numeros(amount, 2, False, String.Empty) & StringResources.GetCachedString(1276641359) & unit & If(Trim(label) = String.Empty, String.Empty, StringResources.GetCachedString(1276378042) & label) & StringResources.GetCachedString(1276644587)
            If appendLineBreak Then
                result &= StringResources.GetCachedString(1276644135)
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Resolves quantity, unit cost and two tax rates for a product and item, using the UF of the
    ''' empresa's Principal address from EnderecoService. The sources are tried in order: the
    ''' product row's own figures, then the item record from LoadRecordDetails, then the natureza
    ''' row found for product and UF. IsResolved tells whether any source applied. Tax rates come
    ''' from GetFieldValue for the UF unless the item record supplies its own sub and alternate
    ''' values.
    ''' </summary>
    Public Function ComputeItemRates(product As String, item As String, empresa As Integer) As ItemRates
        Dim uf As String
        Dim record As ItemRecord
        Dim natureza As String
        Dim naturezaEmpresa As Integer
        Dim rst As NORRARA.Dados.Recordset
        Dim code As Integer
        Dim flag As Boolean = False
        Dim rates As ItemRates
        rates.Quantity = 0
        rates.UnitCost = 0
        rates.IsResolved = False
        rates.TaxRateA = 0
        rates.TaxRateB = 0
        uf = AppSession.Session.FieldValues.GetEnderecoService().LoadEndereco(EnderecoService.TipoEntidade.Empresa, empresa, EnderecoService.TipoRegistro.Principal).UF
        If product <> StringResources.GetCachedString(1277117186) Then
            ' Or binds looser than And, so the product is skipped in three cases: its kind is 0,
            ' it is the second fixed product string, or the gate is open with neither adjustment
            ' set. The Or operands do not short-circuit, so HasPendingAdjustment runs even when
            ' the gate is closed. The first fixed product string bypasses this test and the
            ' product-figure check below.
            If NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False)) = 0 Or product = StringResources.GetCachedString(1277117206) Or (IsFeatureEnabled() AndAlso Not IsSubModeEnabled() AndAlso Not HasRoundingAdjustment()) And Not HasPendingAdjustment() Then
                Return rates
            End If
            ' A product flag column of exactly 1 makes the product row the source. Its quantity
            ' and unit-cost columns are used with both UF rates, without consulting the natureza
            ' or the item record.
            If NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842512), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False)) = 1 Then
                rates.Quantity = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086546), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
                rates.UnitCost = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085856), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
                rates.TaxRateA = GetFieldValue(uf, False)
                rates.TaxRateB = GetFieldValue(uf, True)
                rates.IsResolved = True
                Return rates
            End If
        End If
        natureza = String.Empty
        naturezaEmpresa = 0
        code = 0
        rst = Nothing
        ' The natureza is sought first for this empresa, product and UF, then without the empresa.
        ' If neither query returns a row, natureza stays empty, naturezaEmpresa 0 and code 0, and
        ' the fallbacks below still use these as keys.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276377995) & CStr(empresa) & StringResources.GetCachedString(1277163131) & SqlText(product) & StringResources.GetCachedString(1276377938) & SqlText(uf) & StringResources.GetCachedString(1276377268), rst, String.Empty, True, String.Empty, False) > 0 Then
            natureza = CStr(rst.Value(StringResources.GetCachedString(1276712464)))
            naturezaEmpresa = CInt(NORRARA.Numeros.Val(CStr(rst.Value(StringResources.GetCachedString(1276979125)))))
            code = CInt(NORRARA.Numeros.Val(CStr(rst.Value(StringResources.GetCachedString(1277124671)))))
        ElseIf AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276377318) & SqlText(product) & StringResources.GetCachedString(1276377938) & SqlText(uf) & StringResources.GetCachedString(1276377268), rst, String.Empty, True, String.Empty, False) > 0 Then
            natureza = CStr(rst.Value(StringResources.GetCachedString(1276712464)))
            naturezaEmpresa = CInt(NORRARA.Numeros.Val(CStr(rst.Value(StringResources.GetCachedString(1276979125)))))
            code = CInt(NORRARA.Numeros.Val(CStr(rst.Value(StringResources.GetCachedString(1277124671)))))
        End If
        ' IsNew, IsValid and FlagC are always True here, and Category is the UF. Sequence comes
        ' from the product column other methods read into level. HasFlagB repeats the
        ' IsFlagSetForItem read.
        Dim request As RecordRequest
        request.IsNew = True
        request.ItemCode = item
        request.Category = uf
        request.HasFlagA = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682126), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(empresa), False)) = 1
        flag = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276990778), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(empresa), False)) = 1
        request.HasFlagB = flag
        request.Kind = LookupKind(empresa)
        request.IsValid = True
        request.FlagC = True
        request.Value = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277138841), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
        request.Sequence = NORRARA.Numeros.ValInt(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650324), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(product) & StringResources.GetCachedString(1276645316), False))
        ' record is a fresh local, so fields that LoadRecordDetails does not reset, Found among
        ' them, start at their type defaults.
        LoadRecordDetails(request, record)
        If record.Found Then
            ' A found record without the extended indicator leaves rates zeroed and unresolved;
            ' the natureza fallback is not tried in that case.
            If record.HasExtended Then
                ' The local is fixed at 100 before the guard, so Quantity is 100 on this path
                ' unless the cost fallback below clears it.
                Dim quantity As Double = 100
                rates.Quantity = If(quantity <= 0, 100, quantity)
                ' A missing record cost falls back to the natureza row's unit cost. If that is
                ' also zero or less, codes 60 and 500 zero the quantity and keep the non-positive
                ' cost, and any other code uses a cost of 40. For example, code 10 yields quantity
                ' 100 and unit cost 40, while code 60 yields quantity 0. Either way the rates are
                ' marked resolved.
                If record.ExtendedAmount <= 0 Then
                    record.ExtendedAmount = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085856), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(natureza) & StringResources.GetCachedString(1277086302) & CStr(naturezaEmpresa), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
                    If record.ExtendedAmount <= 0 Then
                        If code = 60 OrElse code = 500 Then
                            rates.Quantity = 0
                        Else
                            record.ExtendedAmount = 40
                        End If
                    End If
                End If
                rates.IsResolved = True
                rates.UnitCost = record.ExtendedAmount
                rates.TaxRateA = If(record.HasSubValue, record.SubValue, GetFieldValue(uf, False))
                rates.TaxRateB = If(record.HasAltValue, record.AltValue, GetFieldValue(uf, True))
            End If
        ElseIf NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086546), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(natureza) & StringResources.GetCachedString(1277086302) & CStr(naturezaEmpresa), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal) > 0 And NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085856), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(natureza) & StringResources.GetCachedString(1277086302) & CStr(naturezaEmpresa), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal) > 0 Then
            rates.Quantity = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086546), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(natureza) & StringResources.GetCachedString(1277086302) & CStr(naturezaEmpresa), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
            rates.UnitCost = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085856), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & SqlText(natureza) & StringResources.GetCachedString(1277086302) & CStr(naturezaEmpresa), False), NORRARA.Numeros.TiposNumerosValEx.ValExComOuSemSinal)
            rates.TaxRateA = GetFieldValue(uf, False)
            rates.TaxRateB = GetFieldValue(uf, True)
            rates.IsResolved = True
        End If
        Return rates
    End Function

    ''' <summary>
    ''' True when the trimmed item begins with any of three fixed prefixes, and False for blank
    ''' input. String.StartsWith(String) compares using the current culture. StartsWithServicePrefix
    ''' also tests the third prefix, so items with it satisfy both methods.
    ''' </summary>
    Public Function StartsWithFiscalPrefix(item As String) As Boolean
        item = Trim(item)
        If item.Length = 0 Then Return False
        Return item.StartsWith(StringResources.GetCachedString(1276651315)) OrElse item.StartsWith(StringResources.GetCachedString(1276649934)) OrElse item.StartsWith(StringResources.GetCachedString(1276963728))
    End Function

    ''' <summary>
    ''' Uses the same trimming and blank rule as StartsWithFiscalPrefix, with two prefixes, one of
    ''' which is shared with that method.
    ''' </summary>
    Public Function StartsWithServicePrefix(item As String) As Boolean
        item = Trim(item)
        If item.Length = 0 Then Return False
        Return item.StartsWith(StringResources.GetCachedString(1276963728)) OrElse item.StartsWith(StringResources.GetCachedString(1276963670))
    End Function

    ''' <summary>
    ''' Builds a label from an optional prefix, the purpose's integer value and a separator,
    ''' followed by a fixed description per purpose. Any unlisted value gets a default text; Outros
    ''' has no case of its own and takes that default.
    ''' </summary>
    Public Function GetPurposeLabel(purpose As TipoItemFinalidade, includeNumber As Boolean) As String
        Dim label As String = If(includeNumber, CStr(CInt(purpose)) & StringResources.GetCachedString(1276641789), String.Empty)
        Select Case purpose
            Case TipoItemFinalidade.ItemRevenda : label &= StringResources.GetCachedString(1276377527)
            Case TipoItemFinalidade.MateriaPrima : label &= StringResources.GetCachedString(1276377489)
            Case TipoItemFinalidade.Embalagem : label &= StringResources.GetCachedString(1276145889)
            Case TipoItemFinalidade.ProdutoEmProcesso : label &= StringResources.GetCachedString(1276377573)
            Case TipoItemFinalidade.ProdutoAcabado : label &= StringResources.GetCachedString(1276377539)
            Case TipoItemFinalidade.SubProduto : label &= StringResources.GetCachedString(1276377557)
            Case TipoItemFinalidade.ProdutoIntermediario : label &= StringResources.GetCachedString(1276377386)
            Case TipoItemFinalidade.MaterialUsoConsumo : label &= StringResources.GetCachedString(1276377350)
            Case TipoItemFinalidade.Imobilizado : label &= StringResources.GetCachedString(1276377446)
            Case TipoItemFinalidade.Servico : label &= StringResources.GetCachedString(1276851954)
            Case TipoItemFinalidade.OutrosInsumos : label &= StringResources.GetCachedString(1276377470)
            Case Else : label &= StringResources.GetCachedString(1276377427)
        End Select
        Return label
    End Function

    Public Function GetPurposeLabels(includeAll As Boolean) As String()
        Dim labels As New List(Of String)
        ' includeAll adds an extra first entry, so index 0 no longer maps to the first purpose.
        ' The purposes keep the order returned by NORRARA.Geral.Enumerar.
        If includeAll Then labels.Add(StringResources.GetCachedString(1276949062))
        ' Each label is built with includeNumber True, so every purpose entry starts with its
        ' integer value.
        For Each purpose As TipoItemFinalidade In NORRARA.Geral.Enumerar(GetType(TipoItemFinalidade))
            labels.Add(GetPurposeLabel(purpose, True))
        Next
        Return labels.ToArray()
    End Function

    ''' <summary>
    ''' Classifies an item from one query on its row. No row gives Outros, and an explicit-purpose
    ''' indicator of 1 returns the stored purpose directly. Otherwise a status kind decides, and
    ''' kinds without a mapping fall back to a version number and an output-cost flag. The column
    ''' list gains one fragment only when useExtended is set and the session's FeatureFlags report
    ''' enabled.
    ''' </summary>
    Public Function ResolveItemPurpose(useExtended As Boolean, item As String) As TipoItemFinalidade
        Dim rst As NORRARA.Dados.Recordset = Nothing
        Dim columns As String = StringResources.GetCachedString(1276377436)
        If useExtended AndAlso AppSession.Session.FeatureFlags.IsEnabled() Then
            columns &= StringResources.GetCachedString(1276380892)
        End If
        columns &= StringResources.GetCachedString(1276380780)
        Dim version As Integer
        Dim kind As Global.Quadatro.Recursos.StatusCode
        Dim controlsOutputCost As Boolean
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276380759) & columns & StringResources.GetCachedString(1276381138) & SqlText(item) & StringResources.GetCachedString(1276645316), rst, String.Empty, True, String.Empty, False) <= 0 Then
            Return TipoItemFinalidade.Outros
        ElseIf rst.ValueInteger(StringResources.GetCachedString(1276381042)) = 1 Then
            Return CType(rst.ValueInteger(StringResources.GetCachedString(1276381001)), TipoItemFinalidade)
        Else
            version = rst.ValueInteger(StringResources.GetCachedString(1277028531))
            kind = CType(CShort(rst.ValueInteger(StringResources.GetCachedString(1277022822))), Global.Quadatro.Recursos.StatusCode)
            controlsOutputCost = rst.ValueInteger(StringResources.GetCachedString(1276380326)) = 1
            rst = Nothing
            ' Imobilizado maps to Imobilizado, Outros to Outros, and Compras or Servicos to
            ' Servico. Insumos goes by version: 2 ProdutoIntermediario, 6 OutrosInsumos, 7
            ' MaterialUsoConsumo, anything else MateriaPrima.
            Select Case kind
                Case Global.Quadatro.Recursos.StatusCode.Imobilizado
                    Return TipoItemFinalidade.Imobilizado
                Case Global.Quadatro.Recursos.StatusCode.Insumos
                    Select Case version
                        Case 2 : Return TipoItemFinalidade.ProdutoIntermediario
                        Case 6 : Return TipoItemFinalidade.OutrosInsumos
                        Case 7 : Return TipoItemFinalidade.MaterialUsoConsumo
                        Case Else : Return TipoItemFinalidade.MateriaPrima
                    End Select
                Case Global.Quadatro.Recursos.StatusCode.Outros
                    Return TipoItemFinalidade.Outros
                Case Global.Quadatro.Recursos.StatusCode.Compras, Global.Quadatro.Recursos.StatusCode.Servicos
                    Return TipoItemFinalidade.Servico
            End Select
            ' Any other kind reaches this version rule: 2 ProdutoIntermediario, 7
            ' MaterialUsoConsumo, 8 or 9 Imobilizado. Every other version gives ProdutoAcabado
            ' when the output-cost flag is set and ItemRevenda otherwise. Version 6 maps to
            ' OutrosInsumos only under Insumos; here it takes the last rule, so version 6 with the
            ' flag gives ProdutoAcabado.
            Select Case version
                Case 2 : Return TipoItemFinalidade.ProdutoIntermediario
                Case 7 : Return TipoItemFinalidade.MaterialUsoConsumo
                Case 8, 9 : Return TipoItemFinalidade.Imobilizado
                Case Else
                    If controlsOutputCost Then Return TipoItemFinalidade.ProdutoAcabado
                    Return TipoItemFinalidade.ItemRevenda
            End Select
        End If
    End Function

    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a quoted SQL literal; for example, a'b
    ''' becomes a''b. Nothing is returned as Nothing. Callers pass text keys through it and append
    ''' numbers with CStr.
    ''' </summary>
    Private Function SqlText(value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Result of LoadRecordDetails. Each Has flag says whether the matching value was read from the
    ''' row; use a value only when its flag is True.
    ''' </summary>
    Public Structure ItemRecord
        Public RecordId As Integer
        ''' <summary>
        ''' Set to True by a query that returns a row, and returned by LoadRecordDetails.
        ''' BuildDocumentNumber and ComputeItemRates branch on it.
        ''' </summary>
        Public Found As Boolean
        ''' <summary>
        ''' Gates ExtendedFlag, ExtendedAmount, AltValue and ThirdValue, which are read only when
        ''' the row's extended indicator is 1.
        ''' </summary>
        Public HasExtended As Boolean
        Public ExtendedFlag As Boolean
        ''' <summary>
        ''' Filled only when ExtendedFlag is True. ComputeItemRates substitutes the natureza cost,
        ''' or 40, when it is zero or less.
        ''' </summary>
        Public ExtendedAmount As Double
        Public HasAmount As Boolean
        Public Amount As Double
        Public HasCode As Boolean
        ''' <summary>
        ''' Holds Csosn400 or Cst41, according to the gate, when the row carries no code.
        ''' </summary>
        Public Code As DocumentCode
        Public HasSubValue As Boolean
        Public SubValue As Double
        ''' <summary>
        ''' Read only when Code is Cst51, and 0 otherwise.
        ''' </summary>
        Public CodeDecimal As Double
        Public HasAltValue As Boolean
        Public AltValue As Double
        Public HasThirdValue As Boolean
        ''' <summary>
        ''' Passes through the four-decimal formatter, unlike the other decimal values.
        ''' </summary>
        Public ThirdValue As Double
        Public IsActive As Boolean
        Public Note As String
    End Structure

    ''' <summary>
    ''' Output of ComputeItemRates. All fields start at zero with IsResolved False and stay so when
    ''' no source applies. TaxRateA and TaxRateB come from GetFieldValue for the UF or from the item
    ''' record's sub and alternate values.
    ''' </summary>
    Public Structure ItemRates
        Public Quantity As Double
        Public UnitCost As Double
        Public IsResolved As Boolean
        Public TaxRateA As Double
        Public TaxRateB As Double
    End Structure

    ''' <summary>
    ''' Input to LoadRecordDetails. ItemCode and Category must name existing rows and IsValid must
    ''' be True, or the lookup returns False without querying. BuildDocumentNumber loads a record
    ''' only when IsNew is set.
    ''' </summary>
    Public Structure RecordRequest
        Public IsNew As Boolean
        ''' <summary>
        ''' Trimmed and split into one prefix clause per character when the query is built.
        ''' </summary>
        Public ItemCode As String
        Public Category As String
        ''' <summary>
        ''' Appended to the query with CStr; ComputeItemRates fills it from the product's level
        ''' column.
        ''' </summary>
        Public Sequence As Integer
        Public HasFlagA As Boolean
        Public HasFlagB As Boolean
        ''' <summary>
        ''' Selects one of four kind-filter fragments; other values add none.
        ''' </summary>
        Public Kind As ItemKind
        Public FlagC As Boolean
        Public IsValid As Boolean
        ''' <summary>
        ''' Converted to query text with NORRARA.Numeros.ValExStr.
        ''' </summary>
        Public Value As Double
        Public Spare As Integer
    End Structure

End Module
