' Validation and lookup helpers share one pattern: build a query from cached string fragments, run
' it through the session database, and read fields from the returned Recordset. The label readers
' take a session field value and fall back to a fixed default. Those labels feed the permission
' and type-description methods. The record validators report a TriState status through a ByRef
' argument and can show message boxes. The item processors read a document's date and related id,
' then pass each detail row to ValidateAndSaveRecord.
Imports NORRARA.Formatacao

Partial Public NotInheritable Class AccountingRules

    ''' <summary>
    ''' Reads one setting from the session field store under a section key shared by all four label
    ''' readers. Trim runs first, so a value of only spaces also falls back to the default. Each
    ''' reader differs only in its field key and default string.
    ''' </summary>
    Public Shared Function ReadConfiguredLabelA() As String
        Dim result As String

        Dim configured As String = Trim(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276989655), StringResources.GetCachedString(1276989462)))
        ' An empty trimmed value returns the fixed default, so callers always get a usable label
        ' text.
        result = If(configured = String.Empty, StringResources.GetCachedString(1276353559), configured)
        Return result
    End Function

    ''' <summary>
    ''' Same lookup as ReadConfiguredLabelA, using the second field key and its own default.
    ''' </summary>
    Public Shared Function ReadConfiguredLabelB() As String
        Dim result As String

        Dim configured As String = Trim(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276989655), StringResources.GetCachedString(1276989539)))
        result = If(configured = String.Empty, StringResources.GetCachedString(1276353643), configured)
        Return result
    End Function

    ''' <summary>
    ''' Same lookup as ReadConfiguredLabelA, using the third field key and its own default.
    ''' </summary>
    Public Shared Function ReadConfiguredLabelC() As String
        Dim result As String

        Dim configured As String = Trim(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276989655), StringResources.GetCachedString(1276989548)))
        result = If(configured = String.Empty, StringResources.GetCachedString(1276353663), configured)
        Return result
    End Function

    ''' <summary>
    ''' Same lookup as ReadConfiguredLabelA, using the fourth field key and its own default.
    ''' CheckUserPermissions and GetTypeDescription both use this label.
    ''' </summary>
    Public Shared Function ReadConfiguredLabelD() As String
        Dim result As String

        Dim configured As String = Trim(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276989655), StringResources.GetCachedString(1276989483)))
        result = If(configured = String.Empty, StringResources.GetCachedString(1276353619), configured)
        Return result
    End Function

    ''' <summary>
    ''' Returns False only when the record is missing, or when it is flagged inactive and
    ''' stopWhenInactive is set. status is written only on paths that reach the flag check, so early
    ''' returns leave the caller's value unchanged.
    ''' </summary>
    Public Shared Function ValidateRecordStatus(ByVal recordId As Integer, ByVal stopWhenInactive As Boolean, ByVal showMessages As Boolean, ByRef status As Microsoft.VisualBasic.TriState, ByVal description As String) As Boolean
        Dim records As NORRARA.Dados.Recordset = Nothing

        ' An id of zero counts as valid when the caller does not demand an active record. For
        ' example, (0, False) returns True without touching the database or status. With (0,
        ' True), the query still runs for id 0.
        If recordId = 0 And stopWhenInactive = False Then
            Return True
        End If

        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1276353960) & CStr(recordId)
        Dim errorText As String = String.Empty
        ' A non-positive result from TBExecutaSql is treated as "record not found", whatever the
        ' cause, and the function returns False.
        If database.TBExecutaSql(sql, records, errorText, True, String.Empty, False) <= 0 Then
            If showMessages Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014579) & description & StringResources.GetCachedString(1276353944), MsgBoxStyle.Information, String.Empty)
            Return False
        End If
        ' A flag field equal to 1 marks the record inactive. status becomes False, and the message
        ' quotes the description, a name field and the id.
        If NORRARA.Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276905660)))) = 1 Then
            status = Microsoft.VisualBasic.TriState.False
            If showMessages Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276354035) & description & StringResources.GetCachedString(1276647805) & records.Value(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276353985) & recordId & StringResources.GetCachedString(1276354001), MsgBoxStyle.Information, String.Empty)
            If stopWhenInactive Then
                records = Nothing
                Return False
            End If
        End If
        ' This path covers a found active record, or an inactive one the caller tolerates.
        records = Nothing
        status = Microsoft.VisualBasic.TriState.True
        Return True
    End Function

    ''' <summary>
    ''' Uses the same logic as ValidateRecordStatus with a different query prefix. The not-found
    ''' message also includes the numeric id.
    ''' </summary>
    Public Shared Function ValidateRecordStatusByTable(ByVal recordId As Integer, ByVal stopWhenInactive As Boolean, ByVal showMessages As Boolean, ByRef status As Microsoft.VisualBasic.TriState, ByVal description As String) As Boolean
        Dim records As NORRARA.Dados.Recordset = Nothing

        If recordId = 0 And stopWhenInactive = False Then
            Return True
        End If

        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1276353838) & CStr(recordId)
        Dim errorText As String = String.Empty
        If database.TBExecutaSql(sql, records, errorText, True, String.Empty, False) <= 0 Then
            If showMessages Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014579) & description & StringResources.GetCachedString(1276353812) & CStr(recordId) & StringResources.GetCachedString(1276353892), MsgBoxStyle.Information, String.Empty)
            Return False
        End If
        If NORRARA.Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276905660)))) = 1 Then
            status = Microsoft.VisualBasic.TriState.False
            If showMessages Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276354035) & description & StringResources.GetCachedString(1276647805) & records.Value(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276353985) & recordId & StringResources.GetCachedString(1276354001), MsgBoxStyle.Information, String.Empty)
            If stopWhenInactive Then
                records = Nothing
                Return False
            End If
        End If
        records = Nothing
        status = Microsoft.VisualBasic.TriState.True
        Return True
    End Function

    ''' <summary>
    ''' Follows ValidateRecordStatus but reads a different flag field and reports through
    ''' ShowMessage with an exclamation style. It then adds checks that depend on modality and
    ''' outputType.
    ''' </summary>
    Public Shared Function ValidateRecordWithKind(ByVal recordId As Integer, ByVal stopWhenInactive As Boolean, ByVal showMessages As Boolean, ByRef status As Microsoft.VisualBasic.TriState, ByVal description As String, ByVal modality As FiscalTextWriter.ModalityKind, ByVal outputType As OutputKind) As Boolean
        Dim records As NORRARA.Dados.Recordset = Nothing

        If recordId = 0 And stopWhenInactive = False Then
            Return True
        End If

        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1276171195) & CStr(recordId)
        Dim errorText As String = String.Empty
        If database.TBExecutaSql(sql, records, errorText, True, String.Empty, False) <= 0 Then
            If showMessages Then ShowMessage(StringResources.GetCachedString(1277014579) & description & StringResources.GetCachedString(1276353812) & CStr(recordId) & StringResources.GetCachedString(1276353916), MsgBoxStyle.Exclamation)
            Return False
        End If
        ' This flag field differs from the one the other two validators read.
        If NORRARA.Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276950367)))) = 1 Then
            status = Microsoft.VisualBasic.TriState.False
            If showMessages Then ShowMessage(StringResources.GetCachedString(1276353876) & description & StringResources.GetCachedString(1276647805) & records.Value(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276353985) & recordId & StringResources.GetCachedString(1276353194), MsgBoxStyle.Exclamation)
            If stopWhenInactive Then
                records = Nothing
                Return False
            End If
        End If
        records = Nothing
        status = Microsoft.VisualBasic.TriState.True
        ' These two warnings run after validation succeeds. They ignore showMessages and do not
        ' change the True result. A positive id with NoFreight triggers the first. A Shipment
        ' output with no id (zero or negative) triggers the second.
        If recordId > 0 AndAlso modality = FiscalTextWriter.ModalityKind.NoFreight Then
            ShowMessage(StringResources.GetCachedString(1276353876) & description & StringResources.GetCachedString(1276353155), MsgBoxStyle.Exclamation)
        ElseIf outputType = OutputKind.Shipment And recordId <= 0 Then
            ShowMessage(StringResources.GetCachedString(1276353220) & description & StringResources.GetCachedString(1276353059), MsgBoxStyle.Exclamation)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds display entries in the form of integer id, separator and name, one per query row, in
    ''' the order the query returns them.
    ''' </summary>
    Public Shared Function LoadSelectItems(ByVal includeBlank As Boolean) As List(Of String)
        Dim items As New List(Of String)

        If includeBlank Then items.Add(StringResources.GetCachedString(1276644933))

        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1276353139)
        Dim errorText As String = String.Empty
        ' On a non-positive result the list keeps only the optional blank entry.
        If database.TBExecutaSql(sql, records, errorText, True, String.Empty, False) > 0 Then
            Do While records.EOF = False
                items.Add(CStr(records.ValueInteger(StringResources.GetCachedString(1276964611))) & StringResources.GetCachedString(1276641789) & records.ValueStr(StringResources.GetCachedString(1276650195)))
                records.MoveNext()
            Loop
        End If
        records = Nothing

        ' The fallback entry is added only when the list is completely empty. So with
        ' includeBlank=True it is never added, because the blank entry already gives a count of 1.
        If items.Count <= 0 Then items.Add(StringResources.GetCachedString(1276353455))
        Return items
    End Function

    ''' <summary>
    ''' Collects one trimmed, upper-cased name per row. A leading blank entry is optional, and a
    ''' fallback entry is used when nothing is found.
    ''' </summary>
    Public Shared Function LoadUpperCaseNames(ByVal includeBlank As Boolean, ByVal applyFilter As Boolean) As List(Of String)
        Dim items As New List(Of String)

        If includeBlank Then items.Add(StringResources.GetCachedString(1276644933))

        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' applyFilter inserts an extra fragment between the query's opening and closing parts.
        ' When it is False, the two fixed parts are joined directly.
        Dim sql As String = StringResources.GetCachedString(1276353471) & If(applyFilter = True, StringResources.GetCachedString(1276353517), String.Empty) & StringResources.GetCachedString(1276353477)
        Dim errorText As String = String.Empty
        If database.TBExecutaSql(sql, records, errorText, True, String.Empty, False) > 0 Then
            Do While records.EOF = False
                items.Add(UCase(Trim(records.ValueStr(StringResources.GetCachedString(1276644844)))))
                records.MoveNext()
            Loop
        End If
        records = Nothing

        If items.Count <= 0 Then items.Add(StringResources.GetCachedString(1276353455))
        Return items
    End Function

    ''' <summary>
    ''' Returns 0 when the item record does not exist. Otherwise it starts from the amount stored on
    ''' the item. A later query, when it returns rows, replaces that value.
    ''' </summary>
    Public Shared Function ReadStoredAmount(ByVal itemId As Integer, ByVal productCode As String, ByVal quantity As Double, ByVal branchId As Integer) As Double
        Dim records As NORRARA.Dados.Recordset = Nothing
        ReadStoredAmount = 0
        ' The existence check guards every later read, so an unknown itemId returns 0 without
        ' querying further.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & CStr(itemId), True, StringResources.GetCachedString(1276682617)) Then Exit Function
        ' The stored amount is parsed by ValEx, formatted by FormatTwoDecimalsMasked, and parsed
        ' again. The result is therefore the two-decimal form of the field, not the raw value.
        ReadStoredAmount = NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277124808), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & CStr(itemId), False))), String.Empty))
        ' Looks up an id related to the product code. Doubling apostrophes keeps a quote inside
        ' productCode from ending the SQL string literal. A missing value parses through
        ' Numeros.Val to whatever that returns for an empty field.
        Dim relatedId As Integer = NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685207), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(productCode, "'", "''") & StringResources.GetCachedString(1276645316), False))
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' The query combines item, branch, product and related id. A quantity clause is added only
        ' when quantity is above zero. For example, quantity 0 or -1 leaves the clause out
        ' entirely, while quantity 5 adds it with the value formatted by ValExStr.
        Dim sql As String = StringResources.GetCachedString(1276353500) & CStr(itemId) & StringResources.GetCachedString(1276353347) & CStr(branchId) & StringResources.GetCachedString(1276352676) & Replace(productCode, "'", "''") & StringResources.GetCachedString(1276352649) & CStr(relatedId) & StringResources.GetCachedString(1276644587) & If(quantity <= 0, String.Empty, StringResources.GetCachedString(1276352745) & NORRARA.Numeros.ValExStr(CStr(quantity), True) & StringResources.GetCachedString(1276647832)) & StringResources.GetCachedString(1276352563)
        Dim errorText As String = String.Empty
        If database.TBExecutaSql(sql, records, errorText, True, String.Empty, False) > 0 Then ReadStoredAmount = NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(NORRARA.Numeros.ValEx(records.Value(StringResources.GetCachedString(1277124808))), String.Empty))
        records = Nothing
    End Function

    ''' <summary>
    ''' Each check flag enables one column test on the user's row. The first enabled test whose
    ''' column equals 1 denies access, in the order D, unit code, unit name, A, B, C, so at most one
    ''' message appears. The message uses the matching label text.
    ''' </summary>
    Public Shared Function CheckUserPermissions(ByVal userId As Integer, ByVal checkLabelD As Boolean, ByVal checkUnitCode As Boolean, ByVal checkUnitName As Boolean, ByVal checkLabelA As Boolean, ByVal checkLabelB As Boolean, ByVal checkLabelC As Boolean, ByVal showMessages As Boolean) As Boolean
        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim allowed As Boolean = True
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1276348827) & CStr(userId)
        Dim errorText As String = String.Empty
        ' When the user query returns no row, no test runs and the function returns True.
        If database.TBExecutaSql(sql, records, errorText, True, String.Empty, False) > 0 Then
            ' And is used rather than AndAlso, so the column is read even when the check flag is
            ' off. The flag decides only whether a 1 counts.
            If checkLabelD And NORRARA.Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276352589)))) = 1 Then
                If showMessages Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276352939) & ReadConfiguredLabelD() & StringResources.GetCachedString(1276641638), MsgBoxStyle.Information, String.Empty)
                Return False
            ElseIf checkUnitCode And NORRARA.Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276353001)))) = 1 Then
                If showMessages Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276352939) & GetDefaultUnitCode() & StringResources.GetCachedString(1276641638), MsgBoxStyle.Information, String.Empty)
                Return False
            ElseIf checkUnitName And NORRARA.Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276352963)))) = 1 Then
                If showMessages Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276352939) & GetDefaultUnitName() & StringResources.GetCachedString(1276641638), MsgBoxStyle.Information, String.Empty)
                Return False
            ElseIf checkLabelA And NORRARA.Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276352981)))) = 1 Then
                If showMessages Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276352939) & ReadConfiguredLabelA() & StringResources.GetCachedString(1276641638), MsgBoxStyle.Information, String.Empty)
                Return False
            ElseIf checkLabelB And NORRARA.Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276352815)))) = 1 Then
                If showMessages Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276352939) & ReadConfiguredLabelB() & StringResources.GetCachedString(1276641638), MsgBoxStyle.Information, String.Empty)
                Return False
            ElseIf checkLabelC And NORRARA.Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276352769)))) = 1 Then
                If showMessages Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276352939) & ReadConfiguredLabelC() & StringResources.GetCachedString(1276641638), MsgBoxStyle.Information, String.Empty)
                Return False
            End If
        End If
        records = Nothing
        Return allowed
    End Function

    ''' <summary>
    ''' Maps a numeric type code to a display text. Codes 3 to 8 reuse the configured label readers
    ''' and the default unit code and name. Codes 0, 1 and 2 use fixed strings.
    ''' </summary>
    Public Shared Function GetTypeDescription(ByVal typeCode As Integer, ByVal typeId As Integer) As String
        Dim description As String = String.Empty
        If typeId > 0 Then
            ' A positive typeId takes precedence over typeCode. The looked-up field passes through
            ' NORRARA.Numeros.Val, and the resulting code is mapped through the cases below.
            typeCode = CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276684334), StringResources.GetCachedString(1276823411) & CStr(typeId), False)))
        End If
        ' Any code outside 0 to 8 matches no case and returns an empty string. This includes a
        ' code read from the table for an unknown typeId.
        Select Case typeCode
            Case 1
                description = StringResources.GetCachedString(1276352795)
            Case 2
                description = StringResources.GetCachedString(1276352885)
            Case 3
                description = ReadConfiguredLabelD()
            Case 4
                description = GetDefaultUnitCode()
            Case 5
                description = GetDefaultUnitName()
            Case 6
                description = ReadConfiguredLabelA()
            Case 7
                description = ReadConfiguredLabelB()
            Case 8
                description = ReadConfiguredLabelC()
            Case 0
                description = StringResources.GetCachedString(1276352846)
        End Select
        Return description
    End Function

    ''' <summary>
    ''' Builds a key from the Inbound kind and the document id, and hands it to DeleteRecordByKey.
    ''' ProcessDatedItems calls this before re-saving the document's items.
    ''' </summary>
    Public Shared Sub SetStateOne(ByVal documentId As Integer, ByVal showMessages As Boolean)
        DeleteRecordByKey(StringResources.GetCachedString(1277015593) & CStr(RecordKind.Inbound) & StringResources.GetCachedString(1277015612) & CStr(documentId) & StringResources.GetCachedString(1277015578), showMessages)
    End Sub

    ''' <summary>
    ''' The Outbound counterpart of SetStateOne, used by ProcessDatedItemsSecondKind.
    ''' </summary>
    Public Shared Sub SetStateTwo(ByVal documentId As Integer, ByVal showMessages As Boolean)
        DeleteRecordByKey(StringResources.GetCachedString(1277015593) & CStr(RecordKind.Outbound) & StringResources.GetCachedString(1277015612) & CStr(documentId) & StringResources.GetCachedString(1277015578), showMessages)
    End Sub

    ''' <summary>
    ''' Saves every detail row of a document as an Inbound record dated with the document's own
    ''' date. It returns False only when that date is invalid, and True otherwise, even when the
    ''' detail query returns no rows.
    ''' </summary>
    Public Shared Function ProcessDatedItems(ByVal documentId As Integer, ByVal clearPrevious As Boolean, ByVal userCode As Integer) As Boolean
        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim processed As Boolean = False

        ' A non-positive user code is replaced by GetDefaultCode before any record is saved.
        If userCode <= 0 Then userCode = GetDefaultCode()
        ' Clearing happens before the date check, so an invalid date still leaves the earlier
        ' records cleared.
        If clearPrevious Then SetStateOne(documentId, True)

        Dim documentDate As String
        Dim relatedId As Integer = CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276716633), StringResources.GetCachedString(1276823411) & CStr(documentId), False)))
        documentDate = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276848150), StringResources.GetCachedString(1276716633), StringResources.GetCachedString(1276823411) & CStr(documentId), False))
        If IsDate(documentDate) = False Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276356267), MsgBoxStyle.Information, String.Empty)
            Return processed
        End If
        Dim movementDate As Date = CDate(documentDate)
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1276356346) & CStr(documentId) & StringResources.GetCachedString(1276356223)
        Dim errorText As String = String.Empty
        If database.TBExecutaSql(sql, records, errorText, True, String.Empty, False) > 0 Then
            Do While records.EOF = False
                ' Each row passes a quantity, a product field and a unit field. The document id,
                ' related id, movement date and user code are shared across rows. The flag False
                ' in the sixth argument is the one the Outbound variant sets to True.
                ValidateAndSaveRecord(StringResources.GetCachedString(1276356188), NORRARA.Numeros.ValEx(records.Value(StringResources.GetCachedString(1276900229))), CStr(records.Value(StringResources.GetCachedString(1276684478))), CStr(records.Value(StringResources.GetCachedString(1276843879))), String.Empty, False, RecordKind.Inbound, String.Empty, documentId, relatedId, movementDate, True, True, False, userCode, 0)
                records.MoveNext()
            Loop
        End If
        records = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Mirrors ProcessDatedItems for the second document table, with SetStateOne replaced by
    ''' SetStateTwo. Records are saved as Outbound.
    ''' </summary>
    Public Shared Function ProcessDatedItemsSecondKind(ByVal documentId As Integer, ByVal clearPrevious As Boolean, ByVal userCode As Integer) As Boolean
        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim processed As Boolean = False
        If userCode <= 0 Then userCode = GetDefaultCode()
        If clearPrevious Then SetStateTwo(documentId, True)

        Dim documentDate As String
        Dim relatedId As Integer = CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276937882), StringResources.GetCachedString(1276823411) & CStr(documentId), False)))
        documentDate = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276848150), StringResources.GetCachedString(1276937882), StringResources.GetCachedString(1276823411) & CStr(documentId), False))
        If IsDate(documentDate) = False Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276356487), MsgBoxStyle.Information, String.Empty)
            Return processed
        End If
        Dim movementDate As Date = CDate(documentDate)
        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1276356566) & CStr(documentId) & StringResources.GetCachedString(1276356223)
        Dim errorText As String = String.Empty
        If database.TBExecutaSql(sql, records, errorText, True, String.Empty, False) > 0 Then
            Do While records.EOF = False
                ' Differs from the Inbound call in its first string argument, the True sixth
                ' argument, and RecordKind.Outbound.
                ValidateAndSaveRecord(StringResources.GetCachedString(1276356440), NORRARA.Numeros.ValEx(records.Value(StringResources.GetCachedString(1276900229))), CStr(records.Value(StringResources.GetCachedString(1276684478))), CStr(records.Value(StringResources.GetCachedString(1276843879))), String.Empty, True, RecordKind.Outbound, String.Empty, documentId, relatedId, movementDate, True, True, False, userCode, 0)
                records.MoveNext()
            Loop
        End If
        records = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Splits the result of So_Numeros into an eight-character head, which is returned, and a tail
    ''' passed back through suffix. For example, "1234567890" returns "12345678" with suffix "90".
    ''' </summary>
    Public Shared Function SplitCodeSuffix(ByVal code As String, ByRef suffix As String) As String
        code = So_Numeros(code, False)
        ' Eight characters or fewer leave the code whole and clear suffix, so a previous value in
        ' the caller's variable does not survive.
        If Len(code) > 8 Then
            suffix = Right(code, Len(code) - 8)
            ' A one-character tail, as from a nine-character code, goes to ImpZeros with a width
            ' of 2. Longer tails are kept as they are.
            If Trim(suffix) <> String.Empty AndAlso Len(suffix) < 2 Then suffix = NORRARA.Formatacao.ImpZeros(suffix, 2, False, True, False)
            code = Left(code, 8)
        Else
            suffix = String.Empty
        End If
        Return code
    End Function

    ''' <summary>
    ''' Returns True unless the product has a row for this unit and the converted quantity fails one
    ''' of two rules. The quantity must not be below one positive field value, and it must be a
    ''' whole multiple of another positive field value. Each failure shows a message and returns
    ''' False.
    ''' </summary>
    Public Shared Function ValidateAmountRange(ByVal productCode As String, ByVal unitId As Integer, ByVal quantity As Double, ByVal unitCode As String) As Boolean
        Dim records As NORRARA.Dados.Recordset = Nothing
        ValidateAmountRange = True
        ' Two fixed product codes skip all checks and return True.
        If productCode = StringResources.GetCachedString(1277117186) Or productCode = StringResources.GetCachedString(1277117206) Then Exit Function

        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim sql As String = StringResources.GetCachedString(1276355715) & Replace(productCode, "'", "''") & StringResources.GetCachedString(1276355700) & CStr(unitId)
        Dim errorText As String = String.Empty
        If database.TBExecutaSql(sql, records, errorText, True, String.Empty, False) > 0 Then
            ' The quantity is converted from unitCode to the unit stored on the row through
            ' ConvertUnitValue, then formatted by FormatUnitCell, before any comparison.
            quantity = ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.ValEx(ConvertUnitValue(unitCode, CStr(records.Value(StringResources.GetCachedString(1276843879))), CStr(quantity), productCode, False))), String.Empty, False)
            ' A limit of zero or less turns this check off. For example, with a limit of 10, a
            ' converted quantity of 8 fails and 12 passes.
            If NORRARA.Numeros.ValEx(records.Value(StringResources.GetCachedString(1276356003))) > 0 AndAlso NORRARA.Numeros.ValEx(quantity) < NORRARA.Numeros.ValEx(records.Value(StringResources.GetCachedString(1276356003))) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276356016) & productCode & StringResources.GetCachedString(1276355976) & ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.ValEx(records.Value(StringResources.GetCachedString(1276356003)))), String.Empty, False) & StringResources.GetCachedString(1276644587), MsgBoxStyle.Information, String.Empty)
                ValidateAmountRange = False
                records = Nothing
                Exit Function
            End If
            ' A step of zero or less turns this check off, which also keeps the Mod away from a
            ' zero divisor. For example, with a step of 6, a quantity of 15 leaves 3 and fails,
            ' while 18 leaves 0 and passes.
            If NORRARA.Numeros.ValEx(records.Value(StringResources.GetCachedString(1276355900))) > 0 AndAlso NORRARA.Numeros.ValEx(quantity Mod NORRARA.Numeros.ValEx(records.Value(StringResources.GetCachedString(1276355900)))) <> 0 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276356016) & productCode & StringResources.GetCachedString(1276355859) & ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.ValEx(records.Value(StringResources.GetCachedString(1276355900)))), String.Empty, False) & StringResources.GetCachedString(1276644587), MsgBoxStyle.Information, String.Empty)
                ValidateAmountRange = False
                records = Nothing
                Exit Function
            End If
        End If
        records = Nothing
    End Function

End Class
