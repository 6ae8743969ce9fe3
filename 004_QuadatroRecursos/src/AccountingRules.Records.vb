Imports NORRARA

Partial Public NotInheritable Class AccountingRules

#Region "Calculos"

    Public Shared Function CalculatePercentage(ByVal value As Double, _
                                               ByVal baseValue As Double, _
                                               ByVal total As Double) As Double
        Dim result As Double
        Dim percent As Double
        percent = (value * 100) / total
        result = Numeros.CalculaPercentual(baseValue, percent, False, False)
        result = Math.Round(result, 2)
        Return result
    End Function


    Public Shared Function SumRecordValues(ByVal recordId As Int32, _
                                           ByVal code As String, _
                                           ByRef useQuantity As Boolean, _
                                           ByVal applyFilter As Boolean) As Double
        useQuantity = True

Rotina:
        Dim total, lineValue As Double
        Dim records As NORRARA.Dados.Recordset = Nothing
        total = 0
        With AppSession.GetDatabase()
            Dim sql As String
            Dim extraFilter As String
            sql = StringResources.GetCachedString(1276365737) & code & StringResources.GetCachedString(1276870915) & recordId
            extraFilter = String.Empty
            If applyFilter Then extraFilter = StringResources.GetCachedString(1276365775)
            If .TBExecutaSql(sql & extraFilter, records, String.Empty, True, String.Empty, False) > 0 Then
                Do While Not records.EOF
                    If useQuantity Then
                        If Numeros.Val(records.Value(StringResources.GetCachedString(1276842868))) > 0 Then
                            lineValue = Numeros.Val(records.Value(StringResources.GetCachedString(1276842868)))
                            lineValue = lineValue * Numeros.Val(records.Value(StringResources.GetCachedString(1276847112)))
                            total = total + lineValue
                        Else
                            records = Nothing
                            useQuantity = False
                            GoTo Rotina
                        End If
                    Else
                        total = total + Numeros.Val(records.Value(StringResources.GetCachedString(1276893796)))
                    End If
                    records.MoveNext()
                Loop
            End If
        End With
        records = Nothing
        SumRecordValues = total
    End Function



#End Region

#Region "Verifica Login, Login Ativo"

    Public Shared Function SumEntryTotals(ByVal lines As List(Of QuoteLine), _
                                          ByRef allDiscounted As Boolean, _
                                          ByVal onlyActive As Boolean) As Decimal
        Dim result, total As Decimal
        If lines.Count <= 0 Then
            result = 0
            Return result
        End If

        allDiscounted = (lines.Where(Function(item) item.Discount <= 0).Count <= 0)
        total = 0
        For Each entry As QuoteLine In lines
            If String.IsNullOrWhiteSpace(entry.Description) Then Continue For
            If Not entry.IsActive AndAlso onlyActive Then Continue For
            If allDiscounted Then
                total = total + entry.Discount * entry.UnitPrice
            Else
                total = total + entry.GetSubtotal()
            End If
        Next
        result = total
        Return result
    End Function



#End Region

