Imports Microsoft.VisualBasic.CompilerServices

''' <summary>
''' Every member is Shared and the class keeps no fields. Each method asks AppSession.GetDatabase()
''' for the database object again, so nothing is carried from one call to the next and calls can be
''' made in any order.
''' </summary>
Public NotInheritable Class BillingCalculator

    ''' <summary>
    ''' Builds one query from StringResources fragments and reads a single numeric column from its
    ''' first row. With customerId above zero, the criteria embed that id and a fragment chosen by
    ''' finished; with zero or a negative id, a different pair of fragments is used, again chosen by
    ''' finished.
    ''' </summary>
    Public Shared Function GetPendingCount(finished As Boolean, customerId As Integer) As Integer

        Dim total As Integer
        Dim rs As NORRARA.Dados.Recordset = Nothing

        ' The total starts at zero, so a query that gives no rows returns 0 rather than failing.
        total = 0
        ' Any result above zero from TBExecutaSql counts as "has rows". Only then is rs read; a
        ' result of zero or less leaves rs untouched.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276603817) &
                AppSession.GetDatabase().MontaCriteriosSql(If(customerId > 0,
                    StringResources.GetCachedString(1276603877) & customerId & StringResources.GetCachedString(1276603894) &
                        If(finished, StringResources.GetCachedString(1276989742), StringResources.GetCachedString(1276989752)) &
                        StringResources.GetCachedString(1276603854),
                    StringResources.GetCachedString(1276685770) &
                        If(finished, StringResources.GetCachedString(1276138440), StringResources.GetCachedString(1276603792))), True),
                rs, String.Empty, True, String.Empty, False) > 0 Then

            ' The column value is turned into a string, parsed by Numeros.Val, then narrowed by
            ' CInt. CInt rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4.
            total = CInt(NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276644844)))))

        End If
        ' Releases the recordset reference once the single value has been copied out.
        rs = Nothing

        Return total

    End Function

    '-----------------------------------------------------------
    ' A função abaixo verifica a OS passada como parâmetro e
    ' retorna a situação do prazo, preenchendo a observação e
    ' os ajustes de prazo encontrados
    '-----------------------------------------------------------
    Public Shared Function CheckDebtStatus(budgetId As Integer, ByRef adjustments As String,
            ByRef note As String) As DebtState

        ' Only the deadline-adjustment query below uses rs; the other reads go through
        ' TBRegistroExiste and TBLerCampoTabela.
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim plural As String
        ' state is assigned only after the first existence check passes. If the budget record is
        ' not found, the function returns DebtState's default value, which is zero.
        Dim state As DebtState

        ' Both ByRef outputs are cleared first, so a caller never sees text left over from an
        ' earlier call, even when the budget does not exist.
        adjustments = String.Empty
        note = String.Empty
        ' Every check below depends on a record for budgetId existing in the first table. Without
        ' it the function returns at once with empty strings.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940),
                StringResources.GetCachedString(1276644309) & budgetId, True, StringResources.GetCachedString(1276644844)) = True Then
            ' This is the baseline result. Each later branch can overwrite it, and the last branch
            ' that matches wins.
            state = DebtState.MGR_OS_NoPrazo
            ' The note column is read only when a separate flag column on the same record parses
            ' to exactly 1. Any other flag value leaves note empty.
            If NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277136455),
                    StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & budgetId, False)) = 1 Then
                note = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277136498),
                    StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & budgetId, False))
            End If
            ' A non-blank note gets a fixed prefix and raises the state. A later adjustment count
            ' can still replace that state, though the note text is kept.
            If Trim(note) <> String.Empty Then
                note = StringResources.GetCachedString(1276603866) & note
                state = DebtState.MGR_OS_ObservacaoPrazo
            End If

            ' The adjustment query runs only when a related record keyed by budgetId exists in a
            ' second table. Otherwise adjustments stays empty and the state set above is returned.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276708845),
                    StringResources.GetCachedString(1277005198) & budgetId, True, StringResources.GetCachedString(1276647699)) = True Then
                ' The query window runs from five intervals before today (the interval string is
                ' given to DateAdd) up to today. The start date appears twice in the text, and
                ' budgetId closes the criteria.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276603710) &
                        AppSession.GetDatabase().CDataDB(DateAdd(StringResources.GetCachedString(1276911820), -5, Now.Date), True) &
                        StringResources.GetCachedString(1276603040) &
                        AppSession.GetDatabase().CDataDB(Now.Date, True) &
                        StringResources.GetCachedString(1276603130) &
                        AppSession.GetDatabase().CDataDB(DateAdd(StringResources.GetCachedString(1276911820), -5, Now.Date), True) &
                        StringResources.GetCachedString(1276603084) & budgetId & StringResources.GetCachedString(1276602983),
                        rs, String.Empty, True, String.Empty, False) > 0 Then
                    ' Three count columns are checked in this fixed order. Each positive count
                    ' appends its own segment and sets its own state. When several are positive,
                    ' the state ends as the one for the last matching column, while the segments
                    ' pile up in adjustments.
                    If NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276602949)))) > 0 Then
                        ' The plural suffix is empty when the count is exactly 1 and a fixed
                        ' fragment otherwise. For a count of 3 the suffix is placed twice in the
                        ' segment below.
                        plural = If(NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276602949)))) = 1,
                            String.Empty, StringResources.GetCachedString(1276900323))
                        ' A segment is made of a leading separator fragment, the count, a word
                        ' with the plural suffix, a second word with the suffix again, and a
                        ' closing fragment that tells which kind of adjustment it is.
                        adjustments = adjustments & StringResources.GetCachedString(1276848468) &
                            NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276602949)))) &
                            StringResources.GetCachedString(1276476596) & plural &
                            StringResources.GetCachedString(1276603299) & plural & StringResources.GetCachedString(1276603315)
                        state = DebtState.MGR_OS_AjustePrazoPenalidade
                    End If
                    ' The second count column follows the same pattern with a different closing
                    ' fragment. If it matches, it overrides the state set by the first column.
                    If NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276603265)))) > 0 Then
                        plural = If(NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276603265)))) = 1,
                            String.Empty, StringResources.GetCachedString(1276900323))
                        adjustments = adjustments & StringResources.GetCachedString(1276848468) &
                            NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276603265)))) &
                            StringResources.GetCachedString(1276476596) & plural &
                            StringResources.GetCachedString(1276603299) & plural & StringResources.GetCachedString(1276603293)
                        state = DebtState.MGR_OS_AjustePrazoIncompleto
                    End If
                    ' The third count column has a shorter segment: the plural suffix is placed
                    ' only once. It sets the state last, so it wins whenever its count is
                    ' positive.
                    If NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276603376)))) > 0 Then
                        plural = If(NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276603376)))) = 1,
                            String.Empty, StringResources.GetCachedString(1276900323))
                        adjustments = adjustments & StringResources.GetCachedString(1276848468) &
                            NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276603376)))) &
                            StringResources.GetCachedString(1276476596) & plural & StringResources.GetCachedString(1276603332)
                        state = DebtState.MGR_OS_AjustePrazoContato
                    End If
                End If
                ' Released inside the outer branch, because rs is filled only when the adjustment
                ' query ran.
                rs = Nothing

                ' The heading fragment is added once, and only if at least one segment was
                ' appended. With no positive counts, adjustments stays an empty string.
                If Trim(adjustments) <> String.Empty Then
                    adjustments = StringResources.GetCachedString(1276603355) & adjustments
                End If
            End If
        End If

        Return state

    End Function

    ''' <summary>
    ''' Reads one numeric value using one of two query shapes. With byEvent, the key is normalized
    ''' and combined with filter; without it, the key, filter and limit are combined and limit goes
    ''' at the end. The result is then read from the same column through the same late-bound Numeros
    ''' member in both cases.
    ''' </summary>
    Public Shared Function LookupNumericValue(key As String, filter As String, limit As Integer, byEvent As Boolean) As Double

        Dim result As Double
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim value As Double = 0

        If byEvent = True Then
            ' The key is passed through NORRARA.Numeros.ValExStr before it goes into the SQL text.
            ' In this branch limit is not used at all.
            key = NORRARA.Numeros.ValExStr(key, True)
            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276603255) & key &
                StringResources.GetCachedString(1277131255) & filter & StringResources.GetCachedString(1276645316),
                rs, String.Empty, True, String.Empty, False)
            ' LateGet with a Nothing instance and a type calls a Shared member of NORRARA.Numeros
            ' whose name is resolved at run time. The column value is its only argument, and CDbl
            ' converts the Object it returns.
            value = CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081),
                New Object() {rs.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing))
        Else
            ' Here limit is concatenated as the last part of the query text, and key goes in
            ' exactly as given, with no ValExStr step.
            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276602503) & key &
                StringResources.GetCachedString(1276602584) & filter & StringResources.GetCachedString(1276324556) & limit,
                rs, String.Empty, True, String.Empty, False)
            value = CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081),
                New Object() {rs.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing))
        End If
        ' Released after the single value has been read. Only the Double is kept.
        rs = Nothing

        result = value
        Return result

    End Function

    ''' <summary>
    ''' Works like the byEvent branch of LookupNumericValue, but with a different leading query
    ''' fragment. The amount is formatted with CStr, which uses the current culture's decimal
    ''' separator, before ValExStr normalizes it for the SQL text.
    ''' </summary>
    Public Shared Function LookupValueByAmount(amount As Double, filter As String) As Double

        Dim result As Double
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim key As String = NORRARA.Numeros.ValExStr(CStr(amount), True)

        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276602418) & key &
            StringResources.GetCachedString(1277131255) & filter & StringResources.GetCachedString(1276645316),
            rs, String.Empty, True, String.Empty, False)
        ' Uses the same late-bound Numeros call as LookupNumericValue, so both methods read and
        ' convert the result column the same way.
        Dim value As Double = CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081),
            New Object() {rs.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing))
        rs = Nothing

        result = value
        Return result

    End Function

    '--------------------------------------------------------------
    ' A função abaixo retorna o saldo da OS passada como parâmetro
    '
    ' Entrada:
    ' - budgetId - Identificador da OS (-1 para todas)
    ' - showScore - Indica se deve, ou não, exibir a mensagem com
    '               o saldo apurado
    ' - showErrors - Indica se deve, ou não, exibir os erros
    ' - refDate - Data de referência (padrão: data atual)
    '--------------------------------------------------------------
    Public Shared Function GetBalanceAsOfDate(budgetId As Integer, showScore As Boolean, showErrors As Boolean,
            Optional ByVal refDate As Date = #1/1/1753#) As Double

        ' Any run-time error from here on jumps to ErrorHandler. There the return value is forced
        ' to 0 and the error is shown only when showErrors is set.
        On Error GoTo ErrorHandler

        Dim criteria As String
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim total As Double

        criteria = String.Empty
        ' The default #1/1/1753# stands for "no date given". Any date on or before it becomes
        ' today, so a caller cannot ask for that date itself.
        If refDate <= #1/1/1753# Then
            refDate = Now.Date
        End If
        ' A budgetId of -1 leaves the criteria empty, which means no budget filter, and the date
        ' fragment then begins the criteria. Any other id, including 0, adds a budget condition.
        If budgetId <> -1 Then
            criteria = StringResources.GetCachedString(1276533729) & budgetId
        End If
        ' The reference date is formatted by CDataDB and appended, so both queries below share the
        ' same budget and date limits.
        criteria = criteria & StringResources.GetCachedString(1276351530) & AppSession.GetDatabase().CDataDB(refDate, True)

        ' The two queries differ only in the fragment added after the shared criteria. The first
        ' result is the positive side of the balance.
        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276602440) &
            AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276547661), True),
            rs, String.Empty, True, String.Empty, False)
        total = CDbl(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081),
            New Object() {rs.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing))

        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276602440) &
            AppSession.GetDatabase().MontaCriteriosSql(criteria & StringResources.GetCachedString(1276551776), True),
            rs, String.Empty, True, String.Empty, False)
        ' The second result is subtracted from the first. For example, 1500 from the first query
        ' and 400 from the second give 1100. Because LateGet returns Object, this subtraction is
        ' resolved by late binding.
        total = total - NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081),
            New Object() {rs.Value(StringResources.GetCachedString(1276900229))}, Nothing, Nothing, Nothing)
        rs = Nothing
        ' Assigning to the function name sets the return value, and Exit Function below keeps it.
        GetBalanceAsOfDate = total
        ' When requested, the balance is shown as plain CStr(total) text, with no number
        ' formatting.
        If showScore = True Then
            NORRARA.Geral.MsgBox(CStr(total), MsgBoxStyle.Information, String.Empty)
        End If

        Exit Function

