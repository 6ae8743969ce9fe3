Imports NORRARA.Dados
Imports Microsoft.VisualBasic.CompilerServices

Partial Public NotInheritable Class InstallmentData
    ''' <summary>
    ''' Reads the session setting stored under a cached table and field name and casts it to
    ''' PaymentMode. Val reads only the leading numeric part and gives 0 when nothing parses, so an
    ''' empty or non-numeric setting becomes mode 0 instead of raising. For example, "2x" becomes 2.
    ''' </summary>
    Public Shared Function GetPaymentMode() As PaymentMode
        Return CType(CInt(Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276990361)))), PaymentMode)
    End Function

    ''' <summary>
    ''' Resolves the mode for one record. It starts from a session default, which is read from a
    ''' different cached field than GetPaymentMode uses. A positive recordId with a nonzero stored
    ''' value of its own overrides that default. For example, a session value of 1 with a record
    ''' value of 0 returns 1, and a record value of 3 returns 3.
    ''' </summary>
    Public Shared Function GetPaymentModeFor(recordId As Integer) As PaymentMode
        Dim cona As PaymentMode
        cona = CType(CInt(Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276990448)))), PaymentMode)
        ' Ids of zero or below skip the database read, so the session default is returned
        ' unchanged.
        If recordId > 0 Then
            Dim contb As PaymentMode
            contb = CType(CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277072523), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(recordId), False))), PaymentMode)
            ' A zero from the record, whether stored, missing or unparsable, means the record has
            ' no mode of its own, so the session default is kept.
            If contb <> 0 Then
                cona = contb
            End If
        End If
        Return cona
    End Function

    Public Shared Function GetConfiguredLimit() As Integer
        ' Returns 0 when the session value is absent or not numeric. CInt rounds the Double from
        ' Val to the nearest even integer on halves, so "2.5" gives 2 and "3.5" gives 4.
        Return CInt(Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276990410))))
    End Function

    Public Shared Function GetConfiguredCount() As Integer
        ' Same parsing as GetConfiguredLimit, applied to another session field, so blanks give 0
        ' and fractions round half to even.
        Return CInt(Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276990255))))
    End Function

    Public Shared Function IsFlagOneEnabled() As Boolean
        ' The flag is on only when the parsed value equals exactly 1. Values such as "2", "yes" or
        ' an empty setting all read as False.
        Return Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1277072541))) = 1
    End Function

    Public Shared Function IsFlagTwoEnabled() As Boolean
        ' Same rule as IsFlagOneEnabled: only a numeric value of exactly 1 counts as enabled.
        Return Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1277072579))) = 1
    End Function

    Public Shared Function IsFlagThreeEnabled() As Boolean
        ' Same rule as the other flags, read from a third session field.
        Return Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1277072426))) = 1
    End Function

    Public Shared Function GetCurrentUserName() As String
        ' The raw field is trimmed first, so a value made only of blanks counts as empty and no
        ' prefix is added.
        Dim contvalor As String = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1277072389), False))
        Dim contatabela_personalizada As String
        ' A cached prefix is put in front of non-empty values only. Empty input is returned as-is,
        ' so callers can test the result for emptiness.
        If contvalor <> String.Empty Then
            contatabela_personalizada = StringResources.GetCachedString(1276644595) & contvalor
        Else
            contatabela_personalizada = contvalor
        End If
        Return contatabela_personalizada
    End Function

    Public Shared Function BuildCaption(firstPart As String, secondPart As String, number As Integer) As String
        ' The number comes first, then the trimmed firstPart, then the trimmed secondPart, each
        ' joined by its own cached separator. Surrounding blanks in the parts never reach the
        ' caption.
        Return StringResources.GetCachedString(1277005145) & CStr(number) & StringResources.GetCachedString(1277072491) & Trim(firstPart) & StringResources.GetCachedString(1277072496) & Trim(secondPart)
    End Function

    Public Shared Function GetApprovalStatus(code As String) As ApprovalStatus
        ' Assigning to the function name sets the default result. Any path that does not reach a
        ' matching Case returns None.
        GetApprovalStatus = ApprovalStatus.None
        Dim contrsTabela As Recordset = Nothing
        ' The query text is built by placing code between two cached fragments, so the code must
        ' already be in the form the query expects.
        Dim contsql As String = StringResources.GetCachedString(1277072505) & code & StringResources.GetCachedString(1276645316)
        Dim contsqlerro As String = String.Empty
        ' TBExecutaSql returns the row count. Only the first row's integer column is examined,
        ' even when several rows come back.
        If AppSession.GetDatabase().TBExecutaSql(contsql, contrsTabela, contsqlerro) > 0 Then
            ' Only the codes 80, 81 and 82 map to a status. Any other stored value leaves the
            ' result at None.
            Select Case contrsTabela.ValueInteger(StringResources.GetCachedString(1277028531))
                Case 80
                    GetApprovalStatus = ApprovalStatus.Approved
                Case 81
                    GetApprovalStatus = ApprovalStatus.Pending
                Case 82
                    GetApprovalStatus = ApprovalStatus.Restricted
            End Select
        End If
    End Function

    Public Shared Function GetSimpleStatus(code As String) As ApprovalStatus
        ' A blank or whitespace-only code returns None without touching the database.
        GetSimpleStatus = ApprovalStatus.None
        If Trim(code) <> String.Empty Then
            ' A stored value of 1 means Restricted. Every other value, including one that does not
            ' parse as a number, yields Approved, so a code with no matching row is reported as
            ' Approved.
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277003910), StringResources.GetCachedString(1276765666), StringResources.GetCachedString(1276648071) & code & StringResources.GetCachedString(1276645316), False)) = 1 Then
                GetSimpleStatus = ApprovalStatus.Restricted
            Else
                GetSimpleStatus = ApprovalStatus.Approved
            End If
        End If
    End Function

    Public Shared Function IsAllowedForMode(tableName As String, actionType As Integer) As Boolean
        ' Blank or whitespace table names are always allowed, and the mode check is skipped for
        ' them.
        If String.IsNullOrWhiteSpace(tableName) Then Return True
        ' Reads the table's type as an integer. Val makes a missing or non-numeric value 0, and 0
        ' is one of the types the mode rules below treat specially.
        Dim conteudo_tipo_tabela As Integer = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277022822), StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276688218) & tableName & StringResources.GetCachedString(1276645316), False)))
        Dim contmodo_tabela_configurado As PaymentMode = GetPaymentMode()
        ' Action types 81 and 82 override the configured mode with Editing, whatever the session
        ' says.
        If actionType = 81 OrElse actionType = 82 Then
            contmodo_tabela_configurado = PaymentMode.Editing
        End If
        ' Standard mode rejects table types 0 and 2. Editing mode accepts only 0 and 2. Any other
        ' mode allows everything. For example, type 1 passes under Standard, but fails under
        ' Editing, which includes a request with actionType 81.
        Select Case contmodo_tabela_configurado
            Case PaymentMode.Standard
                If conteudo_tipo_tabela = 0 OrElse conteudo_tipo_tabela = 2 Then Return False
            Case PaymentMode.Editing
                Select Case conteudo_tipo_tabela
                    ' The empty branch is intentional: types 0 and 2 fall through to the final
                    ' Return True.
                    Case 0, 2
                    Case Else
                        Return False
                End Select
        End Select
        Return True
    End Function

    Public Shared Function ValidateRecordName(parentId As Integer, isGroup As Boolean, recordName As String, referenceDate As Date, showMessages As Boolean, ByRef errorMessage As String) As Boolean
        ' The result's meaning depends on showMessages. In message mode, a rejection shows a box
        ' and returns False. In silent mode, a rejection returns True and, for most checks, sets
        ' errorMessage. Callers must read it with the same showMessages they passed.
        Dim falhao As Boolean = False
        ' The name is uppercased and trimmed, and each single quote is doubled, before it is
        ' spliced into the quoted conditions below. For example, " o'neil" becomes "O''NEIL".
        recordName = UCase(Trim(recordName)).Replace("'", "''")
        ' An empty name exits early without setting errorMessage. It returns False when a message
        ' is shown and True otherwise.
        If recordName = String.Empty Then
            If showMessages = True Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277072882), MsgBoxStyle.Information)
            Else
                falhao = True
            End If
            Return falhao
        End If
        ' Groups and non-groups are checked for duplicates in different tables, using the same
        ' parentId-plus-name condition shape.
        If isGroup = True Then
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276768803), StringResources.GetCachedString(1277072852) & parentId & StringResources.GetCachedString(1277072679) & recordName & StringResources.GetCachedString(1277072703), True, StringResources.GetCachedString(1276682617)) = True Then
                If showMessages = True Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277072663), MsgBoxStyle.Information)
                Else
                    errorMessage = StringResources.GetCachedString(1277072721)
                    falhao = True
                End If
                Return falhao
            End If
        Else
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276770383), StringResources.GetCachedString(1277072852) & parentId & StringResources.GetCachedString(1277072015) & recordName & StringResources.GetCachedString(1277072029), True, StringResources.GetCachedString(1276647699)) = True Then
                If showMessages = True Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277072123), MsgBoxStyle.Information)
                Else
                    errorMessage = StringResources.GetCachedString(1277071933)
                    falhao = True
                End If
                Return falhao
            Else
                ' Non-group names are also checked against the table the session settings are read
                ' from. This check never shows a message: it sets errorMessage and returns True
                ' even when showMessages is True.
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1277072852) & parentId & StringResources.GetCachedString(1277072015) & recordName & StringResources.GetCachedString(1277072029), True, StringResources.GetCachedString(1276682617)) = True Then
                    errorMessage = StringResources.GetCachedString(1277071933)
                    falhao = True
                    Return falhao
                End If
            End If
        End If
        ' This duplicate check applies to both groups and non-groups and looks only at the name,
        ' not the parent.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276770959), StringResources.GetCachedString(1277026663) & recordName & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) = True Then
            If showMessages = True Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277071939), MsgBoxStyle.Information)
            Else
                errorMessage = StringResources.GetCachedString(1277071939)
                falhao = True
            End If
            Return falhao
        End If
        ' Reads a date-like field from a row whose name matches either of two columns. The name
        ' appears twice in the condition for that reason.
        Dim contdata_controle As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277026346), StringResources.GetCachedString(1276771895), StringResources.GetCachedString(1277072311) & recordName & StringResources.GetCachedString(1277072266) & recordName & StringResources.GetCachedString(1276645316), False)
        ' IsDate guards both CDate calls. Dates at or before 1/1/1753 count as unset, the same
        ' sentinel BuildInstallmentSchedule uses. Only a real date strictly earlier than
        ' referenceDate triggers the message, and the function then returns False.
        If IsDate(contdata_controle) AndAlso (CDate(contdata_controle) > #1/1/1753# And CDate(contdata_controle) < referenceDate) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277072355), MsgBoxStyle.Information)
        Else
            ' Reaching here means no blocking date was found, so the function returns True in both
            ' modes. In silent mode that is the same value the early rejections return.
            falhao = True
        End If
        Return falhao
    End Function

    ''' <summary>
    ''' Finds the candidate rows, then picks one of three paths. With no candidates it returns 0.
    ''' With exactly one, it returns that row's id. With several, it asks the user to pick, and a
    ''' cancelled choice returns -1 so callers can tell it from "nothing found".
    ''' </summary>
    Public Shared Function GetOrSelectRecordId(tableName As String, filterId As Integer, includeAll As Boolean) As Integer
        Dim contadicionar_em_manutencao As Recordset = Nothing
        Dim contadicionar As Recordset = Nothing
        ' When includeAll is False, a cached extra condition narrows the candidates. The same
        ' condition is reused in the follow-up queries so they see the same rows.
        Dim contsqlcond As String = If(includeAll = True, String.Empty, StringResources.GetCachedString(1277072327))
        Dim contlimite_registros_retornar As Integer = 0
        ' A filterId of zero or below adds no id condition. The count returned here decides which
        ' branch runs below.
        Dim contcount As Integer = AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277072142) & tableName & StringResources.GetCachedString(1276645316) & contsqlcond & If(filterId <= 0, String.Empty, StringResources.GetCachedString(1277052218) & CStr(filterId)) & StringResources.GetCachedString(1277072212), contadicionar_em_manutencao, , False)
        If contcount = 1 Then
            ' The single candidate's key, read from the first query, is passed through Val and
            ' CStr so that only its numeric form goes into the second query, which yields the id
            ' returned.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277071542) & tableName & StringResources.GetCachedString(1276645316) & contsqlcond & StringResources.GetCachedString(1277071588) & CStr(Val(contadicionar_em_manutencao.Value(StringResources.GetCachedString(1276829666)))) & StringResources.GetCachedString(1277071615), contadicionar) > 0 Then
                contlimite_registros_retornar = CInt(Val(contadicionar.Value(StringResources.GetCachedString(1276647699))))
            End If
        ElseIf contcount > 1 Then
            Dim contlista As New List(Of String)
            Do While Not contadicionar_em_manutencao.EOF
                ' Each choice line starts with the row's numeric key, followed by a cached
                ' separator and a name looked up by that key. Val on the chosen line then recovers
                ' the key at the start.
                contlista.Add(CStr(Val(contadicionar_em_manutencao.Value(StringResources.GetCachedString(1276829666)))) & StringResources.GetCachedString(1276641789) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(contadicionar_em_manutencao.Value(StringResources.GetCachedString(1276829666)))), False))
                contadicionar_em_manutencao.MoveNext()
            Loop
            Dim contlinha_escolhida As String = String.Empty
            ' EscolherItem shows the list and returns True with the chosen line in
            ' contlinha_escolhida. A False result is treated as a cancel.
            If NORRARA.Visual.Forms.EscolherItem(StringResources.GetCachedString(1277071579), StringResources.GetCachedString(1277071412), contlista.ToArray, contlinha_escolhida) Then
                ' Val(contlinha_escolhida) reads the leading number of the chosen line, which is
                ' the key placed there when the list was built.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277071542) & tableName & StringResources.GetCachedString(1276885380) & contsqlcond & StringResources.GetCachedString(1277071588) & CStr(Val(contlinha_escolhida)) & StringResources.GetCachedString(1277071615), contadicionar) > 0 Then
                    contlimite_registros_retornar = CInt(Val(contadicionar.Value(StringResources.GetCachedString(1276647699))))
                End If
            Else
                ' -1 marks a user cancel, which differs from the 0 returned when no rows match.
                contlimite_registros_retornar = -1
            End If
        End If
        ' Both recordsets are released before returning. Nothing else is closed explicitly.
        contadicionar_em_manutencao = Nothing
        contadicionar = Nothing
        Return contlimite_registros_retornar
    End Function

    Public Shared Function LookupIdByCode(parentId As Integer, code As String, exactMatch As Boolean) As Integer
        Dim contcondicao As String
        ' exactMatch chooses between two cached condition prefixes wrapped around code. The
        ' closing fragment is the same in both cases.
        If exactMatch = True Then
            contcondicao = StringResources.GetCachedString(1277071782) & code & StringResources.GetCachedString(1276885380)
        Else
            contcondicao = StringResources.GetCachedString(1277005214) & code & StringResources.GetCachedString(1276885380)
        End If
        Dim contadicionar As Recordset = Nothing
        Dim contlimite_registros_retornar As Integer = 0
        ' Only the first returned row's integer column is used. With no rows the function returns
        ' 0.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277071744) & CStr(parentId) & contcondicao & StringResources.GetCachedString(1277071870), contadicionar) > 0 Then
            contlimite_registros_retornar = contadicionar.ValueInteger(StringResources.GetCachedString(1276650624))
        End If
        contadicionar = Nothing
        Return contlimite_registros_retornar
    End Function

    ''' <summary>
    ''' Works like GetOrSelectRecordId, with an optional filterValue condition. The result is
    ''' assigned to the function name: 0 when nothing matches, -1 when the user cancels the choice,
    ''' otherwise the selected id.
    ''' </summary>
    Public Shared Function SelectRecordId(tableName As String, includeAll As Boolean, filterValue As String, filterId As Integer) As Integer
        SelectRecordId = 0
        Dim contadicionar_em_manutencao As Recordset = Nothing
        Dim contadicionar As Recordset = Nothing
        ' An empty string when includeAll is True, otherwise a cached restricting condition that
        ' every query below repeats.
        Dim contsqlcond As String = If(includeAll = True, String.Empty, StringResources.GetCachedString(1277072327))
        ' A blank filterValue adds no value condition, and a filterId of zero or below adds no id
        ' condition. The row count decides between a direct fetch and a user choice.
        Dim contcount As Integer = AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277071834) & tableName & StringResources.GetCachedString(1276645316) & contsqlcond _
            & If(Trim(filterValue) = String.Empty, String.Empty, StringResources.GetCachedString(1277071723) & filterValue & StringResources.GetCachedString(1276645316)) _
            & If(filterId <= 0, String.Empty, StringResources.GetCachedString(1277052218) & CStr(filterId)) & StringResources.GetCachedString(1277072212), contadicionar_em_manutencao, , False)
        If contcount = 1 Then
            ' The filterValue condition is repeated here so the fetch stays within the counted
            ' rows. The single candidate's numeric key selects the row whose id is returned.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277071680) & tableName & StringResources.GetCachedString(1276645316) & contsqlcond & If(Trim(filterValue) = String.Empty, String.Empty, StringResources.GetCachedString(1277071723) & filterValue & StringResources.GetCachedString(1276645316)) & StringResources.GetCachedString(1277071588) & CStr(Val(contadicionar_em_manutencao.Value(StringResources.GetCachedString(1276829666)))) & StringResources.GetCachedString(1277071615), contadicionar) > 0 Then
                SelectRecordId = CInt(Val(contadicionar.Value(StringResources.GetCachedString(1276647699))))
            End If
        ElseIf contcount > 1 Then
            Dim contlista As New List(Of String)
            ' Builds one choice line per candidate. Each line begins with the numeric key, so Val
            ' can recover it from whatever the user picks.
            Do While Not contadicionar_em_manutencao.EOF
                contlista.Add(CStr(Val(contadicionar_em_manutencao.Value(StringResources.GetCachedString(1276829666)))) & StringResources.GetCachedString(1276641789) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(contadicionar_em_manutencao.Value(StringResources.GetCachedString(1276829666)))), False))
                contadicionar_em_manutencao.MoveNext()
            Loop
            Dim contlinhaescolhida As String = String.Empty
            ' Uses the same chooser as GetOrSelectRecordId, with a different cached prompt. False
            ' means the user backed out.
            If NORRARA.Visual.Forms.EscolherItem(StringResources.GetCachedString(1277071579), StringResources.GetCachedString(1277075129), contlista.ToArray, contlinhaescolhida) Then
                ' Re-runs the restricted fetch using the key read by Val from the start of the
                ' chosen line.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277071680) & tableName & StringResources.GetCachedString(1276645316) & contsqlcond & If(Trim(filterValue) = String.Empty, String.Empty, StringResources.GetCachedString(1277071723) & filterValue & StringResources.GetCachedString(1276645316)) & StringResources.GetCachedString(1277071588) & CStr(Val(contlinhaescolhida)) & StringResources.GetCachedString(1277071615), contadicionar) > 0 Then
                    SelectRecordId = CInt(Val(contadicionar.Value(StringResources.GetCachedString(1276647699))))
                End If
            Else
                ' A cancelled choice is reported as -1, and no rows is reported as 0.
                SelectRecordId = -1
            End If
        End If
        contadicionar_em_manutencao = Nothing
        contadicionar = Nothing
    End Function

    Public Shared Function FindUnusedEntry(parentId As Integer, code As String, ByRef entryId As Integer, ByRef lineNumber As Integer) As Boolean
        Dim contadicionar As Recordset = Nothing
        ' Both ByRef outputs and the result are reset first, so callers see 0, 0 and False
        ' whenever no unused entry is found.
        entryId = 0
        lineNumber = 0
        FindUnusedEntry = False
        ' parentId appears twice in the query, each time within its own cached fragment, along
        ' with the code.
        Dim contcode As String = StringResources.GetCachedString(1277074997) & CStr(parentId) & StringResources.GetCachedString(1277075356) & CStr(parentId) & StringResources.GetCachedString(1277075280) & code & StringResources.GetCachedString(1277075294)
        If AppSession.GetDatabase().TBExecutaSql(contcode, contadicionar) > 0 Then
            Do While Not contadicionar.EOF
                ' For each candidate, a value is looked up in another table using the row's id,
                ' another column and its line number. A value that is zero or does not parse marks
                ' the entry as unused.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) & CStr(Val(contadicionar.Value(StringResources.GetCachedString(1276647699)))) & StringResources.GetCachedString(1276857679) & contadicionar.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1277074578) & Val(contadicionar.Value(StringResources.GetCachedString(1276989734))), False)) = 0 Then
                    FindUnusedEntry = True
                    entryId = CInt(Val(contadicionar.Value(StringResources.GetCachedString(1276647699))))
                    lineNumber = CInt(Val(contadicionar.Value(StringResources.GetCachedString(1276989734))))
                    ' Stops at the first unused entry in query order, leaving entryId and
                    ' lineNumber set from that row.
                    Exit Do
                Else
                    ' The cursor advances only in the used case, because the unused case leaves
                    ' the loop.
                    contadicionar.MoveNext()
                End If
            Loop
        End If
        contadicionar = Nothing
    End Function

    ''' <summary>
    ''' Returns 18 fixed labels in a set order. The first entry is the fallback that
    ''' FindLabelForNumber returns when no label matches.
    ''' </summary>
    Public Shared Function GetFullFieldNames() As List(Of String)
        ' FindLabelForNumber matches entries by the number Val reads from their start, so each
        ' entry is expected to begin with its numeric code.
        Dim contresultado As New List(Of String)
        contresultado.Add(StringResources.GetCachedString(1277074589))
        contresultado.Add(StringResources.GetCachedString(1277074680))
        contresultado.Add(StringResources.GetCachedString(1277074639))
        contresultado.Add(StringResources.GetCachedString(1277074433))
        contresultado.Add(StringResources.GetCachedString(1277074542))
        contresultado.Add(StringResources.GetCachedString(1277074513))
        contresultado.Add(StringResources.GetCachedString(1277074879))
        contresultado.Add(StringResources.GetCachedString(1277074922))
        contresultado.Add(StringResources.GetCachedString(1277074902))
        contresultado.Add(StringResources.GetCachedString(1277074694))
        contresultado.Add(StringResources.GetCachedString(1277074801))
        contresultado.Add(StringResources.GetCachedString(1277074081))
        contresultado.Add(StringResources.GetCachedString(1277074065))
        contresultado.Add(StringResources.GetCachedString(1277074169))
        contresultado.Add(StringResources.GetCachedString(1277073959))
        contresultado.Add(StringResources.GetCachedString(1277073972))
        contresultado.Add(StringResources.GetCachedString(1277073925))
        contresultado.Add(StringResources.GetCachedString(1277074022))
        Return contresultado
    End Function

    ''' <summary>
    ''' Returns 9 labels. The first two are the same as in the full and extended lists, and the
    ''' first entry is again the fallback.
    ''' </summary>
    Public Shared Function GetShortFieldNames() As List(Of String)
        Dim contresultado As New List(Of String)
        contresultado.Add(StringResources.GetCachedString(1277074589))
        contresultado.Add(StringResources.GetCachedString(1277074680))
        contresultado.Add(StringResources.GetCachedString(1277073984))
        contresultado.Add(StringResources.GetCachedString(1277074344))
        contresultado.Add(StringResources.GetCachedString(1277074308))
        contresultado.Add(StringResources.GetCachedString(1277074410))
        contresultado.Add(StringResources.GetCachedString(1277073959))
        contresultado.Add(StringResources.GetCachedString(1277074395))
        contresultado.Add(StringResources.GetCachedString(1277073925))
        Return contresultado
    End Function

    ''' <summary>
    ''' Returns 20 labels, used by FindExtendedLabel. The order matters because the first entry is
    ''' returned when no number matches.
    ''' </summary>
    Public Shared Function GetExtendedFieldNames() As List(Of String)
        Dim contresultado As New List(Of String)
        contresultado.Add(StringResources.GetCachedString(1277074589))
        contresultado.Add(StringResources.GetCachedString(1277074680))
        contresultado.Add(StringResources.GetCachedString(1277074223))
        contresultado.Add(StringResources.GetCachedString(1277074433))
        contresultado.Add(StringResources.GetCachedString(1277074542))
        contresultado.Add(StringResources.GetCachedString(1277074513))
        contresultado.Add(StringResources.GetCachedString(1277074879))
        contresultado.Add(StringResources.GetCachedString(1277074922))
        contresultado.Add(StringResources.GetCachedString(1277074902))
        contresultado.Add(StringResources.GetCachedString(1277074694))
        contresultado.Add(StringResources.GetCachedString(1277074801))
        contresultado.Add(StringResources.GetCachedString(1277074081))
        contresultado.Add(StringResources.GetCachedString(1277074065))
        contresultado.Add(StringResources.GetCachedString(1277074169))
        contresultado.Add(StringResources.GetCachedString(1277074201))
        contresultado.Add(StringResources.GetCachedString(1277074252))
        contresultado.Add(StringResources.GetCachedString(1277073580))
        contresultado.Add(StringResources.GetCachedString(1277073549))
        contresultado.Add(StringResources.GetCachedString(1277073645))
        contresultado.Add(StringResources.GetCachedString(1277074022))
        Return contresultado
    End Function

    ''' <summary>
    ''' Returns the first extended label whose leading number equals number. For example, a number
    ''' that no label starts with returns the list's first entry, and an empty list would return an
    ''' empty string.
    ''' </summary>
    Public Shared Function FindExtendedLabel(number As Integer) As String
        Dim contresultado As String
        Dim contlista As List(Of String) = GetExtendedFieldNames()
        For Each contitem As String In contlista
            ' Val reads the leading digits of the label and CInt turns them into an integer. A
            ' label without a leading number compares as 0.
            If CInt(Val(contitem)) = number Then
                contresultado = contitem
                Return contresultado
            End If
        Next
        If contlista.Count > 0 Then
            contresultado = contlista.Item(0)
        Else
            contresultado = String.Empty
        End If
        Return contresultado
    End Function

    ''' <summary>
    ''' Same lookup as FindExtendedLabel, but chooses between the short and full lists. An unmatched
    ''' number returns the chosen list's first entry, not an empty string.
    ''' </summary>
    Public Shared Function FindLabelForNumber(number As Integer, useShortList As Boolean) As String
        Dim contresultado As String
        Dim contlista As List(Of String) = Nothing
        If useShortList = True Then
            contlista = GetShortFieldNames()
        Else
            contlista = GetFullFieldNames()
        End If
        For Each contitem As String In contlista
            If CInt(Val(contitem)) = number Then
                contresultado = contitem
                Return contresultado
            End If
        Next
        If contlista.Count > 0 Then
            contresultado = contlista.Item(0)
        Else
            contresultado = String.Empty
        End If
        Return contresultado
    End Function

    Public Shared Function LookupNameAndId(parentId As Integer, fieldName As String, ByRef codeName As String) As Integer
        Dim contadicionar As Recordset = Nothing
        Dim contretorno As Integer = 0
        ' codeName is cleared first, so it is empty whenever the function returns 0.
        codeName = String.Empty
        ' The field name is trimmed and lowercased before it is placed in the query, so lookups
        ' ignore case and surrounding blanks on the caller's side.
        Dim contcodigonome As String = StringResources.GetCachedString(1277073616) & CStr(parentId) & StringResources.GetCachedString(1277073430) & LCase(Trim(fieldName)) & StringResources.GetCachedString(1276645316)
        If AppSession.GetDatabase().TBExecutaSql(contcodigonome, contadicionar) > 0 Then
            ' The found id is accepted only when a related value read for it is at most 1. Zero, a
            ' missing value and 1 pass, while 2 or more reject the row and leave the result at 0.
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & CStr(Val(contadicionar.Value(StringResources.GetCachedString(1276647699)))), False)) <= 1 Then
                ' Reads the code name for the accepted id, trimmed and uppercased.
                codeName = UCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277010426), StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & CStr(Val(contadicionar.Value(StringResources.GetCachedString(1276647699)))), False)))
                contretorno = CInt(Val(contadicionar.Value(StringResources.GetCachedString(1276647699))))
            End If
        End If
        contadicionar = Nothing
        Return contretorno
    End Function

    Public Shared Function SaveConvertedDimensions(recordId As Integer) As Boolean
        Dim contadicionar As Recordset = Nothing
        ' Returns False at once when the record cannot be loaded, so no write happens.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277073529) & CStr(recordId), contadicionar) <= 0 Then Return False
        Dim contendereco, contnumero, contfracao As String
        contendereco = String.Empty
        contnumero = String.Empty
        contfracao = String.Empty
        ' Late-binds to a member of the VB Strings module, whose name is a cached string, and
        ' passes it the column value. The result is treated as a string.
        contendereco = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276840543), New Object() {contadicionar.Value(StringResources.GetCachedString(1277004799))}, Nothing, Nothing, Nothing))
        If contendereco.Length > 0 Then
            ' Marker-at-start with a separator present: the text is split on the separator, the
            ' digits of the first piece become the number and the digits of the second piece
            ' become the remaining text.
            If contendereco.StartsWith(StringResources.GetCachedString(1276679318)) AndAlso contendereco.Contains(StringResources.GetCachedString(1276641573)) Then
                Dim contvetor() As String = Split(contendereco, StringResources.GetCachedString(1276641573), , CompareMethod.Text)
                ' ReDim Preserve to index 1 keeps exactly two slots and drops any pieces after the
                ' second, so contvetor(1) can be read without a bounds error.
                ReDim Preserve contvetor(1)
                contnumero = NORRARA.Formatacao.So_Numeros(Trim(contvetor(0)))
                contendereco = NORRARA.Formatacao.So_Numeros(Trim(contvetor(1)))
            ElseIf contendereco.StartsWith(StringResources.GetCachedString(1276679318)) AndAlso contendereco.Contains(StringResources.GetCachedString(1276679302)) = False Then
                contnumero = NORRARA.Formatacao.So_Numeros(contendereco)
                contendereco = String.Empty
            ElseIf contendereco.StartsWith(StringResources.GetCachedString(1276679302)) AndAlso contendereco.Contains(StringResources.GetCachedString(1276679318)) = False Then
                contnumero = String.Empty
                contendereco = NORRARA.Formatacao.So_Numeros(contendereco)
            ElseIf contendereco.Contains(StringResources.GetCachedString(1276679318)) Then
                Dim contvetor() As String = Split(contendereco, StringResources.GetCachedString(1276679318), , CompareMethod.Text)
                ' Makes sure a second slot exists even if the marker sits at the very end of the
                ' text.
                ReDim Preserve contvetor(1)
                contendereco = Trim(contvetor(0))
                contnumero = Trim(contvetor(1))
            End If
        End If

        ' The numeric column is passed through ConverteMMEmPolegadas and then
        ' ConvertePolegadasEmFracao. One cached substring of the result is then replaced by
        ' another before saving.
        contfracao = NORRARA.Conversoes.ConvertePolegadasEmFracao(NORRARA.Conversoes.ConverteMMEmPolegadas(contadicionar.ValueDouble(StringResources.GetCachedString(1277019314))))
        contfracao = contfracao.Replace(StringResources.GetCachedString(1276679220), StringResources.GetCachedString(1277073849))
        ' The column names and values are parallel arrays in the order number, text, fraction.
        ' They must stay aligned if a field is added. The function returns whatever
        ' TBGravaRegistro reports.
        Return AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276653497), New String() {StringResources.GetCachedString(1277003830), StringResources.GetCachedString(1277003801), StringResources.GetCachedString(1277058941)}, New String() {contnumero, contendereco, contfracao}, StringResources.GetCachedString(1276823411) & CStr(recordId), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False)
    End Function

    Public Shared Function GetFieldValueByCode(code As String, parentId As Integer) As String
        Dim contadicionar As Recordset = Nothing
        Dim contcodigonome As String = String.Empty
        ' Two steps: the query finds an integer id for the parent and code, and that id then
        ' selects which row's field is read. With no match the result is an empty string.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277073798) & CStr(parentId) & StringResources.GetCachedString(1277073865) & code & StringResources.GetCachedString(1277073887), contadicionar) > 0 Then
            contcodigonome = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277010426), StringResources.GetCachedString(1276646869), StringResources.GetCachedString(1277011569) & CStr(contadicionar.ValueInteger(StringResources.GetCachedString(1277073684))), False)
        End If
        Return contcodigonome
    End Function

    Public Shared Function GetFieldStringByKey(key As String, parentId As Integer) As String
        Dim contadicionar As Recordset = Nothing
        Dim contdescricao As String = String.Empty
        ' A single query for the parent and key. The string column of the first row is returned,
        ' or an empty string when nothing matches.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277073767) & CStr(parentId) & StringResources.GetCachedString(1277005214) & key & StringResources.GetCachedString(1277077168), contadicionar) > 0 Then contdescricao = contadicionar.ValueStr(StringResources.GetCachedString(1277077245))
        Return contdescricao
    End Function

    Public Shared Function BuildInstallmentSchedule(tableName As String, tableCode As Integer, showMessages As Boolean, forceMonthly As Boolean, forcePriorYears As Boolean, Optional referenceDate As Date = #1/1/1753#, Optional recordId As Integer = 0) As LookupKey()
        ' Returns at most one LookupKey. There are three ways to produce it: a plan code from the
        ' plan rules, a code taken from a table of values, or a code the user picks through a
        ' dialog. The array is empty when all of them fail.
        tableName = Trim(tableName)
        Dim contresultado As New List(Of LookupKey)
        ' Without a record id, the id is resolved through SelectRecordId. That may prompt the user
        ' and can yield 0 or -1, and either then fails the load below.
        If recordId <= 0 Then recordId = SelectRecordId(tableName, False, String.Empty, tableCode)
        Dim conttabelas As Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277018317) & CStr(recordId), conttabelas) > 0 Then
            ' A zero tableCode or a blank tableName is filled in from the loaded record, so
            ' callers may pass either one empty.
            If tableCode = 0 Then tableCode = conttabelas.ValueInteger(StringResources.GetCachedString(1276893498))
            If String.IsNullOrWhiteSpace(tableName) Then tableName = conttabelas.ValueStr(StringResources.GetCachedString(1277077196))
            Dim contmatricula As Recordset = Nothing
            Dim contexistemes As Boolean = False, contexisteanos_anterior As Boolean = False
            Dim contsqlcond_plano As String = String.Empty
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277077026) & CStr(recordId), contmatricula) > 0 Then
                ' The default referenceDate, the 1/1/1753 sentinel, becomes the last day of the
                ' current month.
                If referenceDate <= #1/1/1753# Then referenceDate = New Date(Year(Today), Month(Today), NORRARA.DataHora.RetornaUltimoDiaMes(Today))
                Dim contdata_limite As Date
                ' When the duration column holds 6, it is read as months. Any other value is read
                ' as years. For example, 6 added to a start in January gives a limit in July, and
                ' 2 gives the same day two years later.
                If contmatricula.ValueInteger(StringResources.GetCachedString(1277009986)) = 6 Then
                    contdata_limite = DateAdd(DateInterval.Month, contmatricula.ValueInteger(StringResources.GetCachedString(1277009986)), contmatricula.ValueDate(StringResources.GetCachedString(1277010002)))
                Else
                    contdata_limite = DateAdd(DateInterval.Year, contmatricula.ValueInteger(StringResources.GetCachedString(1277009986)), contmatricula.ValueDate(StringResources.GetCachedString(1277010002)))
                End If
                ' The prior-years flag needs a real date no more than one calendar month after
                ' referenceDate. DateDiff counts month boundaries, so a date in the same month
                ' gives 0, the next month gives 1, and both are True. Two months later gives 2 and
                ' is False, while an earlier date gives a negative count and is True.
                contexisteanos_anterior = contmatricula.ValueDate(StringResources.GetCachedString(1277077106)) > #1/1/1753# AndAlso Not DateDiff(DateInterval.Month, referenceDate, contmatricula.ValueDate(StringResources.GetCachedString(1277077106))) > 1
                ' The monthly flag applies the same one-month rule to the computed limit date.
                contexistemes = contdata_limite > #1/1/1753# AndAlso Not DateDiff(DateInterval.Month, referenceDate, contdata_limite) > 1
                contsqlcond_plano = contmatricula.ValueStr(StringResources.GetCachedString(1276895543))
            End If
            contmatricula = Nothing
            ' The force parameters can only turn the flags on. They never clear a flag already
            ' derived from the data.
            If forceMonthly = True Then contexistemes = True
            If forcePriorYears = True Then contexisteanos_anterior = True
            Dim contcodigoretorno As String = String.Empty
            Dim contplanos As Recordset = Nothing
            ' The plan query is narrowed by the condition text read from the second record. That
            ' text stays empty when that record is missing.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277077056) & contsqlcond_plano & StringResources.GetCachedString(1277077395), contplanos) > 0 Then
                Dim contcodigoplano_mesesano As String = String.Empty
                Dim contcodigoplano_anosanteriores As String = String.Empty
                Do Until contplanos.EOF
                    ' A plan wins outright when both of its flag columns equal 1 exactly when the
                    ' matching computed flag is True. For example, with monthly True and prior
                    ' False, a row with monthly 1 and prior 0 is chosen and rows with prior 1 are
                    ' skipped.
                    If contexistemes = (contplanos.ValueInteger(StringResources.GetCachedString(1277077503)) = 1) AndAlso contexisteanos_anterior = (contplanos.ValueInteger(StringResources.GetCachedString(1277077449)) = 1) Then
                        contcodigoretorno = contplanos.ValueStr(StringResources.GetCachedString(1277077467))
                        Exit Do
                    End If
                    ' While scanning, the first plan with the monthly column set and the first
                    ' with the prior column set are remembered as fallbacks. Only the first of
                    ' each counts.
                    If contplanos.ValueInteger(StringResources.GetCachedString(1277077503)) = 1 AndAlso contcodigoplano_mesesano.Length = 0 Then
                        contcodigoplano_mesesano = contplanos.ValueStr(StringResources.GetCachedString(1277077467))
                    End If
                    If contplanos.ValueInteger(StringResources.GetCachedString(1277077449)) = 1 AndAlso contcodigoplano_anosanteriores.Length = 0 Then
                        contcodigoplano_anosanteriores = contplanos.ValueStr(StringResources.GetCachedString(1277077467))
                    End If
                    contplanos.MoveNext()
                Loop
                If contcodigoretorno.Length = 0 Then
                    ' With no exact match, the prior-years fallback is used when that flag is on
                    ' and such a plan exists. Otherwise the monthly fallback is used, even when
                    ' the monthly flag is off, and it may be empty.
                    If contexisteanos_anterior AndAlso contcodigoplano_anosanteriores.Length > 0 Then
                        contcodigoretorno = contcodigoplano_anosanteriores
                    Else
                        contcodigoretorno = contcodigoplano_mesesano
                    End If
                End If
            End If
            contplanos = Nothing
            ' A plan code short-circuits everything else and returns a single key paired with the
            ' resolved record id.
            If contcodigoretorno.Length > 0 Then
                contresultado.Add(New LookupKey With {.Id = recordId, .Label = contcodigoretorno})
                Return contresultado.ToArray
            Else
                Dim contvaloresretornar As Recordset = Nothing
                ' The value table is searched by tableCode and tableName, which may have come from
                ' the record at the earlier step.
                Dim contsqlvaloresretornar As String = StringResources.GetCachedString(1277077285) & CStr(tableCode) & StringResources.GetCachedString(1277076579) & tableName & StringResources.GetCachedString(1277076942)
                Dim contcodigoretorno1 As String = Nothing
                If AppSession.GetDatabase().TBExecutaSql(contsqlvaloresretornar, contvaloresretornar) > 0 Then
                    ' Starts with the first row's code, so it is returned when no row matches the
                    ' type rules below.
                    contcodigoretorno1 = CStr(contvaloresretornar.Value(StringResources.GetCachedString(1276684478)))
                    Do Until contvaloresretornar.EOF
                        If contexisteanos_anterior Then
                            ' Type 1 needs both flags, type 2 needs only the prior-years flag and
                            ' type 3 needs only the monthly flag. The first row in query order
                            ' that qualifies ends the search.
                            If contexistemes AndAlso contvaloresretornar.ValueInteger(StringResources.GetCachedString(1276895543)) = 1 Then
                                contcodigoretorno1 = CStr(contvaloresretornar.Value(StringResources.GetCachedString(1276684478)))
                                Exit Do
                            End If
                        End If
                        If contexisteanos_anterior AndAlso contvaloresretornar.ValueInteger(StringResources.GetCachedString(1276895543)) = 2 Then
                            contcodigoretorno1 = CStr(contvaloresretornar.Value(StringResources.GetCachedString(1276684478)))
                            Exit Do
                        End If
                        If contexistemes AndAlso contvaloresretornar.ValueInteger(StringResources.GetCachedString(1276895543)) = 3 Then
                            contcodigoretorno1 = CStr(contvaloresretornar.Value(StringResources.GetCachedString(1276684478)))
                            Exit Do
                        End If
                        contvaloresretornar.MoveNext()
                    Loop
                    contresultado.Add(New LookupKey With {.Id = recordId, .Label = contcodigoretorno1})
                ElseIf showMessages Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277076158), MsgBoxStyle.Exclamation)
                    Dim contitensbuscar As Recordset = Nothing
                    Dim contitemselecionado As NORRARA.Visual.ItemText
                    Dim contcontinua As Boolean = True
                    Do Until contcontinua = False
                        contitemselecionado = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                        ' ShowLookupDialog returns False when the user gives up, which ends the
                        ' loop with no result.
                        contcontinua = FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), contitemselecionado, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
                        If contcontinua = False Then Exit Do
                        contitensbuscar = Nothing
                        Dim contsql As String = StringResources.GetCachedString(1277075989) & contitemselecionado.Text & StringResources.GetCachedString(1276645316)
                        ' A selection that matches no row also ends the loop silently, without the
                        ' retry message.
                        If AppSession.GetDatabase().TBExecutaSql(contsql, contitensbuscar) <= 0 Then Exit Do
                        Dim contmensagem_valida As Boolean = False
                        Dim contmensagem_obsoleto As Boolean = False
                        Dim contsqlcodigomensagem As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277076386), StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & CStr(Val(contitensbuscar.Value(StringResources.GetCachedString(1276685207)))), False)
                        ' A stored status of 80 or 82 is accepted. Code 81 is listed with an empty
                        ' branch, so like every other value it is rejected and the user is asked
                        ' again.
                        Select Case Val(contsqlcodigomensagem)
                            Case 80
                                contmensagem_valida = True
                            Case 81
                            Case 82
                                contmensagem_obsoleto = True
                        End Select
                        If contmensagem_valida OrElse contmensagem_obsoleto Then
                            ' The accepted item's code is paired with the resolved record id, and
                            ' the loop stops.
                            contresultado.Add(New LookupKey With {.Id = recordId, .Label = CStr(contitensbuscar.Value(StringResources.GetCachedString(1276684478)))})
                            Exit Do
                        End If
                        ' Reached only for a rejected status. After the warning, the dialog opens
                        ' again.
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277076396), MsgBoxStyle.Exclamation)
                    Loop
                    contitemselecionado = Nothing
                    contitensbuscar = Nothing
                End If
                contvaloresretornar = Nothing
            End If
        Else
            ' When the record cannot be loaded, the warning includes a middle fragment only if
            ' tableCode is nonzero. Without messages the failure shows only as an empty array.
            If showMessages Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277076381) & If(tableCode = 0, String.Empty, StringResources.GetCachedString(1277076283)) & StringResources.GetCachedString(1277076323), MsgBoxStyle.Exclamation)
        End If
        conttabelas = Nothing
        Return contresultado.ToArray
    End Function

    Public Shared Function GetMaxSequenceNumber() As Long
        Dim contregistro As Recordset = Nothing
        Dim contmaximo As Long = 0
        ' The maximum arrives as a Double and CLng rounds it. With no rows the result is 0.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277075682), contregistro) > 0 Then contmaximo = CLng(contregistro.ValueDouble(StringResources.GetCachedString(1277075477)))
        contregistro = Nothing
        Return contmaximo
    End Function

    Public Shared Function GetConfiguredMonths() As Integer
        ' Parses the months setting the same way as the other numeric session getters, with 0 when
        ' it is absent.
        Return CInt(Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276990393))))
    End Function

    Public Shared Function ReadRecordField(tableName As String) As String
        ' Reads another column of the same table row that IsAllowedForMode uses for the table
        ' type, and returns it unparsed.
        Return AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277075559), StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276688218) & tableName & StringResources.GetCachedString(1276645316), False)
    End Function

    Public Shared Function RecordExists(code As String) As Boolean
        ' Passes the code into the cached condition and returns the existence check's Boolean
        ' directly.
        Return AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646888), StringResources.GetCachedString(1277075578) & code & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617))
    End Function

    Public Shared Function ReadCodeAndAmount(code As String, ByRef amount As Double) As String
        Dim contcodigonome As String = String.Empty
        Dim contmoeda As Recordset = Nothing
        ' When no row matches, amount keeps the caller's value and the function returns an empty
        ' string.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277075530) & code & StringResources.GetCachedString(1276645316), contmoeda) > 0 Then
            contcodigonome = contmoeda.ValueStr(StringResources.GetCachedString(1276978317))
            amount = contmoeda.ValueDouble(StringResources.GetCachedString(1276680119))
            ' The two unit columns are compared without regard to case. Only when they differ is
            ' the amount converted with AccountingRules.ConvertUnitValue. The amount goes in as
            ' text and comes back parsed by ValEx.
            If contmoeda.ValueStr(StringResources.GetCachedString(1277014561)).ToUpper <> contmoeda.ValueStr(StringResources.GetCachedString(1277075815)).ToUpper Then
                amount = NORRARA.Numeros.ValEx(AccountingRules.ConvertUnitValue(contmoeda.ValueStr(StringResources.GetCachedString(1277014561)), contmoeda.ValueStr(StringResources.GetCachedString(1277075815)), CStr(amount), contcodigonome, False))
            End If
        End If
        contmoeda = Nothing
        Return contcodigonome
    End Function

    Public Shared Function FindMatchingEntry(periodId As Integer, groupCode As String, subgroupId As Integer, accountCode As String, sourceCode As String) As LedgerLine
        ' With no match, the default structure is returned: empty strings, zero totals, and IsNew
        ' and IsActive both False.
        Dim contretorno As New LedgerLine
        Dim contindice As Recordset = Nothing
        Dim contsql As String = StringResources.GetCachedString(1277075832) & CStr(periodId) & StringResources.GetCachedString(1277079172) & groupCode & StringResources.GetCachedString(1277079195) & CStr(subgroupId) & StringResources.GetCachedString(1277079279) & accountCode & StringResources.GetCachedString(1277079232) & sourceCode & StringResources.GetCachedString(1276645316)
        ' Only the four key columns of the matched row are used. BuildLedgerLine then recomputes
        ' status, total and amount from the database.
        If AppSession.GetDatabase().TBExecutaSql(contsql, contindice) > 0 Then contretorno = BuildLedgerLine(contindice.ValueStr(StringResources.GetCachedString(1276978317)), contindice.ValueStr(StringResources.GetCachedString(1277079255)), contindice.ValueStr(StringResources.GetCachedString(1277079079)), contindice.ValueStr(StringResources.GetCachedString(1277079094)))
        contindice = Nothing
        Return contretorno
    End Function

    Public Shared Function BuildLedgerLine(groupCode As String, subgroupCode As String, accountCode As String, sourceCode As String) As LedgerLine
        ' IsNew starts as True and is cleared only when the movement query below finds a row.
        Dim contretorno As New LedgerLine
        contretorno.Code = groupCode
        contretorno.Label = subgroupCode
        contretorno.Kind = accountCode
        contretorno.Source = sourceCode
        contretorno.IsNew = True
        Dim contMovimentacao As Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277079045) & groupCode & StringResources.GetCachedString(1277079131) & subgroupCode & StringResources.GetCachedString(1277079475) & accountCode & StringResources.GetCachedString(1277079434) & sourceCode & StringResources.GetCachedString(1276645316), contMovimentacao) > 0 Then
            contretorno.IsNew = False
            ' IsActive is True only for a stored value of exactly 1. When no movement row exists,
            ' it stays False.
            contretorno.IsActive = contMovimentacao.ValueInteger(StringResources.GetCachedString(1277079521)) = 1
        End If
        contMovimentacao = Nothing
        ' The accumulator adds only the first row's value from the second query, converted from
        ' Double to Decimal, and stays 0 when there are no rows.
        Dim contaccum_saldo_bruto_periodo As Decimal = 0
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277079539) & groupCode & StringResources.GetCachedString(1277079131) & subgroupCode & StringResources.GetCachedString(1277079475) & accountCode & StringResources.GetCachedString(1277079434) & sourceCode & StringResources.GetCachedString(1276645316), contMovimentacao) > 0 Then
            contaccum_saldo_bruto_periodo += contMovimentacao.ValueDouble(StringResources.GetCachedString(1277011557))
        End If
        contMovimentacao = Nothing
        contretorno.Total = contaccum_saldo_bruto_periodo
        ' The amount is read from a third table using the same four keys, through a differently
        ' ordered condition, and parsed with ValEx.
        Dim contvlrcontribuicoes_pagamentos As Decimal = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277079316), StringResources.GetCachedString(1276773119), StringResources.GetCachedString(1277075578) & groupCode & StringResources.GetCachedString(1277079392) & subgroupCode & StringResources.GetCachedString(1277079232) & accountCode & StringResources.GetCachedString(1277079417) & sourceCode & StringResources.GetCachedString(1276645316), True))
        contretorno.Amount = contvlrcontribuicoes_pagamentos
        Return contretorno
    End Function

    Public Shared Sub RecalculateLedgerTotal(groupCode As String, subgroupCode As String, accountCode As String, sourceCode As String)
        Dim contretorno As New LedgerLine
        ' Recomputes the line so the amount written back comes from the same sources
        ' BuildLedgerLine reads.
        contretorno = BuildLedgerLine(groupCode, subgroupCode, accountCode, sourceCode)
        Dim contvlratualizar As Decimal = contretorno.Amount
        Dim contlinhas_afetadas As Integer = 0
        ' The amount is formatted with ValExStr before it goes into the update text. The
        ' affected-row count comes back through the last argument.
        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277079376) & NORRARA.Numeros.ValExStr(CStr(contvlratualizar)) & StringResources.GetCachedString(1277078672) & groupCode & StringResources.GetCachedString(1277078763) & accountCode & StringResources.GetCachedString(1277079131) & subgroupCode & StringResources.GetCachedString(1277079434) & sourceCode & StringResources.GetCachedString(1276645316), False, contlinhas_afetadas)
        ' Only more than one affected row is reported through ExibeErros. Zero rows, where nothing
        ' was updated, passes silently.
        If contlinhas_afetadas > 1 Then
            NORRARA.Geral.ExibeErros(StringResources.GetCachedString(1277078722) & groupCode & StringResources.GetCachedString(1277078946) & subgroupCode & StringResources.GetCachedString(1277078967) & accountCode & StringResources.GetCachedString(1277078923) & sourceCode & StringResources.GetCachedString(1276644135))
        End If
    End Sub

    Public Shared Function GetAllLedgerLines() As LedgerLine()
        Dim contretornar As New List(Of LedgerLine)
        Dim contindice As Recordset = Nothing
        ' One query loads all lines. Each row becomes a LedgerLine with IsNew and Total left at
        ' their defaults.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277079011), contindice) > 0 Then
            Do Until contindice.EOF
                ' IsActive here is True for any nonzero value, whereas BuildLedgerLine requires
                ' exactly 1. The amount comes directly from the row's column, converted from
                ' Double to Decimal.
                contretornar.Add(New LedgerLine With {.Code = contindice.ValueStr(StringResources.GetCachedString(1276978317)), .Label = contindice.ValueStr(StringResources.GetCachedString(1277079255)), .Kind = contindice.ValueStr(StringResources.GetCachedString(1277079079)), .Source = contindice.ValueStr(StringResources.GetCachedString(1277079094)), .IsActive = contindice.ValueInteger(StringResources.GetCachedString(1277079521)) <> 0, .Amount = CDec(contindice.ValueDouble(StringResources.GetCachedString(1277079316)))})
                contindice.MoveNext()
            Loop
        End If
        contindice = Nothing
        Return contretornar.ToArray
    End Function

    ''' <summary>
    ''' A value type, so each assignment or return hands over a separate copy. Changing a returned
    ''' LedgerLine does not affect any stored data.
    ''' </summary>
    Public Structure LedgerLine
        Public Code As String
        Public Label As String
        Public Kind As String
        Public Source As String
        Public IsActive As Boolean
        ''' <summary>
        ''' Set to True by BuildLedgerLine when no movement row exists for the four keys. False in
        ''' lines from GetAllLedgerLines and in the default returned by FindMatchingEntry.
        ''' </summary>
        Public IsNew As Boolean
        ''' <summary>
        ''' Holds only the first row's value from the accumulation query in BuildLedgerLine, not a
        ''' sum over rows.
        ''' </summary>
        Public Total As Decimal
        Public Amount As Decimal
    End Structure
End Class
