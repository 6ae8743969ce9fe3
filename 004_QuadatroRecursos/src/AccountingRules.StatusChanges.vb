' Recomputes and writes back status columns on database rows, and answers name and flag lookups
' that are keyed by a name and a profile. The Apply methods share one pattern: switch off event
' logging, run one query, choose a status per row from numeric columns read as booleans, issue one
' update per row, then repeat with a second query before switching logging back on. The two
' ApplyChangesFor methods loop over child rows and call the unit or item method once per row. The
' name methods build a list from fixed cached strings plus query results, and the flag readers
' check it as a fallback. The two code mappers convert integer codes in opposite directions,
' depending on two FiscalItemRules switches.
Imports NORRARA
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class AccountingRules

    ''' <summary>
    ''' Runs two passes over the rows that the filters select. A functionCode of zero or less drops
    ''' the function, filter and occurrence fragment from both query halves, and a profileId of -1
    ''' drops the profile fragment. Errors jump to e1, which reports the exception and still turns
    ''' event logging back on.
    ''' </summary>
    Public Shared Sub ApplyPendingChanges(ByVal profileId As Integer, ByVal functionFilter As String, ByVal functionCode As Integer, ByVal occurrence As Integer)
        On Error GoTo e1
        Dim rs As Dados.Recordset = Nothing
        Dim area As String
        Dim unexposedValue As Double
        Dim marked, integral, penalized As Boolean
        Dim str As String
        Dim flagged As Boolean
        Dim exposedValue, baseValue As Double
        Dim hasCode, hasFunction, isSpecial As Boolean
        ' The filter text goes into a SQL literal, so each single quote is doubled to keep the
        ' literal closed.
        str = StringResources.GetCachedString(1276359183) & If(functionCode <= 0, "", StringResources.GetCachedString(1276358837) & functionCode & StringResources.GetCachedString(1276358889) & Replace(functionFilter, "'", "''") & StringResources.GetCachedString(1276358879) & occurrence & StringResources.GetCachedString(1276644587)) & StringResources.GetCachedString(1276358675)
        str = str & StringResources.GetCachedString(1276359064) & If(functionCode <= 0, "", StringResources.GetCachedString(1276358837) & functionCode & StringResources.GetCachedString(1276358889) & Replace(functionFilter, "'", "''") & StringResources.GetCachedString(1276358879) & occurrence & StringResources.GetCachedString(1276644587)) & StringResources.GetCachedString(1276362434) & If(profileId = -1, "", StringResources.GetCachedString(1276362257) & profileId) & StringResources.GetCachedString(1276362306)
        ' Logging stays off for the whole method, so the per-row updates below are not written to
        ' the event log.
        AppSession.GetDatabase().GravarLogEventos = False
        ' TBExecutaSql fills rs and returns the row count, so the loop runs only when at least one
        ' row came back.
        If AppSession.GetDatabase().TBExecutaSql(str, rs, "", True, "", False) > 0 Then
            While Not rs.EOF
                isSpecial = (Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276122800)))) > 0)
                hasCode = (Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1277158681)))) > 0)
                hasFunction = (Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276360230)))) > 0)
                ' Calls a Numeros member, whose name comes from a cached string, through late
                ' binding on the raw column value, and converts the result with CDbl.
                baseValue = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276360246))}, Nothing, Nothing, Nothing))
                unexposedValue = 0
                exposedValue = 0
                ' The difference is computed only when the row has neither a code nor a function;
                ' otherwise both amounts stay 0. Example: a base of 100 and a second column of 150
                ' give 50.
                If Not hasCode AndAlso Not hasFunction Then
                    unexposedValue = CDbl(NewLateBinding.LateGet(Nothing, GetType(Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276360202))}, Nothing, Nothing, Nothing) - baseValue)
                End If
                ' A special row moves the computed difference into exposedValue and clears
                ' unexposedValue, so each row writes a non-zero amount to at most one of the two
                ' columns.
                If isSpecial Then
                    exposedValue = unexposedValue
                    unexposedValue = 0
                End If
                ' The order of the tests gives precedence: special, then code, then function, then
                ' a base of zero or less, then the sign of the difference. Example: base 100 and
                ' second column 80 give -20 and take the "<= 0" branch; base 0 takes the base
                ' branch whatever the difference is.
                If isSpecial Then
                    area = StringResources.GetCachedString(1276824951)
                ElseIf hasCode Then
                    area = StringResources.GetCachedString(1276360221)
                ElseIf hasFunction Then
                    area = StringResources.GetCachedString(1276360308)
                ElseIf baseValue <= 0 Then
                    area = StringResources.GetCachedString(1276824889)
                ElseIf unexposedValue > 0 Then
                    area = StringResources.GetCachedString(1276921549)
                ElseIf unexposedValue <= 0 Then
                    area = StringResources.GetCachedString(1276360308)
                Else
                    area = StringResources.GetCachedString(1276824889)
                End If
                ' Writes the chosen area twice, as its Numeros.Val number and as text, along with
                ' both amounts formatted by ValExStr. The row is matched on a numeric key column
                ' and on a text column whose quotes are doubled.
                AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276362642) & Numeros.Val(area) & StringResources.GetCachedString(1276360636) & area & StringResources.GetCachedString(1276360600) & Numeros.ValExStr(CStr(exposedValue), True) & StringResources.GetCachedString(1276360698) & Numeros.ValExStr(CStr(unexposedValue), True) & StringResources.GetCachedString(1277018682) & Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276647699)))) & StringResources.GetCachedString(1276155457) & Replace(CStr(rs.Value(StringResources.GetCachedString(1276684478)) & ""), "'", "''") & StringResources.GetCachedString(1276885380), True, 0, False, "", "")
                rs.MoveNext()
            End While
        End If
        ' Clears rs so the second query starts with a fresh recordset.
        rs = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276362692) & If(profileId = -1, "", StringResources.GetCachedString(1276361979) & profileId) & StringResources.GetCachedString(1276361951), rs, "", True, "", False) > 0 Then
            While Not rs.EOF
                integral = (Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276359804)))) > 0)
                marked = (Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276359763)))) > 0)
                penalized = (Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276360102)))) > 0)
                flagged = (Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276360116)))) > 0)
                ' A penalized row, or a row that is both integral and marked, wins first. Example:
                ' integral with marked off and penalized off takes the second branch. The flagged
                ' branch applies only when the other three are all off.
                If penalized Or (integral And marked) Then
                    area = StringResources.GetCachedString(1276360072)
                ElseIf integral And (Not marked) And (Not penalized) Then
                    area = StringResources.GetCachedString(1276360164)
                ElseIf flagged And (Not marked) And (Not integral) And (Not penalized) Then
                    area = StringResources.GetCachedString(1276122800)
                Else
                    area = StringResources.GetCachedString(1276888294)
                End If
                ' Stores the chosen status together with all four booleans as 1 or 0, keyed by the
                ' same numeric column as the first pass.
                AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276361830) & area & StringResources.GetCachedString(1276359972) & If(marked, 1, 0) & StringResources.GetCachedString(1276359937) & If(integral, 1, 0) & StringResources.GetCachedString(1276359965) & If(penalized, 1, 0) & StringResources.GetCachedString(1276360056) & If(flagged, 1, 0) & StringResources.GetCachedString(1277018682) & Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276647699)))), True, 0, False, "", "")
                rs.MoveNext()
            End While
        End If
        rs = Nothing
        AppSession.GetDatabase().GravarLogEventos = True
        Exit Sub
