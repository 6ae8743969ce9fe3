Partial Public NotInheritable Class AccountingRules

    Public Shared Function AllocateQuantities(ByVal documentId As Integer, ByVal documentKey As String, ByVal lineNumber As Integer, ByVal useFirstTable As Boolean) As Boolean
        Dim items As NORRARA.Dados.Recordset
        Dim lots As NORRARA.Dados.Recordset
        Dim result As Boolean
        Dim remaining As Double
        If Not AppSession.CurrentState.FeatureFlags.UsesLotControl() Then
            AllocateQuantities = False
        Else
            result = True
            If useFirstTable Then
                items = Nothing
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276367964) & lineNumber & StringResources.GetCachedString(1277109592) & documentKey & StringResources.GetCachedString(1277108864) & documentId & StringResources.GetCachedString(1276367392), items, String.Empty, True, String.Empty, False) > 0 Then
                    Do While Not items.EOF
                        remaining = NORRARA.Numeros.ValEx(ConvertUnitValue(items.ValueStr(StringResources.GetCachedString(1276368577)), items.ValueStr(StringResources.GetCachedString(1277014561)), CStr(items.ValueDouble(StringResources.GetCachedString(1276847112), 9)), items.ValueStr(StringResources.GetCachedString(1276978317)), False))
                        lots = Nothing
                        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276367789) & items.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & lineNumber & StringResources.GetCachedString(1276367866) & If(items.ValueStr(StringResources.GetCachedString(1277121806)) = String.Empty, String.Empty, StringResources.GetCachedString(1276367836) & items.ValueStr(StringResources.GetCachedString(1277121806)) & StringResources.GetCachedString(1276885380)) & StringResources.GetCachedString(1276367670), lots, String.Empty, True, String.Empty, False) > 0 Then
                            Do While Not lots.EOF
                                Dim allocated As Double = If(remaining < lots.ValueDouble(StringResources.GetCachedString(1276133158), 9), remaining, lots.ValueDouble(StringResources.GetCachedString(1276133158), 9))
                                result = result And AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276746538), _
                                    New String() {StringResources.GetCachedString(1277147689), StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276328734), StringResources.GetCachedString(1276328851)}, _
                                    New Object() {documentId, documentKey, lineNumber, items.ValueStr(StringResources.GetCachedString(1276684478)), allocated, lots.ValueStr(StringResources.GetCachedString(1276846295)), lots.ValueInteger(StringResources.GetCachedString(1277147689))}, _
                                    StringResources.GetCachedString(1277125479) & documentId & StringResources.GetCachedString(1276871736) & documentKey & StringResources.GetCachedString(1277163924) & items.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & lineNumber & StringResources.GetCachedString(1276367722) & lots.ValueStr(StringResources.GetCachedString(1276846295)) & StringResources.GetCachedString(1276367683) & lots.ValueInteger(StringResources.GetCachedString(1277147689)), _
                                    False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                                remaining -= allocated
                                If remaining <= 0 Then
                                    Exit Do
                                End If
                                lots.MoveNext()
                            Loop
                        End If
                        lots = Nothing
                        items.MoveNext()
                    Loop
                End If
                items = Nothing
            Else
                items = Nothing
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276367705) & lineNumber & StringResources.GetCachedString(1276367140) & documentKey & StringResources.GetCachedString(1276367120) & documentId & StringResources.GetCachedString(1276367229), items, String.Empty, True, String.Empty, False) > 0 Then
                    Do While Not items.EOF
                        remaining = NORRARA.Numeros.ValEx(ConvertUnitValue(items.ValueStr(StringResources.GetCachedString(1276368577)), items.ValueStr(StringResources.GetCachedString(1277014561)), CStr(items.ValueDouble(StringResources.GetCachedString(1276847112), 9)), items.ValueStr(StringResources.GetCachedString(1276978317)), False))
                        lots = Nothing
                        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276367789) & items.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & lineNumber & StringResources.GetCachedString(1276370678), lots, String.Empty, True, String.Empty, False) > 0 Then
                            Do While Not lots.EOF
                                Dim allocated As Double = If(remaining < lots.ValueDouble(StringResources.GetCachedString(1276133158), 9), remaining, lots.ValueDouble(StringResources.GetCachedString(1276133158), 9))
                                result = result And AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276743697), _
                                    New String() {StringResources.GetCachedString(1277147689), StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276327051), StringResources.GetCachedString(1276327889)}, _
                                    New Object() {documentId, documentKey, lineNumber, items.ValueStr(StringResources.GetCachedString(1276684478)), allocated, lots.ValueStr(StringResources.GetCachedString(1276846295)), lots.ValueInteger(StringResources.GetCachedString(1277147689))}, _
                                    StringResources.GetCachedString(1277125479) & documentId & StringResources.GetCachedString(1276871736) & documentKey & StringResources.GetCachedString(1277163924) & items.ValueStr(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1276645067) & lineNumber & StringResources.GetCachedString(1276370436) & lots.ValueStr(StringResources.GetCachedString(1276846295)) & StringResources.GetCachedString(1276370528) & lots.ValueInteger(StringResources.GetCachedString(1277147689)), _
                                    False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                                remaining -= allocated
                                If remaining <= 0 Then
                                    Exit Do
                                End If
                                lots.MoveNext()
                            Loop
                        End If
                        lots = Nothing
                        items.MoveNext()
                    Loop
                End If
                items = Nothing
            End If
            AllocateQuantities = result
        End If
    End Function

    Public Shared Function DeleteRecords(ByVal documentId As Integer, ByVal documentKey As String, ByVal lineNumber As Integer, ByVal useFirstTable As Boolean) As Boolean
        If AppSession.CurrentState.FeatureFlags.UsesLotControl() Then
            If useFirstTable Then
                DeleteRecords = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276746538), StringResources.GetCachedString(1277125479) & documentId & StringResources.GetCachedString(1276871736) & documentKey & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            Else
                DeleteRecords = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276743697), StringResources.GetCachedString(1277125479) & documentId & StringResources.GetCachedString(1276871736) & documentKey & StringResources.GetCachedString(1276645067) & lineNumber, False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            End If
        End If
    End Function

    Public Shared Function RecordMatchesValues(ByVal firstKey As String, ByVal secondKey As String, ByVal firstValue As Decimal, ByVal secondValue As Decimal) As Boolean
        Dim rs As NORRARA.Dados.Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276370557) & firstKey & StringResources.GetCachedString(1276370862) & secondKey, rs, String.Empty, True, String.Empty, False) > 0 Then
            If Not (firstValue = CDec(rs.ValueDouble(StringResources.GetCachedString(1276680119), 9)) AndAlso secondValue = CDec(rs.ValueDouble(StringResources.GetCachedString(1277118839), 9))) Then
                Return False
            End If
        Else
            Return False
        End If
        rs = Nothing
        Return True
    End Function

    Public Shared Function ValidateQuantity(ByVal itemCode As String, ByVal baseQuantity As Double, ByVal quantity As Double) As Boolean
        Dim showMessages As Boolean = True
        If IsSettingTwoEnabled() Then
            If AppSession.CurrentState.Logger.IsAuthorized() Then
                Return True
            End If
            showMessages = False
        End If
        Dim maxQuantity As Decimal = CDec(NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276981384), StringResources.GetCachedString(1276989866)), String.Empty)))
        Dim rs As NORRARA.Dados.Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276370872) & itemCode & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
            If NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276370695)))) = 1 Then
                If quantity < rs.ValueDouble(StringResources.GetCachedString(1276370715), 9) OrElse (rs.ValueDouble(StringResources.GetCachedString(1276370802), 9) > 0 AndAlso quantity > rs.ValueDouble(StringResources.GetCachedString(1276370802), 9)) Then
                    If showMessages Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276356016) & itemCode & StringResources.GetCachedString(1276370757) & ReportHelper.FormatFourDecimals(CStr(rs.ValueDouble(StringResources.GetCachedString(1276370715), 9)), String.Empty) & StringResources.GetCachedString(1276370146) & ReportHelper.FormatFourDecimals(CStr(rs.ValueDouble(StringResources.GetCachedString(1276370802), 9)), String.Empty) & StringResources.GetCachedString(1276370153), MsgBoxStyle.Information, String.Empty)
                    End If
                    Return False
                End If
            ElseIf maxQuantity > 0 AndAlso quantity > maxQuantity Then
                If showMessages Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276356016) & itemCode & StringResources.GetCachedString(1276370166) & ReportHelper.FormatFourDecimals(CStr(maxQuantity), String.Empty) & StringResources.GetCachedString(1276370153), MsgBoxStyle.Information, String.Empty)
                End If
                Return False
            End If
            If NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276369932)))) = 1 AndAlso rs.ValueDouble(StringResources.GetCachedString(1277148570), 9) > 0 AndAlso baseQuantity Mod rs.ValueDouble(StringResources.GetCachedString(1277148570), 9) <> 0 Then
                If showMessages Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276356016) & itemCode & StringResources.GetCachedString(1276370028) & CStr(rs.ValueDouble(StringResources.GetCachedString(1277148570), 9)) & StringResources.GetCachedString(1276370009), MsgBoxStyle.Information, String.Empty)
                End If
                Return False
            End If
        End If
        rs = Nothing
        Return True
    End Function

    Public Shared Function ComputeLotCost(ByVal itemCode As String, ByVal quantity As Double, ByVal unitCode As String, ByRef lotUnit As String, ByRef packages As Double, ByRef cost As Double, ByRef found As Boolean) As Boolean
        found = False
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim defaultUnit As String = String.Empty
        Dim packSize As Double
        Dim baseUnit As String = String.Empty
        packSize = 0
        Dim convertedQuantity As Double
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276370366) & itemCode & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
            defaultUnit = CStr(rs.Value(StringResources.GetCachedString(1276145889)))
            baseUnit = CStr(rs.Value(StringResources.GetCachedString(1276843879)))
            packSize = rs.ValueDouble(StringResources.GetCachedString(1277148570), 9)
        End If
        rs = Nothing
        If lotUnit = String.Empty Then
            lotUnit = defaultUnit
        End If
        If lotUnit = String.Empty OrElse (lotUnit <> String.Empty AndAlso defaultUnit <> String.Empty AndAlso Not lotUnit.Equals(defaultUnit, StringComparison.InvariantCultureIgnoreCase)) Then
            ComputeLotCost = False
        Else
            If packages <= 0 AndAlso packSize > 0 Then
                convertedQuantity = NORRARA.Numeros.ValEx(ConvertUnitValue(unitCode, baseUnit, CStr(quantity), itemCode, False))
                If convertedQuantity <= 0 Then
                    packages = 0
                Else
                    packages = Math.Round(convertedQuantity / packSize, 2)
                End If
            End If
            If NORRARA.Numeros.ValEx(NORRARA.Numeros.ParteDecimal(packages)) > 0 Then
                packages = Fix(packages) + 1
            End If
            If packages <= 0 Then
                packages = 1
            End If
            cost = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277153251), StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276688218) & lotUnit & StringResources.GetCachedString(1276645316), False)) * packages
            If AppSession.CurrentState.FeatureFlags.IsModuleEnabled(False, True) Then
                found = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276673106), StringResources.GetCachedString(1276347867) & lotUnit & StringResources.GetCachedString(1276370381) & itemCode & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617))
            End If
            ComputeLotCost = lotUnit.Length > 0 AndAlso packages > 0
        End If
    End Function

    Public Shared Sub RebuildSummaryTotals(ByVal recordId As Integer)
        Dim rs As NORRARA.Dados.Recordset
        Dim ids As List(Of Integer)
        Dim totals As New Hashtable
        ids = New List(Of Integer)
        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276370215) & If(recordId = -1, String.Empty, StringResources.GetCachedString(1276369570) & recordId), True, 0, False, String.Empty, String.Empty)
        Dim currentId, firstId, secondId, thirdId As Integer
        rs = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276369590) & If(recordId = -1, String.Empty, StringResources.GetCachedString(1276369613) & recordId & StringResources.GetCachedString(1276898440)) & StringResources.GetCachedString(1276369442), rs, String.Empty, True, String.Empty, False) > 0 Then
            Do While Not rs.EOF
                firstId = CInt(NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276893498)))))
                totals(StringResources.GetCachedString(1276369529) & firstId) = rs.ValueDouble(StringResources.GetCachedString(1277011557), 9)
                If Not ids.Contains(firstId) Then
                    ids.Add(firstId)
                End If
                rs.MoveNext()
            Loop
        End If
        rs = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276369478) & If(recordId = -1, String.Empty, StringResources.GetCachedString(1276369679) & recordId & StringResources.GetCachedString(1276898440)) & StringResources.GetCachedString(1276369774), rs, String.Empty, True, String.Empty, False) > 0 Then
            Do While Not rs.EOF
                secondId = CInt(NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276893498)))))
                totals(StringResources.GetCachedString(1276369126) & secondId) = rs.ValueDouble(StringResources.GetCachedString(1277011557), 9)
                If Not ids.Contains(secondId) Then
                    ids.Add(secondId)
                End If
                rs.MoveNext()
            Loop
        End If
        rs = Nothing
        Dim firstTotal, todayTotal, secondTotal As Double
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276369590) & If(recordId = -1, String.Empty, StringResources.GetCachedString(1276369613) & recordId & StringResources.GetCachedString(1276898440)) & StringResources.GetCachedString(1276369135) & AppSession.GetDatabase().CDataDB(CStr(Now.Date), True) & StringResources.GetCachedString(1276369103), rs, String.Empty, True, String.Empty, False) > 0 Then
            Do While Not rs.EOF
                thirdId = CInt(NORRARA.Numeros.Val(CStr(rs.Value(StringResources.GetCachedString(1276893498)))))
                totals(StringResources.GetCachedString(1276369006) & thirdId) = rs.ValueDouble(StringResources.GetCachedString(1277011557), 9)
                If Not ids.Contains(thirdId) Then
                    ids.Add(thirdId)
                End If
                rs.MoveNext()
            Loop
        End If
        rs = Nothing
        For Each currentId In ids
            firstTotal = NORRARA.Numeros.ValEx(NORRARA.Validacoes.NaoNulo(totals(StringResources.GetCachedString(1276369529) & currentId), String.Empty, False))
            todayTotal = NORRARA.Numeros.ValEx(NORRARA.Validacoes.NaoNulo(totals(StringResources.GetCachedString(1276369006) & currentId), String.Empty, False))
            secondTotal = NORRARA.Numeros.ValEx(NORRARA.Validacoes.NaoNulo(totals(StringResources.GetCachedString(1276369126) & currentId), String.Empty, False))
            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276369015) & NORRARA.Numeros.ValExStr(CStr(firstTotal), True) & StringResources.GetCachedString(1276369327) & NORRARA.Numeros.ValExStr(CStr(todayTotal), True) & StringResources.GetCachedString(1276369293) & NORRARA.Numeros.ValExStr(CStr(secondTotal), True) & StringResources.GetCachedString(1276369400) & currentId, True, 0, False, String.Empty, String.Empty)
        Next
        totals = Nothing
        ids = Nothing
    End Sub

    Public Shared Function IsFeatureEnabled() As Boolean
        Return NORRARA.Numeros.Val(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276369357))) = 1
    End Function

    Public Shared Sub InsertFromPopupMenu(ByRef textBox As TextBox, ByRef button As Button)
        Dim menu As New NORRARA.Visual.PopUpMenu
        Dim selected As String
        menu.AddMenu(StringResources.GetCachedString(1276369202), StringResources.GetCachedString(1276369160), False, False, True, True, Nothing)
        menu.AddMenu(StringResources.GetCachedString(1276369180), StringResources.GetCachedString(1276369273), False, False, True, True, Nothing)
        selected = menu.ShowPopupMenu(button)
        If selected <> String.Empty Then
            textBox.SelectedText = selected
        End If
    End Sub

    Public Shared Sub ReplaceDecimalPlaceholders(ByRef text As String, ByRef document As FiscalTextWriter.Document)
        If text.Trim.Length > 0 Then
            Dim placeholders As String() = {StringResources.GetCachedString(1276369160), StringResources.GetCachedString(1276369273)}
            For Each placeholder As String In placeholders
                If text.Contains(placeholder) Then
                    Select Case placeholder
                        Case StringResources.GetCachedString(1276369160)
                            text = text.Replace(placeholder, NORRARA.Formatacao.Formata_Numeros(document.Totals.Reform.CbsTotal, 2, False, String.Empty))
                        Case StringResources.GetCachedString(1276369273)
                            text = text.Replace(placeholder, NORRARA.Formatacao.Formata_Numeros(document.Totals.Reform.IbsTotal, 2, False, String.Empty))
                    End Select
                End If
            Next
        End If
    End Sub

    Public Shared Sub ShowMessage(ByVal message As String, ByVal style As MsgBoxStyle)
        If AppSession.IsInitialized Then
            PrintLine(AppSession.RetryCount, message)
            Exit Sub
        End If
        NORRARA.Geral.MsgBox(message, style, String.Empty)
    End Sub

    Public Shared Function IsWithinLimit(ByVal recordId As Integer) As Boolean
        If AppSession.CurrentState.FeatureFlags.GetLevel() < 3 OrElse NORRARA.Numeros.Val(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276135964))) <> 1 Then
            IsWithinLimit = True
        Else
            Dim rs As NORRARA.Dados.Recordset = Nothing
            Dim withinLimit As Boolean = True
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276369232) & recordId & StringResources.GetCachedString(1276372512), rs, String.Empty, True, String.Empty, False) > 0 Then
                withinLimit = rs.ValueDouble(StringResources.GetCachedString(1276680119), 9) <= rs.ValueDouble(StringResources.GetCachedString(1276372536), 9)
            End If
            rs = Nothing
            IsWithinLimit = withinLimit
        End If
    End Function

    Public Shared Function LoadItemsByCode(ByVal code As String, ByVal amount As Double) As List(Of PaymentEntry)
        Dim entries As New List(Of PaymentEntry)
        Dim rs As NORRARA.Dados.Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276372497) & code & StringResources.GetCachedString(1277079195) & NORRARA.Numeros.ValExStr(CStr(amount), True) & StringResources.GetCachedString(1276372555), rs, String.Empty, True, String.Empty, False) > 0 Then
            Do While Not rs.EOF
                Dim entry As New PaymentEntry
                entry.Description = UCase(rs.ValueStr(StringResources.GetCachedString(1276372903)))
                entry.Id = rs.ValueInteger(StringResources.GetCachedString(1276372918))
                entry.Amount = rs.ValueDouble(StringResources.GetCachedString(1276372870), 9)
                entry.Date = rs.ValueDate(StringResources.GetCachedString(1276372881))
                entries.Add(entry)
                rs.MoveNext()
            Loop
        End If
        rs = Nothing
        Return entries
    End Function

    Public Shared Function LoadItemsByFilter(ByVal recordId As Integer, ByVal firstFilter As String, ByVal secondFilter As String) As List(Of PaymentEntry)
        Dim entries As New List(Of PaymentEntry)
        Dim rs As NORRARA.Dados.Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276372963) & recordId & StringResources.GetCachedString(1277079172) & firstFilter & StringResources.GetCachedString(1276372959) & secondFilter & StringResources.GetCachedString(1276372784), rs, String.Empty, True, String.Empty, False) > 0 Then
            Do While Not rs.EOF
                Dim entry As New PaymentEntry
                entry.Description = UCase(rs.ValueStr(StringResources.GetCachedString(1276372903)))
                entry.Id = rs.ValueInteger(StringResources.GetCachedString(1276372918))
                entry.Amount = rs.ValueDouble(StringResources.GetCachedString(1276372870), 9)
                entry.Date = rs.ValueDate(StringResources.GetCachedString(1276372881))
                entries.Add(entry)
                rs.MoveNext()
            Loop
        End If
        rs = Nothing
        Return entries
    End Function

End Class