#Region "Comandos de Excluir"

    Public Shared Function DeleteRecordByKey(ByVal criteria As String, _
                                             ByVal addPrefix As Boolean) As Boolean
        If Trim(criteria) = String.Empty Then Return False
        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim errorMessage As String = String.Empty
        With AppSession.GetDatabase()
            Dim sql As String
            sql = StringResources.GetCachedString(1276365582) & criteria
            If .TBExecutaSql(sql, records, errorMessage, True, String.Empty, False) > 0 Then
                Do While Not records.EOF
                    AppSession.Session.Logger.Write(StringResources.GetCachedString(1276673365), _
                                   If(addPrefix, StringResources.GetCachedString(1276365680), String.Empty) & _
                                   StringResources.GetCachedString(1276365644) & _
                                   records.Value(StringResources.GetCachedString(1276684478)) & _
                                   StringResources.GetCachedString(1276885380) & _
                                   If(Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276966801)))) = 1, StringResources.GetCachedString(1276210926), StringResources.GetCachedString(1277018737)) & _
                                   StringResources.GetCachedString(1276365660) & _
                                   ReportHelper.FormatUnitCell(CStr(Numeros.Val(records.Value(StringResources.GetCachedString(1276847112)))), String.Empty, True) & _
                                   StringResources.GetCachedString(1276364971) & _
                                   Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276644844)))) & _
                                   StringResources.GetCachedString(1276364986) & _
                                   GetItemKindLabel(CType(CInt(Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276364938))))), RecordKind)) & _
                                   If(Trim(CStr(records.Value(StringResources.GetCachedString(1276352098)))) = String.Empty, String.Empty, StringResources.GetCachedString(1276364952) & records.Value(StringResources.GetCachedString(1276352098))) & _
                                   If(Trim(CStr(records.Value(StringResources.GetCachedString(1276352113)))) = String.Empty, String.Empty, StringResources.GetCachedString(1276365030) & records.Value(StringResources.GetCachedString(1276352113))) & _
                                   StringResources.GetCachedString(1276644207) & _
                                   If(Numeros.Val(CStr(records.Value(StringResources.GetCachedString(1276966801)))) = 1, StringResources.GetCachedString(1276364999), StringResources.GetCachedString(1276365036)), _
                                   NORRARA.Dados.TiposLog.Complemento, _
                                   String.Empty)
                    records.MoveNext()
                Loop
            End If
        End With
        records = Nothing
        errorMessage = String.Empty
        Return AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276689951), _
                                                        criteria, _
                                                        False, _
                                                        True, _
                                                        True, _
                                                        StringResources.GetCachedString(1276647978), _
                                                        String.Empty, _
                                                        errorMessage)
    End Function

    Public Shared Function ValidateStatusCode(ByVal code As String, _
                                              ByVal recordId As Int32, _
                                              ByVal state As TriState) As Boolean
        If Trim(code) = String.Empty Then Return True
        Dim status As Double
        status = Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277086658), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & code & StringResources.GetCachedString(1277086302) & recordId, False))
        If status = 1 OrElse _
           status = 3 OrElse _
           status = 5 Then
            Return True
        End If
        Select Case code
            Case StringResources.GetCachedString(1277130933), StringResources.GetCachedString(1277130880), _
                 StringResources.GetCachedString(1277131562), StringResources.GetCachedString(1277131569), StringResources.GetCachedString(1277131580), _
                 StringResources.GetCachedString(1277131531), StringResources.GetCachedString(1277131542), StringResources.GetCachedString(1277119019), _
                 StringResources.GetCachedString(1277130915), StringResources.GetCachedString(1277130926), StringResources.GetCachedString(1277131549), _
                 StringResources.GetCachedString(1277131624), StringResources.GetCachedString(1277131639), StringResources.GetCachedString(1277131586), _
                 StringResources.GetCachedString(1277131593), StringResources.GetCachedString(1277119030)
                If state = TriState.False Then
                    Return False
                Else
                    Return True
                End If
            Case StringResources.GetCachedString(1276364285), StringResources.GetCachedString(1276364232), StringResources.GetCachedString(1276364066), _
                 StringResources.GetCachedString(1276364073), StringResources.GetCachedString(1276364084), StringResources.GetCachedString(1276364035), _
                 StringResources.GetCachedString(1276364046), StringResources.GetCachedString(1276364053)
                If state <> TriState.True Then
                    Return True
                End If
        End Select
        Return False
    End Function

    Public Shared Function ResolveStatusFlag(ByVal status As DocumentStatus, ByVal flag As Boolean) As Boolean
        Select Case status
            Case DocumentStatus.Cancelada, DocumentStatus.OSPausada_120, DocumentStatus.TratativaPausada_123
                Return Not flag
            Case Else
                Return False
        End Select
    End Function

    Public Shared Function SyncRecordValues(ByVal recordId As Int32, _
                                            ByVal code As String, _
                                            ByVal level As Int32, _
                                            ByVal isLog As Boolean) As Boolean
        Dim records As NORRARA.Dados.Recordset = Nothing
        If Not AppSession.Session.FeatureFlags.IsRecordSyncEnabled() Then
            Return False
        End If
        Dim success As Boolean = True
        Dim errorMessage As String
        Dim storedValue As Double
        Dim logValue As Double
        Dim volumeValue As Double
        If isLog Then
            With AppSession.GetDatabase()
                Dim sql As String
                sql = StringResources.GetCachedString(1276365023) & level & StringResources.GetCachedString(1277109592) & code & StringResources.GetCachedString(1277108864) & recordId & StringResources.GetCachedString(1276365143)
                errorMessage = String.Empty
                If .TBExecutaSql(sql, records, errorMessage, True, String.Empty, False) > 0 Then
                    Do While Not records.EOF
                        Dim criteria As String
                        criteria = String.Concat(StringResources.GetCachedString(1277125479), _
                                                 recordId, _
                                                 StringResources.GetCachedString(1276871736), _
                                                 code, _
                                                 StringResources.GetCachedString(1277163924), _
                                                 records.Value(StringResources.GetCachedString(1276684478)), _
                                                 StringResources.GetCachedString(1276645067), _
                                                 level)
                        storedValue = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276680119), _
                                                                                              StringResources.GetCachedString(1276746538), _
                                                                                              criteria, _
                                                                                              False), _
                                                    CType(0, Numeros.TiposNumerosValEx))
                        logValue = Numeros.ValEx(ConvertUnitValue(records.ValueStr(StringResources.GetCachedString(1276368577)), _
                                                                  records.ValueStr(StringResources.GetCachedString(1277014561)), _
                                                                  CStr(records.ValueDouble(StringResources.GetCachedString(1276847112), 9)), _
                                                                  records.ValueStr(StringResources.GetCachedString(1276978317)), _
                                                                  False), _
                                                 CType(0, Numeros.TiposNumerosValEx))
                        logValue = logValue + storedValue
                        Dim previousSuccess As Boolean = success
                        Dim saved As Boolean
                        With AppSession.GetDatabase()
                            Dim tableName As String
                            Dim fields() As String
                            Dim values() As Object
                            tableName = StringResources.GetCachedString(1276746538)
                            ReDim fields(6), values(6)
                            fields(0) = StringResources.GetCachedString(1277147689)
                            fields(1) = StringResources.GetCachedString(1276846295)
                            fields(2) = StringResources.GetCachedString(1276685264)
                            fields(3) = StringResources.GetCachedString(1276684478)
                            fields(4) = StringResources.GetCachedString(1276847112)
                            fields(5) = StringResources.GetCachedString(1276328851)
                            fields(6) = StringResources.GetCachedString(1276328734)
                            values(0) = recordId
                            values(1) = code
                            values(2) = level
                            values(3) = records.Value(StringResources.GetCachedString(1276684478))
                            values(4) = logValue
                            values(5) = 0
                            values(6) = String.Empty
                            errorMessage = String.Empty
                            saved = .TBGravaRegistro(tableName, fields, values, criteria, False, True, _
                                                     StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), _
                                                     True, False, False, String.Empty, errorMessage)
                        End With
                        success = previousSuccess And saved
                        records.MoveNext()
                    Loop
                End If
            End With
        Else
            With AppSession.GetDatabase()
                Dim sql As String
                sql = StringResources.GetCachedString(1276368593) & level & StringResources.GetCachedString(1276368744) & code & StringResources.GetCachedString(1276368733) & recordId & StringResources.GetCachedString(1276368023)
                errorMessage = String.Empty
                If .TBExecutaSql(sql, records, errorMessage, True, String.Empty, False) > 0 Then
                    Do While Not records.EOF
                        Dim criteria As String
                        criteria = String.Concat(StringResources.GetCachedString(1277125479), _
                                                 recordId, _
                                                 StringResources.GetCachedString(1276871736), _
                                                 code, _
                                                 StringResources.GetCachedString(1277163924), _
                                                 records.Value(StringResources.GetCachedString(1276684478)), _
                                                 StringResources.GetCachedString(1276645067), _
                                                 level)
                        Dim storedVolume As Double
                        storedVolume = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276680119), _
                                                                                               StringResources.GetCachedString(1276743697), _
                                                                                               criteria, _
                                                                                               False), _
                                                     CType(0, Numeros.TiposNumerosValEx))
                        volumeValue = Numeros.ValEx(ConvertUnitValue(records.ValueStr(StringResources.GetCachedString(1276368577)), _
                                                                     records.ValueStr(StringResources.GetCachedString(1277014561)), _
                                                                     CStr(records.ValueDouble(StringResources.GetCachedString(1276847112), 9)), _
                                                                     records.ValueStr(StringResources.GetCachedString(1276978317)), _
                                                                     False), _
                                                    CType(0, Numeros.TiposNumerosValEx))
                        volumeValue = volumeValue + storedVolume
                        Dim previousSuccess As Boolean = success
                        Dim saved As Boolean
                        With AppSession.GetDatabase()
                            Dim tableName As String
                            Dim fields(6) As String
                            Dim values(6) As Object
                            tableName = StringResources.GetCachedString(1276743697)
                            fields(0) = StringResources.GetCachedString(1277147689)
                            fields(1) = StringResources.GetCachedString(1276846295)
                            fields(2) = StringResources.GetCachedString(1276685264)
                            fields(3) = StringResources.GetCachedString(1276684478)
                            fields(4) = StringResources.GetCachedString(1276847112)
                            fields(5) = StringResources.GetCachedString(1276327889)
                            fields(6) = StringResources.GetCachedString(1276327051)
                            values(0) = recordId
                            values(1) = code
                            values(2) = level
                            values(3) = records.Value(StringResources.GetCachedString(1276684478))
                            values(4) = volumeValue
                            values(5) = 0
                            values(6) = String.Empty
                            errorMessage = String.Empty
                            saved = .TBGravaRegistro(tableName, fields, values, criteria, False, True, _
                                                     StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), _
                                                     True, False, False, String.Empty, errorMessage)
                        End With
                        success = previousSuccess And saved
                        records.MoveNext()
                    Loop
                End If
            End With
        End If
        records = Nothing
        Return success
    End Function


    Public Shared Function RemoveRecordEntries(ByVal recordId As Int32, _
                                               ByVal code As String, _
                                               ByVal level As Int32, _
                                               ByVal isLog As Boolean) As Boolean
        Dim result As Boolean
        Dim errorMessage As String
        If Not AppSession.Session.FeatureFlags.IsRecordSyncEnabled() Then
            Return False
        End If
        If isLog Then
            errorMessage = String.Empty
            result = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276746538), _
                                                              StringResources.GetCachedString(1277125479) & recordId & StringResources.GetCachedString(1276871736) & code & StringResources.GetCachedString(1276645316), _
                                                              False, True, True, StringResources.GetCachedString(1276647978), String.Empty, errorMessage)
        Else
            errorMessage = String.Empty
            result = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276743697), _
                                                              StringResources.GetCachedString(1277125479) & recordId & StringResources.GetCachedString(1276871736) & code & StringResources.GetCachedString(1276645067) & level, _
                                                              False, True, True, StringResources.GetCachedString(1276647978), String.Empty, errorMessage)
        End If
        Return result
    End Function

#End Region

#Region "Verifica Existência"

    '''<summary>
    '''Verifica se existe o registro
    '''</summary>
    Public Shared Function CheckRecordExists(ByVal code As String, _
                                             ByVal recordId As Int32) As Boolean
        Return AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276712464), _
                                                         StringResources.GetCachedString(1276367880) & code & StringResources.GetCachedString(1277089428) & recordId, _
                                                         True, StringResources.GetCachedString(1276682617))
    End Function

#End Region

End Class