' Error exit: reports the exception, releases rs and turns logging back on, so one failure leaves
' logging enabled.
e1:     Geral.ExibeErros(Err.GetException(), "")
        rs = Nothing
        AppSession.GetDatabase().GravarLogEventos = True
    End Sub

    ''' <summary>
    ''' Two passes with the same shape as ApplyPendingChanges. A parentId of zero or less drops the
    ''' parent filter, and an itemId of -1 drops the item filter, so ApplyChangesForParents can pass
    ''' 0 to avoid narrowing by parent.
    ''' </summary>
    Public Shared Sub ApplyItemStatusChanges(ByVal itemId As Integer, ByVal parentId As Integer)
        On Error GoTo e1
        Dim rs As Dados.Recordset = Nothing
        Dim status As String
        Dim marked, integral As Boolean
        Dim flagged As Boolean
        Dim str As String
        str = StringResources.GetCachedString(1276361812) & If(parentId <= 0, "", StringResources.GetCachedString(1276362010) & parentId) & StringResources.GetCachedString(1276362054) & If(itemId = -1, "", StringResources.GetCachedString(1276361351) & itemId) & StringResources.GetCachedString(1276361463)
        AppSession.GetDatabase().GravarLogEventos = False
        If AppSession.GetDatabase().TBExecutaSql(str, rs, "", True, "", False) > 0 Then
            While Not rs.EOF
                Dim exposed As Boolean = (Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276122800)))) > 0)
                Dim hasOccurrence As Boolean = (Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276361225)))) > 0)
                ' Exposed takes precedence over hasOccurrence. A row with neither flag gets the
                ' fallback status.
                If exposed Then
                    status = StringResources.GetCachedString(1276824951)
                ElseIf hasOccurrence Then
                    status = StringResources.GetCachedString(1276361241)
                Else
                    status = StringResources.GetCachedString(1276824889)
                End If
                ' The status is written both as its numeric value and as text. The row is matched
                ' on a numeric key and on a quote-escaped text column, as in ApplyPendingChanges.
                AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276361330) & Numeros.Val(status) & StringResources.GetCachedString(1276360636) & status & StringResources.GetCachedString(1276361643) & Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276647699)))) & StringResources.GetCachedString(1276155457) & Replace(CStr(rs.Value(StringResources.GetCachedString(1276684478)) & ""), "'", "''") & StringResources.GetCachedString(1276885380), True, 0, False, "", "")
                rs.MoveNext()
            End While
        End If
        rs = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276361661) & If(itemId = -1, "", StringResources.GetCachedString(1276360879) & itemId) & StringResources.GetCachedString(1276360854), rs, "", True, "", False) > 0 Then
            While Not rs.EOF
                integral = (Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276360739)))) > 0)
                marked = (Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276359763)))) > 0)
                flagged = (Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276360116)))) > 0)
                ' Integral decides the status first, split by marked. Flagged counts only when
                ' both of the others are off, and every other combination falls to the last
                ' status.
                If integral And marked Then
                    status = StringResources.GetCachedString(1276360756)
                ElseIf integral And (Not marked) Then
                    status = StringResources.GetCachedString(1276360726)
                ElseIf flagged And (Not marked) And (Not integral) Then
                    status = StringResources.GetCachedString(1276122800)
                Else
                    status = StringResources.GetCachedString(1276888294)
                End If
                ' Writes back the status and the three booleans as 1 or 0.
                AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276360807) & status & StringResources.GetCachedString(1276359972) & If(marked, 1, 0) & StringResources.GetCachedString(1276360792) & If(integral, 1, 0) & StringResources.GetCachedString(1276360056) & If(flagged, 1, 0) & StringResources.GetCachedString(1277018682) & Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276647699)))), True, 0, False, "", "")
                rs.MoveNext()
            End While
        End If
        rs = Nothing
        AppSession.GetDatabase().GravarLogEventos = True
        Exit Sub
' The error exit also turns logging back on, so logging is not left disabled after a failure.
e1:     Geral.ExibeErros(Err.GetException(), "")
        rs = Nothing
        AppSession.GetDatabase().GravarLogEventos = True
    End Sub

    ''' <summary>
    ''' Same two-pass logic as ApplyItemStatusChanges, but over different queries. The first-pass
    ''' flags are read with ValueInteger, and the update also matches on a second numeric column.
    ''' </summary>
    Public Shared Sub ApplyUnitStatusChanges(ByVal unitId As Integer, ByVal parentId As Integer)
        On Error GoTo e1
        Dim rs As Dados.Recordset = Nothing
        Dim status As String
        Dim marked, integral As Boolean
        Dim flagged As Boolean
        Dim str As String
        str = StringResources.GetCachedString(1276361146) & If(parentId <= 0, "", StringResources.GetCachedString(1276361034) & parentId) & StringResources.GetCachedString(1276364465) & If(unitId = -1, "", StringResources.GetCachedString(1276364529) & unitId) & StringResources.GetCachedString(1276364320)
        AppSession.GetDatabase().GravarLogEventos = False
        If AppSession.GetDatabase().TBExecutaSql(str, rs, "", True, "", False) > 0 Then
            While Not rs.EOF
                ' ValueInteger reads the column as an integer directly, where the item version
                ' parses the value with Numeros.Val.
                Dim exposed As Boolean = rs.ValueInteger(StringResources.GetCachedString(1277108690)) > 0
                Dim hasOccurrence As Boolean = rs.ValueInteger(StringResources.GetCachedString(1276364368)) > 0
                If exposed Then
                    status = StringResources.GetCachedString(1276824951)
                ElseIf hasOccurrence Then
                    status = StringResources.GetCachedString(1276361241)
                Else
                    status = StringResources.GetCachedString(1276824889)
                End If
                ' Besides the status text and number, the update key combines two numeric columns
                ' with the quote-escaped text column.
                AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276364704) & Numeros.Val(status) & StringResources.GetCachedString(1276360636) & status & StringResources.GetCachedString(1276361643) & Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276647699)))) & StringResources.GetCachedString(1276360658) & Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276989734)))) & StringResources.GetCachedString(1276155457) & Replace(CStr(rs.Value(StringResources.GetCachedString(1276684478)) & ""), "'", "''") & StringResources.GetCachedString(1276885380), True, 0, False, "", "")
                rs.MoveNext()
            End While
        End If
        rs = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276364696) & If(unitId = -1, "", StringResources.GetCachedString(1276363905) & unitId) & StringResources.GetCachedString(1276364011), rs, "", True, "", False) > 0 Then
            While Not rs.EOF
                integral = (Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276360739)))) > 0)
                marked = (Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276359763)))) > 0)
                flagged = (Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276360116)))) > 0)
                ' Same precedence as the item version: integral with marked, integral alone,
                ' flagged alone, then the fallback.
                If integral And marked Then
                    status = StringResources.GetCachedString(1276360756)
                ElseIf integral And (Not marked) Then
                    status = StringResources.GetCachedString(1276360726)
                ElseIf flagged And (Not marked) And (Not integral) Then
                    status = StringResources.GetCachedString(1276122800)
                Else
                    status = StringResources.GetCachedString(1276888294)
                End If
                AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276363830) & status & StringResources.GetCachedString(1276359972) & If(marked, 1, 0) & StringResources.GetCachedString(1276360792) & If(integral, 1, 0) & StringResources.GetCachedString(1276360056) & If(flagged, 1, 0) & StringResources.GetCachedString(1277018682) & Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276647699)))), True, 0, False, "", "")
                rs.MoveNext()
            End While
        End If
        rs = Nothing
        AppSession.GetDatabase().GravarLogEventos = True
        Exit Sub
' Reports the error and turns event logging back on before the method returns.
e1:     Geral.ExibeErros(Err.GetException(), "")
        rs = Nothing
        AppSession.GetDatabase().GravarLogEventos = True
    End Sub

    ''' <summary>
    ''' Calls ApplyUnitStatusChanges once for each row the parent query returns. With propagate
    ''' False it passes 0 as the parent, and the callee then omits its parent filter. There is no
    ''' error handler here, so a failure in this outer query reaches the caller, while each inner
    ''' call handles its own errors.
    ''' </summary>
    Public Shared Sub ApplyChangesForChildren(ByVal parentId As Integer, ByVal propagate As Boolean)
        Dim rs As Dados.Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276363882) & parentId, rs, "", True, "", False) > 0 Then
            While Not rs.EOF
                ApplyUnitStatusChanges(CInt(Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276848477))))), If(propagate, parentId, 0))
                rs.MoveNext()
            End While
        End If
        rs = Nothing
    End Sub

    ''' <summary>
    ''' Same loop as ApplyChangesForChildren, calling ApplyItemStatusChanges once for each returned
    ''' row, with either the parent id or 0.
    ''' </summary>
    Public Shared Sub ApplyChangesForParents(ByVal parentId As Integer, ByVal propagate As Boolean)
        Dim rs As Dados.Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276364209) & parentId, rs, "", True, "", False) > 0 Then
            While Not rs.EOF
                ApplyItemStatusChanges(CInt(Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276848477))))), If(propagate, parentId, 0))
                rs.MoveNext()
            End While
        End If
        rs = Nothing
    End Sub

    ''' <summary>
    ''' TriState.True adds the first fixed group and TriState.False adds the second; UseDefault adds
    ''' both. The fixed names are then joined and sent to a query, and every name the query returns
    ''' is appended after them, so callers get fixed names first and database names last.
    ''' </summary>
    Public Shared Function CollectNamesByState(ByVal state As TriState) As List(Of String)
        Dim names As New List(Of String)()
        With names
            If state = TriState.True Or state = TriState.UseDefault Then
                .Add(StringResources.GetCachedString(1277130933))
                .Add(StringResources.GetCachedString(1277130880))
                .Add(StringResources.GetCachedString(1277130777))
                .Add(StringResources.GetCachedString(1277131562))
                .Add(StringResources.GetCachedString(1277131569))
                .Add(StringResources.GetCachedString(1277131580))
                .Add(StringResources.GetCachedString(1277131531))
                .Add(StringResources.GetCachedString(1277131542))
                .Add(StringResources.GetCachedString(1277119019))
                .Add(StringResources.GetCachedString(1277130915))
                .Add(StringResources.GetCachedString(1277130926))
                .Add(StringResources.GetCachedString(1277130852))
                .Add(StringResources.GetCachedString(1277131549))
                .Add(StringResources.GetCachedString(1277131624))
                .Add(StringResources.GetCachedString(1277131639))
                .Add(StringResources.GetCachedString(1277131586))
                .Add(StringResources.GetCachedString(1277131593))
                .Add(StringResources.GetCachedString(1277119030))
            End If
            ' The list keeps repeated entries as they are added. Any code that counts entries will
            ' see every copy.
            If state = TriState.False Or state = TriState.UseDefault Then
                .Add(StringResources.GetCachedString(1276364285))
                .Add(StringResources.GetCachedString(1276364232))
                .Add(StringResources.GetCachedString(1276364247))
                .Add(StringResources.GetCachedString(1276364066))
                .Add(StringResources.GetCachedString(1276364073))
                .Add(StringResources.GetCachedString(1276364084))
                .Add(StringResources.GetCachedString(1276364035))
                .Add(StringResources.GetCachedString(1276364046))
                .Add(StringResources.GetCachedString(1276364053))
                .Add(StringResources.GetCachedString(1276364285))
                .Add(StringResources.GetCachedString(1276364232))
                .Add(StringResources.GetCachedString(1276364247))
                .Add(StringResources.GetCachedString(1276364066))
                .Add(StringResources.GetCachedString(1276364073))
                .Add(StringResources.GetCachedString(1276364084))
                .Add(StringResources.GetCachedString(1276364035))
                .Add(StringResources.GetCachedString(1276364046))
                .Add(StringResources.GetCachedString(1276364128))
                .Add(StringResources.GetCachedString(1276364143))
                .Add(StringResources.GetCachedString(1276364154))
                .Add(StringResources.GetCachedString(1276364097))
                .Add(StringResources.GetCachedString(1276364108))
                .Add(StringResources.GetCachedString(1276364123))
                .Add(StringResources.GetCachedString(1276363430))
                .Add(StringResources.GetCachedString(1276363437))
                .Add(StringResources.GetCachedString(1276363448))
                .Add(StringResources.GetCachedString(1276364128))
                .Add(StringResources.GetCachedString(1276364143))
                .Add(StringResources.GetCachedString(1276364154))
                .Add(StringResources.GetCachedString(1276363399))
                .Add(StringResources.GetCachedString(1276364097))
                .Add(StringResources.GetCachedString(1276364108))
                .Add(StringResources.GetCachedString(1276364123))
                .Add(StringResources.GetCachedString(1276363430))
                .Add(StringResources.GetCachedString(1276363437))
            End If
            ' Joins with the same cached separator that JoinNamesByState and IsNameInDefaultList
            ' use, with no separator before the first entry.
            Dim joined As String = ""
            Dim i As Integer
            For i = 0 To .Count - 1
                joined = joined & If(joined = "", "", StringResources.GetCachedString(1276644857)) & .Item(i)
            Next
            Dim rs As Dados.Recordset = Nothing
            ' Adds one extra fragment for True and another for 0, which is TriState.False.
            ' UseDefault adds neither, so its query is the least narrowed.
            Dim str As String = _
            StringResources.GetCachedString(1276363410) & joined & StringResources.GetCachedString(1276645201) & If(state = TriState.True, StringResources.GetCachedString(1276363482), "") & If(state = 0, StringResources.GetCachedString(1276363264), "") & StringResources.GetCachedString(1276363374)
            If AppSession.GetDatabase().TBExecutaSql(str, rs, "", True, "", False) > 0 Then
                While Not rs.EOF
                    .Add(rs.ValueStr(StringResources.GetCachedString(1276644844)))
                    rs.MoveNext()
                End While
            End If
            rs = Nothing
        End With
        Return names
    End Function

    ''' <summary>
    ''' Joins every name from CollectNamesByState with the shared separator. An empty list yields an
    ''' empty string.
    ''' </summary>
    Public Shared Function JoinNamesByState(ByVal state As TriState) As String
        Dim names As List(Of String) = CollectNamesByState(state)
        Dim joined As String = ""
        Dim i As Integer
        For i = 0 To names.Count - 1
            joined = joined & If(joined = "", "", StringResources.GetCachedString(1276644857)) & names.Item(i)
        Next
        names = Nothing
        Return joined
    End Function

    ''' <summary>
    ''' Both the joined list and the trimmed name are wrapped in the separator, so only a whole
    ''' entry matches. For example, "AB" is not found inside an entry "XAB". If the name is not in
    ''' the list, a stored per-name, per-profile field must equal exactly 1.
    ''' </summary>
    Public Shared Function IsNameInDefaultList(ByVal name As String, ByVal profileId As Integer) As Boolean
        If InStr(1, StringResources.GetCachedString(1276644857) & JoinNamesByState(TriState.UseDefault) & StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276644857) & Trim(name) & StringResources.GetCachedString(1276644857)) > 0 Then
            Return True
        Else
            If Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086658), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(name, "'", "''") & StringResources.GetCachedString(1277086302) & profileId, False)) = 1 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' A stored value of 2 forces False and 1 forces True. Any other value defers to
    ''' IsNameInDefaultList, so defaultValue plays no part in the result.
    ''' </summary>
    Public Shared Function ResolveFlagValue(ByVal name As String, ByVal profileId As Integer, ByVal defaultValue As Boolean) As Boolean
        Dim flag As Double
        flag = Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086486), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(name, "'", "''") & StringResources.GetCachedString(1277086302) & profileId, False))
        If flag = 2 Then
            Return False
        End If
        If flag = 1 Then
            Return True
        End If
        Return IsNameInDefaultList(name, profileId)
    End Function

    ''' <summary>
    ''' Any non-zero per-profile value sets the result to True. A non-empty contractCode whose own
    ''' lookup returns exactly 1 then overrides the result to False.
    ''' </summary>
    Public Shared Function HasEnabledFlag(ByVal name As String, ByVal profileId As Integer, ByVal contractCode As String) As Boolean
        Dim result As Boolean = False
        If Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277085772), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(name, "'", "''") & StringResources.GetCachedString(1277086302) & profileId, False)) <> 0 Then
            result = True
        End If
        If contractCode.Length > 0 Then
            If Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276363329), StringResources.GetCachedString(1276692697), StringResources.GetCachedString(1276648071) & Replace(contractCode, "'", "''") & StringResources.GetCachedString(1276645316), False)) = 1 Then
                result = False
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' True for any non-zero stored value, so both 1 and 2 count as enabled.
    ''' </summary>
    Public Shared Function IsFlagEnabled(ByVal name As String, ByVal profileId As Integer) As Boolean
        If Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086116), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(name, "'", "''") & StringResources.GetCachedString(1277086302) & profileId, False)) <> 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same check as IsFlagEnabled, but it reads a different field of the same table.
    ''' </summary>
    Public Shared Function IsOptionEnabled(ByVal name As String, ByVal profileId As Integer) As Boolean
        If Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086139), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(name, "'", "''") & StringResources.GetCachedString(1277086302) & profileId, False)) <> 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Builds an upper-cased list of names from one query. The includeNone entry is added first and
    ''' counts toward the list size, so with includeNone set the addEmptyMarker entry is never
    ''' added.
    ''' </summary>
    Public Shared Function BuildNameListFromRecords(ByVal includeNone As Boolean, ByVal addEmptyMarker As Boolean, ByVal includeSecondary As Boolean, ByVal skipSpecial As Boolean, ByVal requireContract As Boolean) As List(Of String)
        Dim result As New List(Of String)()
        If includeNone Then result.Add(StringResources.GetCachedString(1276644933))
        Dim rs As Dados.Recordset = Nothing
        Dim str As String = _
        StringResources.GetCachedString(1276363680)
        If AppSession.GetDatabase().TBExecutaSql(str, rs, "", True, "", False) > 0 Then
            While Not rs.EOF
                ' When skipSpecial is set, a row is skipped only if its column equals 1 and its
                ' upper-cased name is one of the two cached strings.
                If skipSpecial Then
                    If rs.ValueInteger(StringResources.GetCachedString(1276169649)) = 1 Then
                        If (New String() {StringResources.GetCachedString(1276641465), StringResources.GetCachedString(1276679310)}).Contains(rs.ValueStr(StringResources.GetCachedString(1276644844)).ToUpper) Then GoTo prox
                    End If
                End If
                ' When requireContract is set, each name must have a matching record in another
                ' table, with quotes doubled. Otherwise GoTo prox skips the Add and goes straight
                ' to MoveNext.
                If requireContract Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276354655), StringResources.GetCachedString(1277127649) & Replace(rs.ValueStr(StringResources.GetCachedString(1276644844)), "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then GoTo prox
                End If
                ' includeSecondary appends a separator and a second column. Only the name part is
                ' upper-cased.
                result.Add(rs.ValueStr(StringResources.GetCachedString(1276644844)).ToUpper & If(includeSecondary, StringResources.GetCachedString(1276641789) & rs.ValueStr(StringResources.GetCachedString(1276650351)), ""))
prox:           rs.MoveNext()
            End While
        End If
        rs = Nothing
        ' The marker is added only when nothing at all was collected.
        If addEmptyMarker Then
            If result.Count <= 0 Then result.Add(StringResources.GetCachedString(1276353455))
        End If
        Return result
    End Function

    ''' <summary>
    ''' Converts a code only when the feature is on, its sub-mode is off and the code is 99 or less;
    ''' otherwise the code is returned unchanged. forceDefault then returns 900 whatever the code.
    ''' Example: code 41 with alternate off and primary on returns 101, and code 10 with primary off
    ''' returns 202.
    ''' </summary>
    Public Shared Function MapToLegacyCode(ByVal code As Integer, ByVal primary As Boolean, ByVal alternate As Boolean, ByVal forceDefault As Boolean, ByVal unused As Boolean) As Integer
        If (FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled()) AndAlso code <= 99 Then
            If forceDefault Then
                Return 900
            End If
            Select Case code
                Case 0, 41
                    If alternate Then
                        If primary Then
                            Return 201
                        Else
                            Return 202
                        End If
                    Else
                        If primary Then
                            Return 101
                        Else
                            Return 102
                        End If
                    End If
                Case 10
                    If primary Then
                        Return 201
                    Else
                        Return 202
                    End If
                Case 40
                    Return 400
                Case 50, 51
                    Return 300
                Case 60
                    Return 500
                Case 30, 70
                    Return 203
                ' Any code not listed, such as 20, maps to 900.
                Case Else
                    Return 900
            End Select
        Else
            Return code
        End If
    End Function

    ''' <summary>
    ''' Returns the code unchanged when the feature is on with its sub-mode off, or when the code is
    ''' 100 or less. Only codes above 100 under other settings are converted.
    ''' </summary>
    Public Shared Function MapFromLegacyCode(ByVal code As Integer, ByVal forceDefault As Boolean, ByVal unused As Boolean) As Integer
        If (FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled()) OrElse code <= 100 Then Return code
        If forceDefault Then
            Return 90
        End If
        ' Example: 201 or 202 returns 10, 101 returns 0, and an unlisted code such as 999 returns
        ' 90.
        Select Case code
            Case 101, 102
                Return 0
            Case 201, 202
                Return 10
            Case 400
                Return 40
            Case 300
                Return 50
            Case 500
                Return 60
            Case 203
                Return 30
            Case Else
                Return 90
        End Select
    End Function

    ''' <summary>
    ''' Returns one cached label for each listed RecordKind. Any other value, including kinds added
    ''' later, gets the fallback label instead of raising an error.
    ''' </summary>
    Public Shared Function GetItemKindLabel(ByVal kind As RecordKind) As String
        Dim result As String
        Select Case kind
            Case RecordKind.Free
                result = StringResources.GetCachedString(1276363771)
            Case RecordKind.[New]
                result = StringResources.GetCachedString(1276935757)
            Case RecordKind.TakeOver
                result = StringResources.GetCachedString(1276934490)
            Case RecordKind.Renewed
                result = StringResources.GetCachedString(1276363720)
            Case RecordKind.Duplicate
                result = StringResources.GetCachedString(1276363737)
            Case RecordKind.Admission
                result = StringResources.GetCachedString(1276363567)
            Case RecordKind.Anthropometric
                result = StringResources.GetCachedString(1276363527)
            Case RecordKind.Periodic
                result = StringResources.GetCachedString(1276363616)
            Case RecordKind.SimplePeriodic
                result = StringResources.GetCachedString(1277095346)
            Case RecordKind.FunctionChange
                result = StringResources.GetCachedString(1276173884)
            Case RecordKind.ReturnToWork
                result = StringResources.GetCachedString(1276653497)
            Case Else
                result = StringResources.GetCachedString(1276888350)
        End Select
        Return result
    End Function

End Class
