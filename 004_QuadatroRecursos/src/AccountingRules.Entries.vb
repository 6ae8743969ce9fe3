' Removes an entry identified by a code and numeric type together with the rows that hang off it,
' and recomputes derived status values for entries. RemoveEntryWithDependents checks access and,
' after link checks, deletes the main row unless told to skip it. It then calls ProcessEntriesFor,
' which runs RebuildEntryLog for each matching id, and clears further rows through
' DeleteRecordByKey, RemoveRecordEntries and DeleteRecords. RebuildEntryLog recomputes status,
' balance and closed amount in two passes with event logging switched off on the shared database
' object. Other members read single fields, follow a parent chain to a root id, and turn a popup
' menu choice into a separated list.
Partial Public NotInheritable Class AccountingRules

    Public Shared Function RemoveEntryWithDependents(ByVal code As String, ByVal typeId As Integer, ByVal silent As Boolean, ByVal skipMainRecord As Boolean, ByVal extraFlag As Boolean) As Boolean
        ' This first access check gates the whole method, so when it fails False is returned
        ' before any query runs and nothing is deleted.
        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276646610), StringResources.GetCachedString(1276644140), DialogMode.Warning, True, String.Empty, False) Then
            Return False
        End If
        ' The trimmed code goes into messages as typed, while every SQL filter uses sqlCode with
        ' single quotes doubled, so AB'1 is written into the filters as AB''1.
        code = Trim(code)
        Dim sqlCode As String = Replace(code, "'", "''")

        Dim deleted As Boolean = False
        ' With skipMainRecord the main row is treated as already gone, so the link check and the
        ' delete prompt are skipped and only the dependent cleanup below runs.
        If skipMainRecord Then
            deleted = True
        Else
            Dim extraMessage As String = String.Empty
            ' countValue is read with the same type and code filter used for the main delete; when
            ' it is above 1 it is added to the delete message, so a value of 3 appends the extra
            ' text followed by 3.
            Dim countValue As Double = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277112146), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & typeId & StringResources.GetCachedString(1276871736) & sqlCode & StringResources.GetCachedString(1276645316), False))
            If countValue > 1 Then
                extraMessage = StringResources.GetCachedString(1276355227) & countValue
            End If
            ' linkedId comes from the same row and is then combined with the database's CarLike
            ' operator and the code to look for linking rows.
            Dim linkedId As Double = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276867844), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & typeId & StringResources.GetCachedString(1276871736) & sqlCode & StringResources.GetCachedString(1276645316), False))
            Dim hasLinks As Boolean = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1277113229) & linkedId & StringResources.GetCachedString(1277113323) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1277094009) & sqlCode & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617))
            Dim hasRelated As Boolean = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276707326), StringResources.GetCachedString(1277155518) & typeId & StringResources.GetCachedString(1277155553) & sqlCode & StringResources.GetCachedString(1276355313), True, StringResources.GetCachedString(1276682617))
            Dim relatedNote As String = String.Empty
            If hasRelated = True Then
                relatedNote = StringResources.GetCachedString(1276355174)
            End If
            ' Existing links block the delete only when the second access check also fails; the
            ' user then sees an info message, with the related note when related rows exist, and
            ' False is returned with nothing deleted.
            If hasLinks = True AndAlso Not AccessControl.CheckAccess(StringResources.GetCachedString(1276643613), StringResources.GetCachedString(1276644140), DialogMode.Warning, False, String.Empty, False) Then
                AccessControl.ShowInfo(StringResources.GetCachedString(1276355564) & relatedNote)
                Return False
            End If
            ' The Boolean from TBApagaRegistro decides whether any cleanup runs; its third
            ' argument is the negation of silent, and the message it receives names the type and
            ' code and adds the link and related notes.
            deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & typeId & StringResources.GetCachedString(1276871736) & sqlCode & StringResources.GetCachedString(1276645316), Not silent, True, False, StringResources.GetCachedString(1277155961) & typeId & StringResources.GetCachedString(1277156258) & code & StringResources.GetCachedString(1276120056) & If(hasLinks, StringResources.GetCachedString(1276355404), String.Empty) & relatedNote, extraMessage, String.Empty)
        End If
        ' Everything below needs the main row deleted or skipped, and ProcessEntriesFor runs first
        ' so entry logs are rebuilt with the code and type filter before the dependent rows are
        ' removed.
        If deleted Then
            ProcessEntriesFor(code, typeId, True)
            ' These two deletes run only when this call removed the main row itself, not when
            ' skipMainRecord was set.
            If Not skipMainRecord Then
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276728949), StringResources.GetCachedString(1276823411) & typeId & StringResources.GetCachedString(1276871736) & sqlCode & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276725622), StringResources.GetCachedString(1276823411) & typeId & StringResources.GetCachedString(1276871736) & sqlCode & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            End If
            DeleteRecordByKey(StringResources.GetCachedString(1277015593) & 3 & StringResources.GetCachedString(1277015612) & typeId & StringResources.GetCachedString(1277127831) & sqlCode & StringResources.GetCachedString(1276645316), False)
            AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276731380), StringResources.GetCachedString(1277125479) & typeId & StringResources.GetCachedString(1277125495) & sqlCode & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            ' This delete runs only while the session feature flag is enabled, and its filter
            ' carries a fixed 0 ahead of the type and code.
            If AppSession.Session.FeatureFlags.IsEnabled() Then
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276750780), StringResources.GetCachedString(1277125515) & 0 & StringResources.GetCachedString(1277125530) & typeId & StringResources.GetCachedString(1277125612) & sqlCode & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            End If
            RemoveRecordEntries(typeId, code, 0, True)
            DeleteRecords(typeId, code, 0, True)
            ' Related rows that still match after cleanup start a second phase; if the second
            ' access check fails and skipMainRecord is false, the method returns here with deleted
            ' still True.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276707326), StringResources.GetCachedString(1277155518) & typeId & StringResources.GetCachedString(1277155471) & sqlCode & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) = True Then
                If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276643613), StringResources.GetCachedString(1276644140), DialogMode.Warning, False, String.Empty, False) AndAlso Not skipMainRecord Then
                    Return deleted
                End If
                ' The second phase goes on only when IsEntryMissing is false; confirmation is
                ' taken as given when silent or skipMainRecord is set, otherwise the user is
                ' asked.
                If Not IsEntryMissing(code, typeId) Then
                    Dim confirmed As Boolean = False
                    If silent OrElse skipMainRecord Then
                        confirmed = True
                    Else
                        confirmed = NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276354762), MsgBoxStyle.OkOnly, String.Empty)
                    End If
                    If confirmed Then
                        Dim rs As NORRARA.Dados.Recordset = Nothing
                        Dim allDeleted As Boolean = True
                        ' Each listed row is deleted by a numeric key formatted with ValExStr and
                        ' an escaped string key until one delete fails; from then on allDeleted
                        ' stays False and the remaining rows are walked but not deleted, so with
                        ' rows A, B, C and B failing, C is left in place.
                        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276354578) & typeId & StringResources.GetCachedString(1277079172) & sqlCode & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
                            Do While rs.EOF = False
                                If allDeleted Then
                                    allDeleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276354655), StringResources.GetCachedString(1277011569) & NORRARA.Numeros.ValExStr(rs.ValueDouble(StringResources.GetCachedString(1276650624), 9), True) & StringResources.GetCachedString(1277079172) & Replace(rs.ValueStr(StringResources.GetCachedString(1276981206)), "'", "''") & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                                Else
                                    allDeleted = False
                                End If
                                rs.MoveNext()
                            Loop
                        End If
                        rs = Nothing
                        ' The related rows themselves are removed whether or not every child
                        ' delete succeeded, and a failure only produces the information message
                        ' naming the type and code.
                        AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276707326), StringResources.GetCachedString(1277155518) & typeId & StringResources.GetCachedString(1277155471) & sqlCode & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                        If allDeleted = False Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277159040) & typeId & StringResources.GetCachedString(1277159167) & code & StringResources.GetCachedString(1276873227), MsgBoxStyle.Information, String.Empty)
                        End If
                    End If
                End If
            End If
        End If

        ' The result reflects only the main delete, or True when it was skipped; outcomes of the
        ' dependent cleanup do not change it.
        Return deleted
    End Function

    ''' <summary>
    ''' Returns one field, filtered by the escaped code, converted through ValEx using the zero
    ''' member of TiposNumerosValEx.
    ''' </summary>
    Public Shared Function ReadNumericField(ByVal code As String) As Double
        Dim value As Double = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276354993), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(code, "'", "''") & StringResources.GetCachedString(1276645316), False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
        Return value
    End Function

    ''' <summary>
    ''' Walks up a parent chain by recursion: a positive value in the first column of the row for id
    ''' is returned, otherwise a positive value in the second column becomes the next id and
    ''' viaParent is set True. For id 12 with values 0 and 7, then id 7 with a first value of 40,
    ''' the result is 40 with viaParent True. A missing row, or one with neither value positive,
    ''' gives 0; viaParent is never set back to False, so callers set its starting value.
    ''' </summary>
    Public Shared Function FindRootId(ByVal id As Integer, ByRef viaParent As Boolean) As Integer
        Dim rs As NORRARA.Dados.Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276354954) & id, rs, String.Empty, True, String.Empty, False) > 0 Then
            If NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1277147857))) > 0 Then
                Return CInt(NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1277147857))))
            ElseIf NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276355022))) > 0 Then
                viaParent = True
                Return FindRootId(CInt(NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276355022)))), viaParent)
            End If
        End If
        rs = Nothing
        Return 0
    End Function

    ''' <summary>
    ''' Shows a popup on the button and turns the chosen item into a separated list of trimmed
    ''' values; fullMenu picks a three-item menu or a five-item one, and an unhandled choice,
    ''' including dismissing the menu, returns a fixed cached string.
    ''' </summary>
    Public Shared Function ShowChoiceMenu(ByRef button As System.Windows.Forms.Button, ByVal fullMenu As Boolean) As String
        Dim result As String = String.Empty
        Dim sb As System.Text.StringBuilder = Nothing
        Dim rs As NORRARA.Dados.Recordset = Nothing

        Dim menu As New NORRARA.Visual.PopUpMenu
        menu.Title = StringResources.GetCachedString(1276355033)
        If fullMenu Then
            menu.AddMenu(StringResources.GetCachedString(1276354861), StringResources.GetCachedString(1276354822), False, False, True, True, Nothing)
            menu.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938790), False, False, True, True, Nothing)
            menu.AddMenu(StringResources.GetCachedString(1276354834), StringResources.GetCachedString(1276354936), False, False, True, True, Nothing)
            ' The picked key is compared after LCase and Trim, and the item whose key also appears
            ' in the other menu has no Case here, so choosing it falls to Case Else.
            Select Case LCase(Trim(menu.ShowPopupMenu(button)))
                Case StringResources.GetCachedString(1276354936)
                    ' One separator in the JoinNamesByState result is swapped for the separator
                    ' the query branch appends, so both branches return lists in the same format.
                    result = Replace(JoinNamesByState(TriState.UseDefault), StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276644595))
                Case StringResources.GetCachedString(1276354822)
                    sb = New System.Text.StringBuilder
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276354894), rs, String.Empty, True, String.Empty, False) > 0 Then
                        Do While rs.EOF = False
                            ' Every trimmed value is followed by the separator; the final Trim
                            ' removes a trailing separator only when that separator is whitespace.
                            sb.Append(Trim(rs.Value(StringResources.GetCachedString(1276358594))) & StringResources.GetCachedString(1276644595))
                            rs.MoveNext()
                        Loop
                    End If
                    result = Trim(sb.ToString)
                Case Else
                    result = StringResources.GetCachedString(1276644140)
            End Select
        Else
            menu.AddMenu(StringResources.GetCachedString(1276358600), StringResources.GetCachedString(1276358442), False, False, True, True, Nothing)
            menu.AddMenu(StringResources.GetCachedString(1276358455), StringResources.GetCachedString(1276980906), False, False, True, True, Nothing)
            menu.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938790), False, False, True, True, Nothing)
            menu.AddMenu(StringResources.GetCachedString(1276358423), StringResources.GetCachedString(1276358504), False, False, True, True, Nothing)
            menu.AddMenu(StringResources.GetCachedString(1276358517), StringResources.GetCachedString(1276358479), False, False, True, True, Nothing)
            Select Case LCase(Trim(menu.ShowPopupMenu(button)))
                Case StringResources.GetCachedString(1276358504)
                    ' TriState.True and TriState.False pick the two filtered name lists, while the
                    ' full menu uses TriState.UseDefault.
                    result = Replace(JoinNamesByState(TriState.True), StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276644595))
                Case StringResources.GetCachedString(1276358479)
                    result = Replace(JoinNamesByState(TriState.False), StringResources.GetCachedString(1276644857), StringResources.GetCachedString(1276644595))
                Case StringResources.GetCachedString(1276358442)
                    sb = New System.Text.StringBuilder
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276358489), rs, String.Empty, True, String.Empty, False) > 0 Then
                        Do While rs.EOF = False
                            ' Rows are kept by the first character of the trimmed value: 5, 6 or 7
                            ' in this branch, and 0 to 4 in the branch below, so a value starting
                            ' with 6 appears only here.
                            Dim firstDigit As Double = NORRARA.Numeros.Val(Left(Trim(rs.Value(StringResources.GetCachedString(1276358594))), 1))
                            If firstDigit = 5 OrElse firstDigit = 6 OrElse firstDigit = 7 Then
                                sb.Append(Trim(rs.Value(StringResources.GetCachedString(1276358594))) & StringResources.GetCachedString(1276644595))
                            End If
                            rs.MoveNext()
                        Loop
                    End If
                    result = Trim(sb.ToString)
                Case StringResources.GetCachedString(1276980906)
                    sb = New System.Text.StringBuilder
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276357718), rs, String.Empty, True, String.Empty, False) > 0 Then
                        Do While rs.EOF = False
                            Dim firstDigit As Double = NORRARA.Numeros.Val(Left(Trim(rs.Value(StringResources.GetCachedString(1276358594))), 1))
                            If firstDigit = 0 OrElse firstDigit = 1 OrElse firstDigit = 2 OrElse firstDigit = 3 OrElse firstDigit = 4 Then
                                sb.Append(Trim(rs.Value(StringResources.GetCachedString(1276358594))) & StringResources.GetCachedString(1276644595))
                            End If
                            rs.MoveNext()
                        Loop
                    End If
                    result = Trim(sb.ToString)
                Case Else
                    result = StringResources.GetCachedString(1276644140)
            End Select
        End If
        menu = Nothing
        sb = Nothing
        rs = Nothing
        Return result
    End Function

    ''' <summary>
    ''' Returns the trimmed field matching both the escaped code and the type, with no numeric
    ''' conversion.
    ''' </summary>
    Public Shared Function ReadTableField(ByVal code As String, ByVal typeId As Integer) As String
        Return Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645010), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & Replace(code, "'", "''") & StringResources.GetCachedString(1276645067) & typeId, False))
    End Function

    ''' <summary>
    ''' Recomputes derived columns in two passes; recordId -1 drops the id filter, and typeId 0 or
    ''' below drops the type and code filter, so a call with an empty code and type 0 still rebuilds
    ''' every row for that id. Any runtime error jumps to falha, which shows the error and restores
    ''' logging.
    ''' </summary>
    Public Shared Sub RebuildEntryLog(ByVal recordId As Integer, ByVal code As String, ByVal typeId As Integer)
        On Error GoTo falha

        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim sqlCode As String = Replace(code, "'", "''")
        Dim sql As String = StringResources.GetCachedString(1276357965) & If(typeId <= 0, String.Empty, StringResources.GetCachedString(1276357572) & typeId & StringResources.GetCachedString(1276357429) & sqlCode & StringResources.GetCachedString(1276957167)) & StringResources.GetCachedString(1276357476)
        sql &= StringResources.GetCachedString(1276356851) & If(typeId <= 0, String.Empty, StringResources.GetCachedString(1276357572) & typeId & StringResources.GetCachedString(1276357112) & sqlCode & StringResources.GetCachedString(1276957167)) & StringResources.GetCachedString(1276356907) & If(recordId = -1, String.Empty, StringResources.GetCachedString(1276360370) & recordId) & StringResources.GetCachedString(1276360350)
        ' Event logging stays off during the bulk updates and must be switched back on at every
        ' exit, which both the normal end and the falha handler do.
        AppSession.GetDatabase().GravarLogEventos = False
        If AppSession.GetDatabase().TBExecutaSql(sql, rs, String.Empty, True, String.Empty, False) > 0 Then
            Do While rs.EOF = False
                Dim isClosed As Boolean = NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276122800))) > 0
                Dim isCancelled As Boolean = NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1277158681))) > 0
                Dim isSettled As Boolean = NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276360230))) > 0
                Dim paidAmount As Double = NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276360246)))
                Dim balance As Double = 0
                Dim closedAmount As Double = 0
                ' Balance is total minus paid only for rows that are neither cancelled nor
                ' settled; a total of 100 with 30 paid gives 70, while a cancelled or settled row
                ' keeps 0.
                If isCancelled = False AndAlso isSettled = False Then
                    balance = NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276360202))) - paidAmount
                End If
                ' A closed row moves its whole balance into closedAmount, so the 70 above becomes
                ' a closed amount of 70 with a balance of 0.
                If isClosed Then
                    closedAmount = balance
                    balance = 0
                End If
                Dim status As String
                ' The status branches are tried in order: closed, cancelled, settled, nothing
                ' paid, positive balance, then no balance left; with 30 of 100 paid the row takes
                ' the positive balance branch, and with 100 paid it gets the same status as a
                ' settled row.
                If isClosed Then
                    status = StringResources.GetCachedString(1276824951)
                ElseIf isCancelled Then
                    status = StringResources.GetCachedString(1276360221)
                ElseIf isSettled Then
                    status = StringResources.GetCachedString(1276360308)
                ElseIf paidAmount <= 0 Then
                    status = StringResources.GetCachedString(1276824889)
                ElseIf balance > 0 Then
                    status = StringResources.GetCachedString(1276921549)
                ElseIf balance <= 0 Then
                    status = StringResources.GetCachedString(1276360308)
                Else
                    status = StringResources.GetCachedString(1276824889)
                End If
                ' The status is written twice, once as Val of the status text and once as the text
                ' itself, next to closedAmount and balance formatted with ValExStr; the target row
                ' is picked by values read from the current row.
                AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276360267) & NORRARA.Numeros.Val(status) & StringResources.GetCachedString(1276360636) & status & StringResources.GetCachedString(1276360600) & NORRARA.Numeros.ValExStr(closedAmount, True) & StringResources.GetCachedString(1276360698) & NORRARA.Numeros.ValExStr(balance, True) & StringResources.GetCachedString(1277018682) & NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276647699))) & StringResources.GetCachedString(1276155457) & rs.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276885380) & StringResources.GetCachedString(1276360658) & NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276989734))), True, 0, False, String.Empty, String.Empty)
                rs.MoveNext()
            Loop
        End If
        rs = Nothing

        ' The second pass reads four flags per row, with the id filter dropped when recordId is
        ' -1, and derives a status from them.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276360482) & If(recordId = -1, String.Empty, StringResources.GetCachedString(1276359893) & recordId) & StringResources.GetCachedString(1276359736), rs, String.Empty, True, String.Empty, False) > 0 Then
            Do While rs.EOF = False
                Dim firstFlag As Boolean = NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276359804))) > 0
                Dim secondFlag As Boolean = NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276359763))) > 0
                Dim thirdFlag As Boolean = NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276360102))) > 0
                Dim fourthFlag As Boolean = NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276360116))) > 0
                Dim status As String
                ' In VB And binds tighter than Or, so this reads thirdFlag Or (firstFlag And
                ' secondFlag); the first and second flags set with the third clear take this
                ' branch, while the first flag alone takes the next one.
                If thirdFlag = True Or firstFlag = True And secondFlag = True Then
                    status = StringResources.GetCachedString(1276360072)
                ElseIf firstFlag = True And secondFlag = False And thirdFlag = False Then
                    status = StringResources.GetCachedString(1276360164)
                ElseIf fourthFlag = True And secondFlag = False And firstFlag = False And thirdFlag = False Then
                    status = StringResources.GetCachedString(1276122800)
                Else
                    status = StringResources.GetCachedString(1276888294)
                End If
                ' The flags are written back as 1 or 0 together with the chosen status, keyed by
                ' the row's numeric id.
                AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276360183) & status & StringResources.GetCachedString(1276359972) & If(secondFlag, 1, 0) & StringResources.GetCachedString(1276359937) & If(firstFlag, 1, 0) & StringResources.GetCachedString(1276359965) & If(thirdFlag, 1, 0) & StringResources.GetCachedString(1276360056) & If(fourthFlag, 1, 0) & StringResources.GetCachedString(1277018682) & NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1276647699))), True, 0, False, String.Empty, String.Empty)
                rs.MoveNext()
            Loop
        End If
        rs = Nothing

        AppSession.GetDatabase().GravarLogEventos = True
        Exit Sub