' After an error the result is 0, which looks the same as a real zero balance. Callers that need
' to tell the two apart must turn on showErrors.
ErrorHandler:
        rs = Nothing
        GetBalanceAsOfDate = 0
        If showErrors = True Then
            ' Err.GetException turns the On Error state into an Exception object for ExibeErros.
            Dim ex As Exception = Err.GetException()
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End If

    End Function

    ''' <summary>
    ''' Builds display entries from one query. An optional fixed first entry comes first, then one
    ''' entry per row made of the integer id, a separator fragment and a text column. A fixed
    ''' placeholder is added when the list would otherwise be empty.
    ''' </summary>
    Public Shared Function LoadSelectionList(includeAll As Boolean) As System.Collections.Generic.List(Of String)

        Dim items As New List(Of String)

        ' The "all" entry is added before the query runs, so it is always first. When includeAll
        ' is set, the list can never be empty, so the placeholder is never added.
        If includeAll = True Then
            items.Add(StringResources.GetCachedString(1276644933))
        End If
        Dim rs As NORRARA.Dados.Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276602812), rs,
                String.Empty, True, String.Empty, False) > 0 Then
            ' Rows are read until EOF, and MoveNext is called at the end of each pass.
            While rs.EOF = False
                ' The integer is joined to the strings with &, so it appears in its plain decimal
                ' form.
                items.Add(rs.ValueInteger(StringResources.GetCachedString(1276964611)) &
                    StringResources.GetCachedString(1276641789) & rs.ValueStr(StringResources.GetCachedString(1276650195)))
                rs.MoveNext()
            End While
        End If
        rs = Nothing
        ' The placeholder is added only when the query gave no rows and includeAll was false. The
        ' returned list therefore always has at least one item.
        If items.Count <= 0 Then
            items.Add(StringResources.GetCachedString(1276945251))
        End If

        Return items

    End Function

    '----------------------------------------------------
    ' A função abaixo grava um evento no banco de dados
    ' e retorna:
    ' - True se o Evento foi registrado no BD
    ' - False caso contrário
    '----------------------------------------------------
    Public Shared Function RegisterScoreEvent(scoreText As String, amount As Double, notes As String,
            proportional As Boolean, kind As EntryKind, triggeredBy As String, forecast As String,
            budgetId As Integer, personId As Integer, movementId As Integer,
            entryDate As Date, showMessages As Boolean, deviationCount As Integer, contractNumber As Integer,
            addendumType As Integer, requestDate As String, cumulativeEventId As Integer,
            addendumTerm As String, customerId As Integer, selected As Boolean, startCode As Integer,
            classification As String, adjustMode As ChoiceMode) As Boolean

        ' Any run-time error sends control to ErrorHandler, which returns False. Nothing after the
        ' failing call runs.
        On Error GoTo ErrorHandler

        Dim newCode As Integer
        Dim records As NORRARA.Dados.Recordset = Nothing

        ' The classification is trimmed once here, and the saved record gets the trimmed value.
        classification = Trim(classification)
        ' The budget must exist when budgetId is non-zero, or when kind is the economic-change
        ' type, even if budgetId is 0. Because Or is used rather than OrElse, both sides are
        ' always evaluated.
        If budgetId <> 0 Or kind = EntryKind.TIPO_AlteraçãoEconômicaPrazo Then
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940),
                    StringResources.GetCachedString(1276644309) & budgetId, True, StringResources.GetCachedString(1276682617)) = False Then
                If showMessages = True Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276602879), MsgBoxStyle.Information, String.Empty)
                End If
                ' Returns before anything is written, so a failed check leaves the database
                ' unchanged.
                Return False
            End If
        End If
        ' A personId of 0 skips the person check, and the 0 is stored as it is.
        If personId <> 0 Then
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276790512),
                    StringResources.GetCachedString(1276644309) & personId, True, StringResources.GetCachedString(1276682617)) = False Then
                If showMessages = True Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276602642), MsgBoxStyle.Information, String.Empty)
                End If
                Return False
            End If
        End If
        ' A movementId of -1 asks for the movement to be found automatically, and proportional
        ' picks which of two queries is used. If that query gives no rows, movementId stays -1 and
        ' the existence check below replaces it.
        If movementId = -1 Then
            If proportional = True Then
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276606116), records,
                        String.Empty, True, String.Empty, False) > 0 Then
                    movementId = CInt(NORRARA.Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276644844)))))
                End If
            Else
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276606177), records,
                        String.Empty, True, String.Empty, False) > 0 Then
                    movementId = CInt(NORRARA.Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276644844)))))
                End If
            End If
        End If
        ' Any movement id with no matching record is replaced by a value read from the movement
        ' table under a fixed criterion. This covers an unresolved -1 as well as an unknown id.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276706590),
                StringResources.GetCachedString(1276644309) & movementId, True, StringResources.GetCachedString(1276682617)) = False Then
            movementId = CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844),
                StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276606172), False)))
        End If

        ' With a positive budget and customerId -1, the customer is taken from the budget record.
        ' A customerId that is already set, including other negative values, is kept.
        If budgetId > 0 AndAlso customerId = -1 Then
            customerId = CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276868179),
                StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & budgetId, False)))
        End If
        ' A -1 still left here is stored as 0. This happens when there is no positive budget, and
        ' it also covers a budget lookup that itself returned -1.
        If customerId = -1 Then
            customerId = 0
        End If

        ' A startCode of zero or less takes a new code from TBNovoCodigo. Otherwise the method
        ' probes upward from startCode until it finds a code with no record. For example, if 100
        ' and 101 exist, 102 is used.
        If startCode <= 0 Then
            newCode = CInt(AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276705991),
                StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty))
        Else
            newCode = startCode
            While AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276705991),
                    StringResources.GetCachedString(1276644309) & newCode, True, StringResources.GetCachedString(1276682617)) = True
                newCode = newCode + 1
            End While
        End If

        ' Only the Insert mode with the cumulative kind forces the amount negative, so both 250
        ' and -250 become -250. Every other pairing keeps the sign as given.
        If adjustMode = ChoiceMode.Insert AndAlso kind = EntryKind.TIPO_Cumulativo Then
            amount = -Math.Abs(amount)
        End If

        ' Column names and values are two parallel arrays of 22 items each, matched by position.
        ' Adding or moving a column means changing both arrays at the same index. Each value is
        ' converted to String implicitly, and the record is keyed by newCode.
        If AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276705991) _
                , New String() {StringResources.GetCachedString(1276514872), StringResources.GetCachedString(1276868179),
                    StringResources.GetCachedString(1276821836), StringResources.GetCachedString(1276644844),
                    StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276651479),
                    StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276682548),
                    StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276352012),
                    StringResources.GetCachedString(1276352098), StringResources.GetCachedString(1276966801),
                    StringResources.GetCachedString(1276352113), StringResources.GetCachedString(1276352069),
                    StringResources.GetCachedString(1276870083), StringResources.GetCachedString(1276514591),
                    StringResources.GetCachedString(1276514395), StringResources.GetCachedString(1276514419),
                    StringResources.GetCachedString(1276514372), StringResources.GetCachedString(1276514332),
                    StringResources.GetCachedString(1276605999), StringResources.GetCachedString(1276514626)},
                New String() {classification, customerId, deviationCount,
                    newCode, scoreText, amount, budgetId, personId, notes, kind, triggeredBy,
                    If(proportional = True, 1, 0), forecast,
                    If(entryDate = #1/1/1753#, Now.Date, entryDate),
                    movementId, contractNumber, addendumType, addendumTerm, requestDate, cumulativeEventId,
                    If(selected = True, 1, 0), adjustMode},
                StringResources.GetCachedString(1276644309) & newCode, False, True,
                StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177),
                False, False, False, String.Empty, String.Empty) = True Then

            ' True means TBGravaRegistro reported success for the record keyed by newCode.
            RegisterScoreEvent = True
        Else
            RegisterScoreEvent = False
            If showMessages = True Then
                ' The failure message includes budgetId, a label chosen by proportional, and the
                ' amount formatted by ReportHelper.FormatTwoDecimals.
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276605957) & budgetId & StringResources.GetCachedString(1276606038) &
                    If(proportional = True, StringResources.GetCachedString(1276989742), StringResources.GetCachedString(1277092327)) &
                    StringResources.GetCachedString(1276606368) & ReportHelper.FormatTwoDecimals(CStr(amount), String.Empty) &
                    StringResources.GetCachedString(1276641638), MsgBoxStyle.Information, String.Empty)
            End If
        End If

        ' Released on the normal path. ErrorHandler releases it too, so the reference is dropped
        ' however the method ends.
        records = Nothing
        Exit Function

ErrorHandler:
        records = Nothing
        ' Errors and validation failures both return False. Only showMessages decides whether the
        ' user sees why.
        RegisterScoreEvent = False
        If showMessages = True Then
            Dim ex As Exception = Err.GetException()
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End If

    End Function

    '----------------------------------------------
    ' A função abaixo retorna o próximo código de
    ' movimento livre para o identificador informado
    '----------------------------------------------
    Public Shared Function GetNextAvailableCode(ownerId As Integer) As String

        ' The code is computed as a Double and returned as text.
        Dim code As String
        Dim nextId As Double
        Dim rs As NORRARA.Dados.Recordset = Nothing

        ' Starts from the counter stored on the owner's record, parsed by ValBigInt.
        nextId = NORRARA.Numeros.ValBigInt(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276501903),
            StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & ownerId, False))
        ' The query embeds ownerId and the current counter twice. When it gives a row, the value
        ' in its column is compared with the counter.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276606387) & ownerId &
                StringResources.GetCachedString(1276606408) & nextId &
                StringResources.GetCachedString(1276606247) & nextId & StringResources.GetCachedString(1276606209),
                rs, String.Empty, True, String.Empty, False) > 0 Then
            ' The counter moves up only if the column value plus one exceeds it. For example,
            ' counter 10 with a column value of 14 gives 15, while a column value of 8 leaves 10.
            ' NaoNulo turns a null column into an empty string before it is parsed.
            If NORRARA.Numeros.Val(NORRARA.Validacoes.NaoNulo(rs.Value(StringResources.GetCachedString(1276606225)), String.Empty, False)) + 1 > nextId Then
                nextId = NORRARA.Numeros.Val(NORRARA.Validacoes.NaoNulo(rs.Value(StringResources.GetCachedString(1276606225)), String.Empty, False)) + 1
            End If
        End If
        rs = Nothing
        ' The method then steps forward while a record already exists for this owner and number.
        ' For example, if 15 is taken and 16 is free, "16" is returned. Nothing is written here,
        ' so the stored counter is unchanged.
        While AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276708845),
                StringResources.GetCachedString(1276603877) & ownerId & StringResources.GetCachedString(1276606312) & nextId,
                True, StringResources.GetCachedString(1276682617)) = True
            nextId = nextId + 1
        End While

        ' CStr of a whole-number Double gives no decimal part, so 16 becomes "16".
        code = CStr(nextId)

        Return code

    End Function

    ''' <summary>
    ''' Raises the owner's stored counter to lastValue + 1 but never lowers it. Calls where ownerId
    ''' or lastValue is zero or negative do nothing.
    ''' </summary>
    Public Shared Sub UpdateSequence(ownerId As Integer, lastValue As Double)

        If ownerId > 0 AndAlso lastValue > 0 Then
            lastValue += 1
            ' For example, stored 10 and lastValue 12 write 13, while lastValue 8 gives 9, which
            ' is not above 10, so nothing is written.
            If NORRARA.Numeros.ValBigInt(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276501903),
                    StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & ownerId, False)) < lastValue Then
                ' This TBExecutaSql overload is called with no recordset, and the new value and
                ' ownerId are concatenated into the statement text.
                AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276606272) & lastValue &
                    StringResources.GetCachedString(1276605612) & ownerId, True, 0, False, String.Empty, String.Empty)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the form's save succeeds. Every earlier exit leaves result False.
    ''' Both access checks must pass, the contract must exist, group must be one of two values, and
    ''' the customer and responsible name must be found. After that, the ByRef outputs are filled
    ''' and the form is opened.
    ''' </summary>
    Public Shared Function GenerateInstallmentSchedule(group As GroupKind, responsibleId As String, contractNumber As Integer,
            scoreValue As Double, period As PeriodKind, ByRef responsibleName As String, ByRef history As String,
            ByRef customerId As Integer) As Boolean

        Dim endDate As Date
        Dim frm As RecordForm6
        Dim startDate As Date
        Dim periodLabel As String
        Dim periodText As String = String.Empty
        Dim days As Integer
        Dim entityCode As String
        Dim entityDescription As String
        Dim alreadySent As Boolean
        Dim result As Boolean = False

        ' Two access checks on the same pair of resources, one with RefreshData and one with
        ' NoRefresh. A failure in either ends with False and no message from this method.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643702), StringResources.GetCachedString(1276644140),
                DialogMode.RefreshData, True, String.Empty, False) = True Then
            If AccessControl.CheckAccess(StringResources.GetCachedString(1276643702), StringResources.GetCachedString(1276644140),
                    DialogMode.NoRefresh, True, String.Empty, False) = True Then
                ' The contract is looked up by responsibleId and contractNumber. If it is missing,
                ' the user is told and the method returns False.
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276718919),
                        StringResources.GetCachedString(1276870961) & responsibleId & StringResources.GetCachedString(1276870915) & contractNumber,
                        True, StringResources.GetCachedString(1276682617)) = False Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276605569) & contractNumber &
                        StringResources.GetCachedString(1276685616) & responsibleId & StringResources.GetCachedString(1276145047),
                        MsgBoxStyle.Information, String.Empty)
                Else
                    ' Only the two listed groups give an entity code. Any other group shows a
                    ' message and jumps to the final return.
                    Select Case group
                        Case GroupKind.QL_Matriz
                            entityCode = StringResources.GetCachedString(1276605668)
                            ' The description uses the same fragment as entityCode, formatted by
                            ' Formata_CNPJ and placed between a prefix and a suffix.
                            entityDescription = StringResources.GetCachedString(1276605689) &
                                NORRARA.Formatacao.Formata_CNPJ(StringResources.GetCachedString(1276605668)) & StringResources.GetCachedString(1276138676)
                        Case GroupKind.QL_SP
                            entityCode = StringResources.GetCachedString(1276605470)
                            entityDescription = StringResources.GetCachedString(1276605555) &
                                NORRARA.Formatacao.Formata_CNPJ(StringResources.GetCachedString(1276605470)) & StringResources.GetCachedString(1276138676)
                        Case Else
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276605829), MsgBoxStyle.Information, String.Empty)
                            GoTo Ajuste_Invalido
                    End Select
                    ' The customer is looked up by entity code, and customerId is a ByRef output.
                    ' A value of zero or less stops the process with a message that names the
                    ' entity.
                    customerId = CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844),
                        StringResources.GetCachedString(1276671940),
                        StringResources.GetCachedString(1277164881) & entityCode & StringResources.GetCachedString(1276645316), False)))
                    If customerId <= 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014579) & entityDescription, MsgBoxStyle.Information, String.Empty)
                    Else
                        periodLabel = String.Empty
                        days = 0
                        ' CDate converts the contract's stored start date, and every end date
                        ' below is measured from it.
                        startDate = CDate(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276605940),
                            StringResources.GetCachedString(1276718919),
                            StringResources.GetCachedString(1276870961) & responsibleId & StringResources.GetCachedString(1276870915) & contractNumber, False))
                        ' Only these two periods set endDate and days. Any other value leaves days
                        ' at 0, which makes the form's end date equal its start date.
                        Select Case period
                            Case PeriodKind.MD_MesCorrente
                                periodLabel = StringResources.GetCachedString(1276605894)
                                periodText = StringResources.GetCachedString(1276605900)
                                ' Builds a date string with day 15 if the start day is 15 or
                                ' earlier, and the month's last day otherwise, followed by the
                                ' start month and year. For example, a start on the 20th of a
                                ' 30-day month gives day 30.
                                endDate = CDate(If(startDate.Day > 15, NORRARA.DataHora.RetornaUltimoDiaMes(startDate, Date.MinValue), 15) &
                                    StringResources.GetCachedString(1276685616) & startDate.Month &
                                    StringResources.GetCachedString(1276685616) & startDate.Year)
                                endDate = DateAdd(StringResources.GetCachedString(1276911820), 1, endDate)
                                endDate = NORRARA.DataHora.RetornaUltimoDiaSemana(endDate, #1/1/1753#)
                                ' The date is moved back one interval at a time while it has a
                                ' WorkingDays record or falls on a Saturday or Sunday. Or makes
                                ' all three tests run on each pass.
                                While (WorkingDays.HasRecordOnDate(endDate, True) = True) Or (Weekday(endDate, vbSunday) = vbSunday) Or (Weekday(endDate, vbSunday) = vbSaturday)
                                    endDate = DateAdd(StringResources.GetCachedString(1276911820), -1, endDate)
                                End While
                                ' days uses the same interval as the steps above. Adding it back
                                ' to startDate later gives the adjusted endDate.
                                days = CInt(DateDiff(StringResources.GetCachedString(1276911820), startDate, endDate))
                            Case PeriodKind.MES_Mensal
                                periodLabel = StringResources.GetCachedString(1276605740)
                                periodText = StringResources.GetCachedString(1276462079)
                                ' The monthly period moves one interval forward and then rebuilds
                                ' the date from a fixed fragment plus that month and year.
                                endDate = DateAdd(StringResources.GetCachedString(1276901580), 1, startDate)
                                endDate = CDate(StringResources.GetCachedString(1276605752) & Month(endDate) &
                                    StringResources.GetCachedString(1276685616) & Year(endDate))
                                ' Unlike the current-month branch, this loop steps back only for
                                ' WorkingDays records and does not skip weekends.
                                While (WorkingDays.HasRecordOnDate(endDate, True) = True)
                                    endDate = DateAdd(StringResources.GetCachedString(1276911820), -1, endDate)
                                End While
                                days = CInt(DateDiff(StringResources.GetCachedString(1276911820), startDate, endDate))
                        End Select
                        ' Read with a fixed criterion, then trimmed and upper-cased. An empty
                        ' result stops the process with a message before the form is created.
                        responsibleName = UCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844),
                            StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1277096139), False)))
                        If responsibleName = String.Empty Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276605702), MsgBoxStyle.Information, String.Empty)
                        Else
                            ' history is a ByRef output. The same text goes into the form's
                            ' description and into the duplicate check below.
                            history = StringResources.GetCachedString(1276974730) & contractNumber &
                                StringResources.GetCachedString(1276641573) & responsibleId & periodLabel
                            alreadySent = False
                            ' A record matching name, history and customerId means this schedule
                            ' was already produced. The user is told, and the form is still opened
                            ' but not filled in or saved.
                            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276710652),
                                    StringResources.GetCachedString(1276870961) & responsibleName &
                                    StringResources.GetCachedString(1276881382) & history &
                                    StringResources.GetCachedString(1276645067) & customerId, True, StringResources.GetCachedString(1276682617)) = True Then

                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276605096), MsgBoxStyle.Information, String.Empty)

                                alreadySent = True
                            End If

                            ' A new form is created and initialized on every call that reaches
                            ' this point.
                            frm = New RecordForm6

                            frm.Initialize(False)

                            frm.GetNotesTextBox().Text = responsibleName
                            frm.GetDescriptionTextBox().Text = history
                            frm.GetSearchTextBox().Text = CStr(customerId)

                            ' CodigoEntidadeVinculo is called only after the three text boxes have
                            ' been filled.
                            frm.CodigoEntidadeVinculo()

                            If alreadySent = False Then

                                frm.GetStartDatePicker().Value = startDate
                                ' The end date is the start date plus days in the same interval
                                ' used by DateDiff.
                                frm.GetEndDatePicker().Value = DateAdd(StringResources.GetCachedString(1276911820), days, startDate)
                                frm.GetCodeTextBox2().Text = StringResources.GetCachedString(1276605170) & periodText &
                                    StringResources.GetCachedString(1276605121) & contractNumber &
                                    StringResources.GetCachedString(1276685616) & responsibleId
                                ' The score is rounded to two places before display, so 123.456
                                ' becomes 123.46.
                                frm.GetEmailTextBox().Text = CStr(Math.Round(scoreValue, 2))
                                ' Saved is reset before SaveClick is called directly. Afterwards
                                ' its value reflects this save alone, and that value decides
                                ' result and which message is shown.
                                frm.IsProcessing = True
                                frm.Saved = False
                                frm.SaveClick(Nothing, Nothing)
                                If frm.Saved = True Then
                                    result = True
                                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276605132), MsgBoxStyle.Information, String.Empty)
                                Else
                                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276604945), MsgBoxStyle.Information, String.Empty)
                                End If

                            End If

                            ' The form is shown or brought to the front in both cases: after a
                            ' save attempt, or when the schedule was already sent.
                            FormStateHelpers.ShowOrActivateForm(frm, False, False, True, True,
                                StringResources.GetCachedString(1276643702), DialogMode.RefreshData, DialogResult.None)
                        End If
                    End If
                End If
            End If
        End If

' Every path, including the GoTo for an unknown group, ends here. result is True only when the
' save succeeded.
Ajuste_Invalido:
        Return result

    End Function

    ''' <summary>
    ''' Finds the budget row for the code and amount, gets a base value from LookupNumericValue, and
    ''' then applies the charge and discount rules found from two columns of that row. Returns 0
    ''' when the row or a positive base value is missing. Otherwise it returns the adjustment alone,
    ''' or the base plus the adjustment.
    ''' </summary>
    Public Shared Function CalculateLateCharges(budgetCode As String, amount As Double,
            refDate As Date, ByRef creditText As String, ByRef debitText As String, onlyAdjustment As Boolean) As Double

        Dim rules As NORRARA.Dados.Recordset
        Dim adjustment As Double
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim baseValue As Double
        Dim days As Integer
        Dim result As Double

        ' The amount is formatted with CStr and normalized by ValExStr before it goes into the
        ' query. No row gives a result of 0.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276605373) & budgetCode &
                StringResources.GetCachedString(1276870915) & NORRARA.Numeros.ValExStr(CStr(amount), True),
                rs, String.Empty, True, String.Empty, False) <= 0 Then

            rs = Nothing
            result = 0
        Else
            ' byEvent is True here, so the limit read from the row is passed but not used by
            ' LookupNumericValue. The base comes from the amount and budgetCode alone.
            baseValue = LookupNumericValue(CStr(amount), budgetCode,
                CInt(NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276685264))))), True)
            ' A base of zero or less gives 0, and no rules are looked up.
            If baseValue <= 0 Then

                rs = Nothing
                result = 0
            Else
                rules = Nothing
                adjustment = 0

                ' The rules query is keyed by a numeric column and a text column of the budget
                ' row. If it finds nothing, adjustment stays 0 and the result is the bare base
                ' value.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276605427) &
                        NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276870051)))) &
                        StringResources.GetCachedString(1276872175) & rs.Value(StringResources.GetCachedString(1276872098)) &
                        StringResources.GetCachedString(1276645316), rules, String.Empty, True, String.Empty, False) > 0 Then

                    ' days is the number of days from the row's date to refDate. It is positive
                    ' when refDate is later and negative when it is earlier.
                    days = CInt(NORRARA.Numeros.Val(CStr(DateDiff(DateInterval.Day,
                        rs.ValueDate(StringResources.GetCachedString(1276867942)), refDate))))

                    ' A fixed percentage charge applies only when days is strictly above the first
                    ' threshold. creditText is not cleared here, so new parts are appended to
                    ' whatever the caller passed, with a separator only between parts.
                    If days > NORRARA.Numeros.Val(CStr(rules.Value(StringResources.GetCachedString(1276502156)))) Then
                        Dim charge As Double = NORRARA.Numeros.CalculaPercentual(baseValue,
                            rules.ValueDouble(StringResources.GetCachedString(1276502144), 9), False, False)
                        adjustment += charge
                        creditText = creditText & If(creditText = String.Empty, String.Empty, StringResources.GetCachedString(1276647805)) &
                            NORRARA.Formatacao.Formata_Numeros(rules.ValueDouble(StringResources.GetCachedString(1276502144), 9), 2, False, String.Empty) &
                            StringResources.GetCachedString(1276605216) &
                            NORRARA.Formatacao.Formata_Numeros(charge, 2, False, String.Empty)
                    End If

                    ' The discount applies when days is below the negated second threshold. For
                    ' example, with a threshold of 5, days must be -6 or less. It is subtracted
                    ' and described in debitText.
                    If days < -NORRARA.Numeros.Val(CStr(rules.Value(StringResources.GetCachedString(1276502178)))) Then
                        Dim discount As Double = NORRARA.Numeros.CalculaPercentual(baseValue,
                            rules.ValueDouble(StringResources.GetCachedString(1276848453), 9), False, False)
                        adjustment -= discount
                        debitText = debitText & If(debitText = String.Empty, String.Empty, StringResources.GetCachedString(1276647805)) &
                            NORRARA.Formatacao.Formata_Numeros(rules.ValueDouble(StringResources.GetCachedString(1276848453), 9), 2, False, String.Empty) &
                            StringResources.GetCachedString(1276605243) &
                            NORRARA.Formatacao.Formata_Numeros(discount, 2, False, String.Empty)
                    End If

                    ' A third threshold controls an extra charge whose kind column picks the
                    ' formula. Kind 1 multiplies the rate result by days, kind 2 divides it by 30
                    ' and then multiplies by days, and any other kind adds nothing.
                    If days > NORRARA.Numeros.Val(CStr(rules.Value(StringResources.GetCachedString(1276502193)))) Then
                        Dim chargeKind As Double = NORRARA.Numeros.Val(CStr(rules.Value(StringResources.GetCachedString(1276502036))))
                        If chargeKind = 1 Then
                            ' For example, if CalculaPercentual gives 3 for the rule's rate and
                            ' days is 10, kind 1 adds 30, while kind 2 below adds 3 / 30 × 10 = 1.
                            Dim dailyCharge As Double = NORRARA.Numeros.CalculaPercentual(baseValue,
                                rules.ValueDouble(StringResources.GetCachedString(1276502849), 9), False, False) * days
                            adjustment += dailyCharge
                            creditText = creditText & If(creditText = String.Empty, String.Empty, StringResources.GetCachedString(1276647805)) &
                                NORRARA.Formatacao.Formata_Numeros(rules.ValueDouble(StringResources.GetCachedString(1276502849), 9), 2, False, String.Empty) &
                                StringResources.GetCachedString(1276605201) &
                                NORRARA.Formatacao.Formata_Numeros(dailyCharge, 2, False, String.Empty)
                        ElseIf chargeKind = 2 Then
                            Dim monthlyCharge As Double = NORRARA.Numeros.CalculaPercentual(baseValue,
                                rules.ValueDouble(StringResources.GetCachedString(1276502849), 9), False, False) / 30 * days
                            adjustment += monthlyCharge
                            creditText = creditText & If(creditText = String.Empty, String.Empty, StringResources.GetCachedString(1276647805)) &
                                NORRARA.Formatacao.Formata_Numeros(rules.ValueDouble(StringResources.GetCachedString(1276502849), 9), 2, False, String.Empty) &
                                StringResources.GetCachedString(1276605296) &
                                NORRARA.Formatacao.Formata_Numeros(monthlyCharge, 2, False, String.Empty) &
                                StringResources.GetCachedString(1276644595)
                        End If
                    End If

                    ' Two fixed amounts from the rule close the adjustment: the first is added and
                    ' the second subtracted, whatever days is.
                    adjustment = adjustment + rules.ValueDouble(StringResources.GetCachedString(1276503006), 9) -
                        rules.ValueDouble(StringResources.GetCachedString(1276502838), 9)
                End If
                rules = Nothing

                ' For example, with a base of 1000 and an adjustment of 25, onlyAdjustment returns
                ' 25 and otherwise 1025.
                If onlyAdjustment = True Then
                    result = adjustment
                Else
                    result = baseValue + adjustment
                End If
            End If
        End If

        Return result

    End Function

End Class
