Partial Public NotInheritable Class AccountingRules

    Public Shared Function ValidateAndSaveRecord(ByVal strEntryType As String,
                                                 ByVal dblQuantity As Double,
                                                 ByVal strItemCode As String,
                                                 ByVal strUnit As String,
                                                 ByVal strLocation As String,
                                                 ByVal blnIsInput As Boolean,
                                                 ByVal enmKind As RecordKind,
                                                 ByVal strDescription As String,
                                                 ByVal dblUnitValue As Double,
                                                 ByVal lngUserCode As Integer,
                                                 Optional ByVal datDate As Date = #1/1/1753#,
                                                 Optional ByVal blnShowMessages As Boolean = True,
                                                 Optional ByVal blnValidate As Boolean = True,
                                                 Optional ByVal blnProcessed As Boolean = False,
                                                 Optional ByVal lngBatchCode As Integer = 0,
                                                 Optional ByRef lngNewCode As Integer = 0) As Boolean

        If blnValidate Then
            If strItemCode = StringResources.Lookup(1277117186) Or strItemCode = StringResources.Lookup(1277117206) Then
                Return True
            End If

            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.Lookup(1276685106), StringResources.Lookup(1276648071) & strItemCode & StringResources.Lookup(1276645316), True, StringResources.Lookup(1276682617)) Then
                If blnShowMessages Then NORRARA.Geral.MsgBox(StringResources.Lookup(1276348773), MsgBoxStyle.Information, String.Empty)
                Return False
            End If

            If Not IsActiveRecord(strItemCode) Then Return True

            Select Case NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276843665), StringResources.Lookup(1276685106), StringResources.Lookup(1276648071) & strItemCode & StringResources.Lookup(1276645316), False))
                Case 1, 3, 4, 5
                    If IsFeatureEnabled2() AndAlso Not (lngBatchCode > 0) Then
                        If blnShowMessages Then NORRARA.Geral.MsgBox(StringResources.Lookup(1276352176), MsgBoxStyle.Exclamation, String.Empty)
                        Return False
                    End If

                    If lngBatchCode > 0 Then
                        If (Not AppSession.GetDatabase().TBRegistroExiste(StringResources.Lookup(1276646155), StringResources.Lookup(1277005263) & lngBatchCode, True, StringResources.Lookup(1276682617))) Then
                            If blnShowMessages Then NORRARA.Geral.MsgBox(StringResources.Lookup(1276352223) & lngBatchCode & StringResources.Lookup(1276871750), MsgBoxStyle.Exclamation, String.Empty)
                            Return False

                        ElseIf (NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1277016626), StringResources.Lookup(1276646155), StringResources.Lookup(1277005263) & lngBatchCode, False))) = 1 Then
                            If blnShowMessages Then NORRARA.Geral.MsgBox(StringResources.Lookup(1276352223) & lngBatchCode & StringResources.Lookup(1276352059), MsgBoxStyle.Exclamation, String.Empty)
                            Return False
                        End If

                    End If
                Case Else
                    Return True
            End Select
        End If

        Dim strItemUnit As String
        If Trim(strUnit) <> String.Empty Then
            strItemUnit = LCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276843879), StringResources.Lookup(1276685106), StringResources.Lookup(1276648071) & strItemCode & StringResources.Lookup(1276645316), False)))
            If LCase(Trim(strUnit)) <> strItemUnit Then
                dblQuantity = ConvertUnitValue(strUnit, strItemUnit, dblQuantity, strItemCode, False)
            End If
        End If

        lngNewCode = AppSession.GetDatabase().TBNovoCodigo(StringResources.Lookup(1276689951), StringResources.Lookup(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)

        Dim blnResult As Boolean = AppSession.GetDatabase().TBGravaRegistro(StringResources.Lookup(1276689951),
                                                          New String() {StringResources.Lookup(1276644844), StringResources.Lookup(1276650351), StringResources.Lookup(1276847112), StringResources.Lookup(1276684478), StringResources.Lookup(1276644303), StringResources.Lookup(1276352012), StringResources.Lookup(1276352098), StringResources.Lookup(1276966801), StringResources.Lookup(1276352113), StringResources.Lookup(1276352069), StringResources.Lookup(1276685264), StringResources.Lookup(1276352094), StringResources.Lookup(1276694838)},
                                                          New String() {lngNewCode, strEntryType, dblQuantity, strItemCode, strLocation, CInt(enmKind), strDescription, If(blnIsInput, 1, 0), dblUnitValue, If(datDate = #1/1/1753#, Now.Date, datDate), lngUserCode, If(blnProcessed, 1, 0), lngBatchCode},
                                                          StringResources.Lookup(1276644309) & lngNewCode, False, True, StringResources.Lookup(1276648086), StringResources.Lookup(1276648177), False, False, False,
                                                          StringResources.Lookup(1276352433) & strItemCode & StringResources.Lookup(1276644595) & If(blnIsInput, StringResources.Lookup(1276352399), StringResources.Lookup(1276352384)) & StringResources.Lookup(1276644595) & dblQuantity, String.Empty)

        If Not blnResult Then
            If blnShowMessages Then NORRARA.Geral.MsgBox(StringResources.Lookup(1276352408) & strItemCode & StringResources.Lookup(1276686285), MsgBoxStyle.Information, String.Empty)
            Return False
        End If

        Return True

    End Function

    Public Shared Function IsActiveRecord(ByVal strItemCode As String) As Boolean

        Dim strSql As String
        Dim objRecordset As NORRARA.Dados.Recordset = Nothing
        Dim intStatus As Short
        Dim blnControlBalance As Boolean

        Select Case strItemCode
            Case StringResources.Lookup(1277117186), StringResources.Lookup(1277117206)
                Return False
        End Select

        strSql = StringResources.Lookup(1276352288) & strItemCode & StringResources.Lookup(1276645316)

        If (AppSession.GetDatabase().TBExecutaSql(strSql, objRecordset, String.Empty, True, String.Empty, False) > 0) Then

            intStatus = CShort(objRecordset.ValueInteger(StringResources.Lookup(1277022822)))
            blnControlBalance = objRecordset.ValueInteger(StringResources.Lookup(1276352356)) = 0
            objRecordset = Nothing

            Return ApplyStatusFlag(intStatus, blnControlBalance)

        End If

        Return False

    End Function

    Public Shared Function ApplyStatusFlag(ByVal enmStatus As StatusCode, ByVal blnControlBalance As Boolean) As Boolean

        If enmStatus = StatusCode.None OrElse enmStatus = StatusCode.Inactive Then Return False

        Return blnControlBalance

    End Function

    Public Shared Function CheckStockAvailable(ByVal strItemCode As String,
                                               ByVal dblQuantity As Double,
                                               ByVal strUnit As String,
                                               Optional ByVal datDate As Date = #1/1/1753#,
                                               Optional ByVal lngBatchCode As Integer = 0) As Boolean

        If strItemCode = StringResources.Lookup(1277117186) Or strItemCode = StringResources.Lookup(1277117206) Then
            Return True
        ElseIf NORRARA.Numeros.Val(AppSession.CurrentState.FieldValues.GetStoredValue(StringResources.Lookup(1276641681), StringResources.Lookup(1276352379))) = 0 Then
            Return True
        ElseIf Not IsActiveRecord(strItemCode) Then
            Return True
        End If

        If Not IsFeatureEnabled2() Then lngBatchCode = 0

        Dim strItemUnit As String

        Select Case CInt(NORRARA.Numeros.Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276843665), StringResources.Lookup(1276685106), StringResources.Lookup(1276648071) & strItemCode & StringResources.Lookup(1276645316), False)))
            Case 1, 3, 4, 5
            Case Else
                Return True
        End Select

        If Trim(strUnit) <> String.Empty Then
            strItemUnit = LCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276843879), StringResources.Lookup(1276685106), StringResources.Lookup(1276648071) & strItemCode & StringResources.Lookup(1276645316), False)))
            If LCase(Trim(strUnit)) <> strItemUnit Then
                dblQuantity = ConvertUnitValue(strUnit, strItemUnit, dblQuantity, strItemCode, False)
            End If
        End If

        If GetBalance(strItemCode, False, True, datDate, True, lngBatchCode) < dblQuantity Then
            ShowMessage(StringResources.Lookup(1276352345) & strItemCode & StringResources.Lookup(1276645201) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276650351), StringResources.Lookup(1276685106), StringResources.Lookup(1276648071) & strItemCode & StringResources.Lookup(1276645316), False) & StringResources.Lookup(1276641638), MsgBoxStyle.Exclamation)
            Return False
        Else
            Return True
        End If

    End Function

    Public Shared Function GetBalance(ByVal strItemCode As String,
                                      ByVal blnShowMessages As Boolean,
                                      ByVal blnDetailed As Boolean,
                                      Optional ByVal datDate As Date = #1/1/1753#,
                                      Optional ByVal blnCheckActive As Boolean = True,
                                      Optional ByVal lngBatchCode As Integer = 0) As Double

        If strItemCode = StringResources.Lookup(1277117186) OrElse strItemCode = StringResources.Lookup(1277117206) Then
            Return 0
        ElseIf blnCheckActive AndAlso Not IsActiveRecord(strItemCode) Then
            If blnShowMessages Then NORRARA.Geral.MsgBox(StringResources.Lookup(1277158767) & strItemCode & StringResources.Lookup(1276351624), MsgBoxStyle.Information, String.Empty)
            Return 0
        End If

        Dim strWhere As String = StringResources.Lookup(1276857679) & strItemCode & StringResources.Lookup(1276885380)

        If lngBatchCode > 0 Then
            If IsFeatureEnabled2() Then
                strWhere = strWhere & StringResources.Lookup(1276351700) & lngBatchCode
            Else
                lngBatchCode = 0
            End If
        End If

        If datDate > #1/1/1753# Then
            strWhere = strWhere & StringResources.Lookup(1276351530) & AppSession.GetDatabase().CDataDB(datDate, True)
        End If

        Dim dblBalance As Double = 0
        Dim objRs As NORRARA.Dados.Recordset = Nothing

        If AppSession.GetDatabase().TBExecutaSql(StringResources.Lookup(1276351494) & strWhere, objRs, String.Empty, True, String.Empty, False) > 0 Then
            dblBalance = objRs.ValueDouble(StringResources.Lookup(1276900229), 9)
        End If
        objRs = Nothing

        If AppSession.GetDatabase().TBExecutaSql(StringResources.Lookup(1276351568) & strWhere, objRs, String.Empty, True, String.Empty, False) > 0 Then
            dblBalance -= objRs.ValueDouble(StringResources.Lookup(1276900229), 9)
        End If
        objRs = Nothing

        Return Math.Round(dblBalance, 4)

    End Function

    Public Shared Function CalculateTotals(ByVal strItemCode As String,
                                           Optional ByVal datDate As Date = #1/1/1753#,
                                           Optional ByRef dblEntries As Double = 0,
                                           Optional ByRef dblTransfers As Double = 0,
                                           Optional ByRef dblReserved As Double = 0,
                                           Optional ByRef dblOpeningBalance As Double = 0,
                                           Optional ByRef dblPending As Double = 0,
                                           Optional ByVal blnIncludePending As Boolean = True,
                                           Optional ByVal blnIncludeOpening As Boolean = True,
                                           Optional ByVal blnIncludeReserved As Boolean = True) As Double

        Dim objRs As NORRARA.Dados.Recordset = Nothing
        Dim dblValue As Double, dblTotal As Double
        Dim strItemUnit As String
        Dim objRsAux As NORRARA.Dados.Recordset = Nothing

        dblEntries = 0
        dblTransfers = 0
        dblReserved = 0
        dblOpeningBalance = 0
        dblPending = 0

        If blnIncludeOpening Then
            dblOpeningBalance = GetBalance(strItemCode, False, True, datDate, True, 0)
            dblTotal = dblOpeningBalance
        End If

        strItemUnit = LCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276843879), StringResources.Lookup(1276685106), StringResources.Lookup(1276648071) & strItemCode & StringResources.Lookup(1276645316), False)))

        If AppSession.GetDatabase().TBExecutaSql(StringResources.Lookup(1276351971) & strItemCode & StringResources.Lookup(1276351158) & AppSession.GetDatabase().CDataDB(datDate, True) & StringResources.Lookup(1276351203), objRs, String.Empty, True, String.Empty, False) > 0 Then
            Do While Not objRs.EOF
                If LCase(Trim(objRs.Value(StringResources.Lookup(1276843879)))) <> strItemUnit Then
                    If LCase(Trim(objRs.Value(StringResources.Lookup(1276843879)))) = String.Empty Then
                        dblValue = NORRARA.Numeros.Val(objRs.Value(StringResources.Lookup(1276900229)))
                    Else
                        dblValue = ConvertUnitValue(LCase(Trim(objRs.Value(StringResources.Lookup(1276843879)))), strItemUnit, NORRARA.Numeros.Val(objRs.Value(StringResources.Lookup(1276900229))), strItemCode, True)
                    End If
                    If dblValue = -1 Then
                        NORRARA.Geral.MsgBox(StringResources.Lookup(1276351187) & LCase(Trim(objRs.Value(StringResources.Lookup(1276843879)))) & StringResources.Lookup(1276237699) & strItemUnit & StringResources.Lookup(1276351032), MsgBoxStyle.Exclamation, String.Empty)
                        dblValue = 0
                    End If
                Else
                    dblValue = NORRARA.Numeros.Val(objRs.Value(StringResources.Lookup(1276900229)))
                End If
                dblEntries = dblEntries + dblValue
                objRs.MoveNext()
            Loop
        End If
        dblTotal += dblEntries
        objRs = Nothing

        If AppSession.GetDatabase().TBExecutaSql(StringResources.Lookup(1276351393) & strItemCode & StringResources.Lookup(1276351290) & AppSession.GetDatabase().CDataDB(datDate, True), objRs, String.Empty, True, String.Empty, False) > 0 Then
            Do While Not objRs.EOF
                dblValue = NORRARA.Numeros.Val(objRs.Value(StringResources.Lookup(1276900229)))
                dblTransfers = dblTransfers + dblValue
                objRs.MoveNext()
            Loop
        End If
        dblTotal += dblTransfers
        objRs = Nothing

        If blnIncludeReserved Then
            If AppSession.GetDatabase().TBExecutaSql(StringResources.Lookup(1276351350) & strItemCode & StringResources.Lookup(1276350672), objRs, String.Empty, True, String.Empty, False) > 0 Then
                Do While Not objRs.EOF
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.Lookup(1276350560) & AppSession.GetDatabase().CDataDB(datDate, True) & StringResources.Lookup(1276350914) & objRs.Value(StringResources.Lookup(1276684478)) & StringResources.Lookup(1276645316), objRsAux, String.Empty, True, String.Empty, False) > 0 Then
                        dblValue = NORRARA.Numeros.Val(objRsAux.Value(StringResources.Lookup(1276350775))) * NORRARA.Numeros.Val(objRs.Value(StringResources.Lookup(1276350727)))
                        dblReserved = dblReserved + dblValue
                    End If
                    objRsAux = Nothing
                    objRs.MoveNext()
                Loop
            End If
            dblTotal -= dblReserved
            objRs = Nothing
        End If

        If blnIncludePending Then
            If AppSession.GetDatabase().TBExecutaSql(StringResources.Lookup(1276350741) & strItemCode & StringResources.Lookup(1276354105) & AppSession.GetDatabase().CDataDB(datDate, True) & StringResources.Lookup(1276354148), objRs, String.Empty, True, String.Empty, False) > 0 Then
                Do While Not objRs.EOF
                    If LCase(Trim(objRs.Value(StringResources.Lookup(1276843879)))) <> strItemUnit Then
                        If LCase(Trim(objRs.Value(StringResources.Lookup(1276843879)))) = String.Empty Then
                            dblValue = NORRARA.Numeros.Val(objRs.Value(StringResources.Lookup(1276900229)))
                        Else
                            dblValue = ConvertUnitValue(LCase(Trim(objRs.Value(StringResources.Lookup(1276843879)))), strItemUnit, NORRARA.Numeros.Val(objRs.Value(StringResources.Lookup(1276900229))), strItemCode, True)
                        End If
                        If dblValue = -1 Then
                            NORRARA.Geral.MsgBox(StringResources.Lookup(1276351187) & LCase(Trim(objRs.Value(StringResources.Lookup(1276843879)))) & StringResources.Lookup(1276237699) & strItemUnit & StringResources.Lookup(1276351032), MsgBoxStyle.Exclamation, String.Empty)
                            dblValue = 0
                        End If
                    Else
                        dblValue = NORRARA.Numeros.Val(objRs.Value(StringResources.Lookup(1276900229)))
                    End If
                    dblPending = dblPending + dblValue
                    objRs.MoveNext()
                Loop
            End If
            dblTotal -= dblPending
        End If

        objRs = Nothing

        Return dblTotal

    End Function

    Public Shared Function AreUnitsDifferent(ByVal strUnit1 As String, ByVal strUnit2 As String) As Boolean

        strUnit1 = UCase(strUnit1)
        strUnit2 = UCase(strUnit2)

        Dim arrGroup1 As String() = New String() {StringResources.Lookup(1276894417), StringResources.Lookup(1276964347)}
        If arrGroup1.Contains(strUnit1) Then strUnit1 = StringResources.Lookup(1276894417)
        If arrGroup1.Contains(strUnit2) Then strUnit2 = StringResources.Lookup(1276894417)

        Dim arrGroup2 As String() = New String() {StringResources.Lookup(1276963889), StringResources.Lookup(1276649562), StringResources.Lookup(1276679318)}
        If arrGroup2.Contains(strUnit1) Then strUnit1 = StringResources.Lookup(1276963889)
        If arrGroup2.Contains(strUnit2) Then strUnit2 = StringResources.Lookup(1276963889)

        Return strUnit1 <> strUnit2

    End Function

    Public Shared Function GetRelatedCodes(ByVal strCode As String, ByVal strGroup As String) As String()

        strCode = UCase(Trim(strCode))

        Dim objRs As NORRARA.Dados.Recordset = Nothing
        Dim strFilter As String, strRelated As String
        Dim lstCodes As New List(Of String)

        strFilter = String.Empty
        If Not String.IsNullOrWhiteSpace(strGroup) Then
            strFilter = AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1277014561), StringResources.Lookup(1276646325), StringResources.Lookup(1276688218) & strGroup.Replace("'", "''") & StringResources.Lookup(1276645316), False)
            If strFilter.Length > 0 Then
                strFilter = StringResources.Lookup(1276354135) & strFilter & StringResources.Lookup(1276354475) & strFilter & StringResources.Lookup(1276354493)
            End If
        End If

        If AppSession.GetDatabase().TBExecutaSql(StringResources.Lookup(1276354448) & strCode.Replace("'", "''") & StringResources.Lookup(1276354475) & strCode.Replace("'", "''") & StringResources.Lookup(1276354348) & strFilter & StringResources.Lookup(1276354304), objRs, String.Empty, True, String.Empty, False) > 0 Then
            Do While Not objRs.EOF
                strRelated = String.Empty
                If UCase(objRs.ValueStr(StringResources.Lookup(1276354368))) = strCode Then
                    strRelated = UCase(objRs.ValueStr(StringResources.Lookup(1276354387)))
                ElseIf UCase(objRs.ValueStr(StringResources.Lookup(1276354387))) = strCode Then
                    strRelated = UCase(objRs.ValueStr(StringResources.Lookup(1276354368)))
                End If
                If Not String.IsNullOrWhiteSpace(strRelated) Then
                    lstCodes.Add(strRelated)
                End If
                objRs.MoveNext()
            Loop
        End If

        If lstCodes.Count <= 0 Then
            Return New String() {strCode}
        Else
            Return lstCodes.ToArray()
        End If

    End Function

    Public Shared Function ConvertUnitValue(ByVal strFromUnit As String,
                                            ByVal strToUnit As String,
                                            ByVal strValue As String,
                                            ByVal strItemCode As String,
                                            ByVal blnReturnErrorFlag As Boolean) As String

        If String.IsNullOrWhiteSpace(strFromUnit) OrElse String.IsNullOrWhiteSpace(strToUnit) Then
            Return strValue
        End If

        strFromUnit = strFromUnit.ToUpper().Trim()
        strToUnit = strToUnit.ToUpper().Trim()

        If strFromUnit = strToUnit Then
            Return strValue
        End If

        strFromUnit = strFromUnit.Replace(StringResources.Lookup(1276649562), StringResources.Lookup(1276963889))
        strToUnit = strToUnit.Replace(StringResources.Lookup(1276649562), StringResources.Lookup(1276963889))

        Dim strResult As String = String.Empty

        If strFromUnit = StringResources.Lookup(1276963889) AndAlso strToUnit = StringResources.Lookup(1276353698) Then
            strResult = NORRARA.DataHora.ConvHoraDecimal(strValue, False, False, String.Empty)
            strResult = NORRARA.Numeros.ValEx(strResult, 0)
        ElseIf strFromUnit = StringResources.Lookup(1276353698) AndAlso strToUnit = StringResources.Lookup(1276963889) Then
            strResult = NORRARA.DataHora.ConvDecimalHora(CDbl(strValue), False, String.Empty, False)
        ElseIf strFromUnit = StringResources.Lookup(1276894417) AndAlso strToUnit = StringResources.Lookup(1276964347) OrElse strToUnit = StringResources.Lookup(1276894417) AndAlso strFromUnit = StringResources.Lookup(1276964347) Then
            strResult = strValue
        Else
            Dim dblFactor As Double = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276353707), StringResources.Lookup(1276668208), StringResources.Lookup(1277075578) & strItemCode & StringResources.Lookup(1276353725) & strFromUnit & StringResources.Lookup(1276353684) & strToUnit & StringResources.Lookup(1276645316), False), 0)
            If dblFactor = 0 Then
                dblFactor = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276353707), StringResources.Lookup(1276668208), StringResources.Lookup(1277075578) & strItemCode & StringResources.Lookup(1276353684) & strFromUnit & StringResources.Lookup(1276353725) & strToUnit & StringResources.Lookup(1276645316), False), 0)
                If dblFactor <> 0 Then
                    dblFactor = 1 / dblFactor
                End If
            End If

            If dblFactor = 0 AndAlso strItemCode.Trim() <> String.Empty Then
                dblFactor = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276353707), StringResources.Lookup(1276668208), StringResources.Lookup(1276353775) & strFromUnit & StringResources.Lookup(1276353684) & strToUnit & StringResources.Lookup(1276645316), False), 0)
                If dblFactor = 0 Then
                    dblFactor = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.Lookup(1276353707), StringResources.Lookup(1276668208), StringResources.Lookup(1276353743) & strFromUnit & StringResources.Lookup(1276353725) & strToUnit & StringResources.Lookup(1276645316), False), 0)
                    If dblFactor <> 0 Then
                        dblFactor = 1 / dblFactor
                    End If
                End If
            End If

            If dblFactor <= 0 Then
                If blnReturnErrorFlag Then
                    strResult = StringResources.Lookup(1276644140)
                Else
                    strResult = strValue
                End If
            Else
                strResult = NORRARA.Numeros.ValEx(strValue, 0) * dblFactor
            End If
        End If

        Return strResult

    End Function

    Public Shared Function GetDefaultUnitCode() As String

        Dim strValue As String = Trim(AppSession.CurrentState.FieldValues.GetStoredValue(StringResources.Lookup(1276989655), StringResources.Lookup(1276989496)))
        Return If(strValue = String.Empty, StringResources.Lookup(1276353583), strValue)

    End Function

    Public Shared Function GetDefaultUnitName() As String

        Dim strValue As String = Trim(AppSession.CurrentState.FieldValues.GetStoredValue(StringResources.Lookup(1276989655), StringResources.Lookup(1276989445)))
        Return If(strValue = String.Empty, StringResources.Lookup(1276353539), strValue)

    End Function

End Class