falha:
        ' On error the recordset is dropped and logging is switched back on, so the failed run
        ' leaves the database object logging again.
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)
        rs = Nothing
        AppSession.GetDatabase().GravarLogEventos = True
    End Sub

    ''' <summary>
    ''' Each id found for the escaped code and type is passed to RebuildEntryLog; with passFilter
    ''' false an empty code and type 0 are passed, which turns off RebuildEntryLog's type and code
    ''' filter for that id.
    ''' </summary>
    Public Shared Sub ProcessEntriesFor(ByVal code As String, ByVal typeId As Integer, ByVal passFilter As Boolean)
        Dim rs As NORRARA.Dados.Recordset = Nothing

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276360021) & Replace(code, "'", "''") & StringResources.GetCachedString(1276359398) & typeId, rs, String.Empty, True, String.Empty, False) > 0 Then
            Do While rs.EOF = False
                RebuildEntryLog(CInt(NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1277147857)))), If(passFilter, code, String.Empty), If(passFilter, typeId, 0))
                rs.MoveNext()
            Loop
        End If
        rs = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern filtered by level as well, calling ApplyPendingChanges for each id; with
    ''' passFilter false it passes an empty code and 0 for both type and level.
    ''' </summary>
    Public Shared Sub ProcessLevelEntries(ByVal code As String, ByVal typeId As Integer, ByVal level As Integer, ByVal passFilter As Boolean)
        Dim rs As NORRARA.Dados.Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276359423) & Replace(code, "'", "''") & StringResources.GetCachedString(1276359398) & typeId & StringResources.GetCachedString(1277071588) & level, rs, String.Empty, True, String.Empty, False) > 0 Then
            Do While rs.EOF = False
                ApplyPendingChanges(CInt(NORRARA.Numeros.Val(rs.Value(StringResources.GetCachedString(1277147857)))), If(passFilter, code, String.Empty), If(passFilter, typeId, 0), If(passFilter, level, 0))
                rs.MoveNext()
            Loop
        End If
        rs = Nothing
    End Sub

End Class
