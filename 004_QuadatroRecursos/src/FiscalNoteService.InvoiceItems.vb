Partial Public NotInheritable Class FiscalNoteService

    Private Sub FillInvoiceItems(ByRef document As FiscalTextWriter.Document, ByRef source As NORRARA.Dados.Recordset, ByVal isSimpleNational As Boolean, _
                                 ByVal serviceCityCode As Integer, ByRef commonMarginRate As Double, ByVal keepRegularTaxes As Boolean, ByRef hasRetainedSt As Boolean, _
                                 ByVal showDeferral As Boolean, ByVal legacyFlag As Boolean, ByRef hasService As Boolean, ByVal useCst300 As Boolean, _
                                 ByVal forceRegular As Boolean, ByRef hasInterstateItems As Boolean)

        Dim icmsAmount As Double = 0
        Dim index As Integer
        Dim items As NORRARA.Dados.Recordset
        Dim icmsCst As Integer
        Dim text As String
        Dim hasIcms As Boolean
        Dim ipiCode As Integer
        Dim icmsBaseAmount As Double
        Dim stAmount As Double
        Dim csosn As Integer
        Dim stReduction As Double
        Dim stMargin As Double
        Dim stBaseAmount As Double
        Dim hasSt As Boolean
        Dim icmsPercent As Double
        Dim stPercent As Double
        Dim icmsReduction As Double
        Dim ipiAmount As Double
        Dim icmsModality As String
        Dim fcpNote As String
        Dim serviceItem As Boolean
        Dim itemText As String
        Dim isGrouped As Boolean
        Dim hasIpi As Boolean
        Dim unitText As String = String.Empty
        Dim operationCode As String = String.Empty
        Dim simpleCreditRate As Double
        Dim previous As NORRARA.Dados.Recordset
        Dim simpleCreditValue As Double
        Dim serviceRate As Double
        Dim parts As String()
        Dim creditBase As Double
        Dim interRate As Double
        Dim ipiPercent As Double
        Dim serviceBase As Double
        Dim serviceValue As Double
        Dim expenses As Double
        Dim hasIssqn As Boolean
        Dim stModality As String
        Dim needsInterstate As Boolean
        Dim isIssService As Boolean
        Dim hasCredit As Boolean
        Dim hasStTotal As Boolean
        Dim discountTotal As Double
        Dim difference As Double
        Dim defaultIssRate As Double
        Dim currentText As String
        Dim parsed As AccountingRules.ParsedRecord
        Dim federalRate As Double
        Dim stateRate As Double
        Dim cityRate As Double
        Dim importRate As Double
        Dim unitSuffix As String = String.Empty

        itemText = String.Empty
        text = String.Empty
        items = Nothing
        previous = Nothing
        isGrouped = False
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276383187) & source.Value(StringResources.GetCachedString(1276846295)) & StringResources.GetCachedString(1276885380) & StringResources.GetCachedString(1276382353) & NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1276647699))) & StringResources.GetCachedString(1276382404) & StringResources.GetCachedString(1276366674), items, String.Empty, True, String.Empty, False) <= 0 Then
            items = Nothing
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276382268) & source.Value(StringResources.GetCachedString(1276846295)) & StringResources.GetCachedString(1276885380) & StringResources.GetCachedString(1276382353) & NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1276647699))) & StringResources.GetCachedString(1276382693) & StringResources.GetCachedString(1276366674), items, String.Empty, True, String.Empty, False) <= 0 Then
                items = Nothing
                Exit Sub
            End If
            isGrouped = True
        End If
        icmsModality = StringResources.GetCachedString(1276963728)
        stModality = StringResources.GetCachedString(1276963833)
        operationCode = NORRARA.Formatacao.So_Numeros(source.Value(StringResources.GetCachedString(1276712464)), False)
        index = 0
        Do While Not items.EOF
            If NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277086658))) = 1 Then
                operationCode = NORRARA.Formatacao.So_Numeros(items.Value(StringResources.GetCachedString(1276684478)), False)
            ElseIf NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277086658))) = 0 Or (NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277086658))) = 2 And isGrouped) Then
                hasInterstateItems = hasInterstateItems OrElse items.ValueInteger(StringResources.GetCachedString(1277128357)) = 1
                ReDim Preserve document.Entries(index)
                itemText = ConcatMatchingValues(source.Value(StringResources.GetCachedString(1276846295)), CInt(NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1276647699)))), CInt(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277025947)))), items.Value(StringResources.GetCachedString(1277124920))) & StringResources.GetCachedString(1276644595) & items.Value(StringResources.GetCachedString(1276648922))
                If showDeferral AndAlso FiscalItemRules.IsFeatureEnabled() AndAlso AccountingRules.IsFirstFlagEnabled() AndAlso items.ValueDouble(StringResources.GetCachedString(1277128321), 9) > 0 AndAlso items.ValueDouble(StringResources.GetCachedString(1277124201), 9) > 0 Then
                    itemText = StringResources.GetCachedString(1276382684) & ReportHelper.FormatTwoDecimals(items.ValueDouble(StringResources.GetCachedString(1277124201), 9), String.Empty) & StringResources.GetCachedString(1276978245) & Trim(itemText)
                End If
                itemText = Trim(itemText)
                document.Entries(index).Product.Description = Trim(Left(itemText, 500))
                itemText = String.Empty
                If isGrouped Then
                    serviceItem = False
                    document.Entries(index).Product.Code = StringResources.GetCachedString(1276712464) & operationCode
                Else
                    serviceItem = (NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124824))) = 1)
                    document.Entries(index).Product.Code = items.Value(StringResources.GetCachedString(1276684478))
                End If
                document.Entries(index).Product.IsService = serviceItem
                If serviceItem Then
                    document.Entries(index).Tax.ServiceListCode = CInt(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277125448))))
                    document.Entries(index).Tax.CityCode = CInt(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277125464))))
                    If document.Entries(index).Tax.ServiceListCode = 108 Then
                        document.Entries(index).Tax.ServiceListCode = 105
                        document.Entries(index).Tax.CityCode = 614
                    End If
                Else
                    document.Entries(index).Tax.ServiceListCode = 0
                    document.Entries(index).Tax.CityCode = 0
                End If
                If Trim(items.Value(StringResources.GetCachedString(1276842962))) <> String.Empty Then
                    document.Entries(index).Product.Barcode = NORRARA.Formatacao.So_Numeros(Trim(items.Value(StringResources.GetCachedString(1276842962))), False)
                ElseIf Trim(items.Value(StringResources.GetCachedString(1276842785))) <> String.Empty Then
                    document.Entries(index).Product.Barcode = NORRARA.Formatacao.So_Numeros(Trim(items.Value(StringResources.GetCachedString(1276842785))), False)
                Else
                    document.Entries(index).Product.Barcode = String.Empty
                End If
                document.Entries(index).Product.Ncm = items.Value(StringResources.GetCachedString(1276857142))
                unitText = AccountingRules.SplitCodeSuffix(Trim(items.Value(StringResources.GetCachedString(1276842564))), unitSuffix)
                If Trim(unitText) = String.Empty Then
                    If serviceItem Then
                        unitText = StringResources.GetCachedString(1276676991)
                    ElseIf isGrouped Then
                        unitText = StringResources.GetCachedString(1276829189)
                    End If
                End If
                document.Entries(index).Product.Unit = unitText
                document.Entries(index).Product.CFOP = operationCode
                document.Entries(index).Product.Name = UCase(If(Trim(items.Value(StringResources.GetCachedString(1276843879))) = String.Empty, StringResources.GetCachedString(1276641373), Trim(items.Value(StringResources.GetCachedString(1276843879)))))
                document.Entries(index).Product.Quantity = ReportHelper.FormatUnitCell(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276847112))), String.Empty, True)
                document.Entries(index).Product.UnitValue = ReportHelper.FormatQuantityCell(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276854141))), String.Empty, True)
                If items.ValueStr(StringResources.GetCachedString(1277124632)) <> String.Empty Then
                    document.Entries(index).Product.TaxUnit = UCase(items.ValueStr(StringResources.GetCachedString(1277124632)))
                    document.Entries(index).Product.TaxQuantity = ReportHelper.FormatUnitCell(items.ValueStr(StringResources.GetCachedString(1277124718)), String.Empty, True)
                    document.Entries(index).Product.TaxUnitPrice = ReportHelper.FormatQuantityCell(items.ValueStr(StringResources.GetCachedString(1277124675)), String.Empty, True)
                Else
                    document.Entries(index).Product.TaxUnit = String.Empty
                    document.Entries(index).Product.TaxQuantity = 0
                    document.Entries(index).Product.TaxUnitPrice = 0
                End If
                document.Entries(index).Product.ExTipi = items.Value(StringResources.GetCachedString(1277124988))
                document.Entries(index).Product.Cest = items.Value(StringResources.GetCachedString(1277124939))
                document.Entries(index).Product.OrderNumber = items.Value(StringResources.GetCachedString(1277124955))
                document.Entries(index).Product.OrderItem = items.Value(StringResources.GetCachedString(1277085990))
                document.Entries(index).Product.TotalValue = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276893796))), String.Empty)
                document.Entries(index).Values.Devolution.Amount = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276339621))), String.Empty)
                document.Entries(index).Product.ExcludedFromTotal = (NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276979161))) = 2)
                document.Entries(index).Product.Freight = NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276852153)))
                document.Entries(index).Product.Insurance = NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276852194)))
                If NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277121366))) > 0 Then
                    document.Entries(index).Product.Discount = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.CalculaPercentual(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276893796))), NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277121366))), False, True), String.Empty)
                ElseIf NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277120682))) > 0 Then
                    document.Entries(index).Product.Discount = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277120682))), String.Empty)
                Else
                    document.Entries(index).Product.Discount = 0
                End If
                If document.Header.Kind = OutputKind.NotaComplementar AndAlso document.Entries(index).Product.Discount > 0 Then
                    document.Entries(index).Product.TotalValue -= document.Entries(index).Product.Discount
                End If
                expenses = NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124216)))
                If isGrouped AndAlso expenses <= 0 AndAlso NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277124216))) > 0 Then
                    expenses = NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277124216)))
                End If
                document.Entries(index).Product.OtherExpenses = expenses
                If NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277123919))) > 0 Then
                    document.Entries(index).Additional.DeclarationNumber = Trim(source.Value(StringResources.GetCachedString(1277123900)))
                    document.Entries(index).Additional.DeclarationDate = source.ValueDate(StringResources.GetCachedString(1277123855))
                    document.Entries(index).Additional.ClearancePlace = Trim(NORRARA.Formatacao.Tira_Acentos(NORRARA.Formatacao.Tira_Simbolos(source.Value(StringResources.GetCachedString(1277123945)), False, False, True, String.Empty, False, False, True, False)))
                    document.Entries(index).Additional.ClearanceState = UCase(Trim(source.Value(StringResources.GetCachedString(1277123964))))
                    document.Entries(index).Additional.ClearanceDate = source.ValueDate(StringResources.GetCachedString(1277123864))
                    document.Entries(index).Additional.ExporterCode = CInt(NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1276685264))))
                    document.Entries(index).Additional.Transport = CType(CInt(NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277123244)))), FiscalTextWriter.TransportMode)
                    document.Entries(index).Additional.MarineFreightFee = source.ValueDouble(StringResources.GetCachedString(1277123210), 9)
                    document.Entries(index).Additional.Import = CType(CInt(NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277123297)))), FiscalTextWriter.ImportType)
                    document.Entries(index).Additional.AdditionNumber = 1
                    document.Entries(index).Additional.AdditionSequence = 1
                    document.Entries(index).Additional.ManufacturerCode = CInt(NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1276685264))))
                End If
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276382518) & NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1276647699))) & StringResources.GetCachedString(1276381744) & Trim(source.Value(StringResources.GetCachedString(1276846295))) & StringResources.GetCachedString(1276381795) & Trim(items.Value(StringResources.GetCachedString(1276684478))) & StringResources.GetCachedString(1276381779) & NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276989734))), previous, String.Empty, True, String.Empty, False) > 0 Then
                    document.Entries(index).Product.ReferencedNumber = Trim(Left(Trim(previous.Value(StringResources.GetCachedString(1276347019))), 15))
                    If document.Entries(index).Product.ReferencedNumber <> String.Empty Then
                        document.Entries(index).Product.ReferencedSeries = CInt(If(NORRARA.Numeros.Val(previous.Value(StringResources.GetCachedString(1276146558))) <= 0, NORRARA.Numeros.Val(previous.Value(StringResources.GetCachedString(1276989734))), NORRARA.Numeros.Val(previous.Value(StringResources.GetCachedString(1276146558)))))
                    Else
                        document.Entries(index).Product.ReferencedSeries = 0
                    End If
                Else
                    document.Entries(index).Product.ReferencedNumber = String.Empty
                    document.Entries(index).Product.ReferencedSeries = 0
                End If
                previous = Nothing
                document.Entries(index).Product.ReferencedKey = UCase(Trim(items.Value(StringResources.GetCachedString(1277124882))))
                document.Entries(index).Product.SpecialRegime = Trim(items.ValueStr(StringResources.GetCachedString(1277128690))).ToUpper()
                document.Entries(index).Product.AnpCode = Trim(items.ValueStr(StringResources.GetCachedString(1277128642))).ToUpper()
                If document.Entries(index).Product.ReferencedNumber = String.Empty Then
                    text = UCase(Trim(document.Entries(index).Product.Description))
                    parsed = New AccountingRules.ParsedRecord()
                    If AccountingRules.ParseLine(text, parsed) Then
                        document.Entries(index).Product.ReferencedNumber = Left(parsed.Name, 15)
                        document.Entries(index).Product.ReferencedSeries = CInt(parsed.Description)
                    ElseIf text.StartsWith(StringResources.GetCachedString(1276142564)) OrElse text.StartsWith(StringResources.GetCachedString(1276371079)) OrElse text.StartsWith(StringResources.GetCachedString(1276382143)) Then
                        text = Trim(document.Entries(index).Product.Description)
                        text = Replace(text, StringResources.GetCachedString(1276142564), String.Empty, 1, -1, CompareMethod.Text)
                        text = Replace(text, StringResources.GetCachedString(1276371079), String.Empty, 1, -1, CompareMethod.Text)
                        text = Replace(text, StringResources.GetCachedString(1276382143), String.Empty, 1, -1, CompareMethod.Text)
                        text = Replace(text, StringResources.GetCachedString(1276382085), String.Empty, 1, -1, CompareMethod.Text)
                        If InStr(1, text, StringResources.GetCachedString(1276644595)) > 0 Then
                            text = Left(text, InStr(1, text, StringResources.GetCachedString(1276644595)))
                        End If
                        text = Trim(text)
                        If text <> String.Empty Then
                            If text.Contains(StringResources.GetCachedString(1276841046)) Then
                                parts = Split(text, StringResources.GetCachedString(1276841046))
                                ReDim Preserve parts(1)
                                Try
                                    document.Entries(index).Product.ReferencedSeries = CInt(NORRARA.Numeros.Val(parts(1)))
                                Catch ex As Exception
                                    document.Entries(index).Product.ReferencedSeries = 0
                                End Try
                                text = Trim(parts(0))
                            End If
                            document.Entries(index).Product.ReferencedNumber = Left(text, 15)
                        End If
                    End If
                End If
                icmsCst = CInt(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124671))))
                If Not serviceItem Then
                    hasIcms = False
                    hasSt = False
                    hasIssqn = False
                    icmsPercent = 0
                    icmsReduction = 0
                    stReduction = 0
                    stAmount = 0
                    stPercent = 0
                    icmsBaseAmount = 0
                    stBaseAmount = 0
                    stMargin = 0
                    ipiPercent = 0
                    ipiAmount = 0
                    hasIpi = False
                    If isGrouped Then
                        If NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124201))) > 0 Then
                            ipiCode = 99
                            hasIpi = True
                            ipiAmount = NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124201)))
                        Else
                            ipiCode = 53
                            hasIpi = False
                            ipiAmount = 0
                        End If
                        If useCst300 AndAlso isSimpleNational AndAlso Not forceRegular Then
                            icmsCst = 300
                        Else
                            icmsCst = 41
                        End If
                    ElseIf Trim(unitText) <> String.Empty AndAlso (Not isSimpleNational OrElse keepRegularTaxes) Then
                        ipiAmount = NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124201)))
                        If ipiAmount <= 0 And Not document.Header.ForceIpiGroup Then
                            Select Case NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124622)))
                                Case 0, 49, 50, 99
                                    ipiCode = 53
                                Case Else
                                    ipiCode = CInt(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124622))))
                            End Select
                        Else
                            hasIpi = True
                            ipiPercent = Math.Round(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277125058))), 2)
                            ipiCode = CInt(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124622))))
                        End If
                    Else
                        ipiCode = 53
                        ipiAmount = 0
                    End If
                    Select Case icmsCst
                        Case 0
                            hasIcms = True
                        Case 10
                            hasIcms = True
                            hasSt = True
                        Case 20
                            hasIcms = True
                        Case 30
                            hasIcms = False
                            hasSt = True
                        Case 40
                            hasIcms = False
                        Case 41
                            hasIcms = False
                        Case 50
                            hasIcms = False
                        Case 51
                            hasIcms = True
                        Case 60
                            hasIcms = False
                            hasSt = True
                        Case 70
                            hasIcms = Math.Round(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276842649))), 2) > 0
                            hasSt = Math.Round(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124122))), 2) > 0
                        Case 90
                            hasIcms = Math.Round(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276842649))), 2) > 0
                            hasSt = Math.Round(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124122))), 2) > 0
                        Case 500
                            hasIcms = False
                            hasSt = Math.Round(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124122))), 2) > 0
                        Case 900
                            hasIcms = Math.Round(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276842649))), 2) > 0
                            hasSt = Math.Round(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124122))), 2) > 0
                    End Select
                    If isSimpleNational AndAlso Not forceRegular AndAlso Not keepRegularTaxes Then
                        hasIcms = False
                        hasSt = FiscalItemRules.HasRoundingAdjustment()
                        hasIpi = False
                    End If
                    If hasIcms Then
                        icmsBaseAmount = Math.Round(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277125015))), 2)
                        icmsPercent = Math.Round(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276842649))), 2)
                        icmsAmount = Math.Round(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124106))), 2)
                        If NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276893796))) > 0 Then
                            If icmsBaseAmount > NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276893796))) Then
                                icmsReduction = Math.Round(Math.Round(icmsAmount * icmsBaseAmount / (icmsPercent * icmsBaseAmount / 100), 2) * 100 / icmsBaseAmount, 2)
                            Else
                                icmsReduction = Math.Round(icmsBaseAmount * 100 / NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276893796))), 2)
                            End If
                        End If
                    End If
                    If hasSt AndAlso NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276842512))) = 1 Then
                        stBaseAmount = Math.Round(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277125099))), 2)
                        stPercent = Math.Round(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277085856))), 2)
                        stReduction = Math.Round(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277086546))), 2)
                        stAmount = Math.Round(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124122))), 2)
                        stMargin = Math.Round(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277125073))), 2)
                        If commonMarginRate <= 0 Then
                            If stMargin > 0 Then
                                commonMarginRate = stMargin
                            End If
                        ElseIf stMargin > 0 And Not (Math.Round(stMargin, 3) = Math.Round(commonMarginRate, 3)) Then
                            commonMarginRate = 0
                        End If
                    End If
                    If isGrouped Then
                        If index = 0 Then
                            icmsBaseAmount = NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1276979173)))
                            icmsAmount = NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277124106)))
                            stBaseAmount = NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277086546)))
                            stAmount = NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277124122)))
                            ipiAmount = NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277124201)))
                            If document.Receiver.StateRegistration = String.Empty Then
                                icmsCst = 0
                            Else
                                icmsCst = 90
                            End If
                            hasIcms = True
                            icmsPercent = ReportHelper.FormatTwoDecimalsMasked(NORRARA.Numeros.CalculaBasePercentual(NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1276979173))), NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277124106)))), String.Empty)
                            If stAmount > 0.01 Then
                                icmsCst = 10
                                hasSt = True
                            End If
                            If ipiAmount > 0.01 Then
                                ipiCode = 99
                                hasIpi = True
                            End If
                        Else
                            icmsAmount = 0
                            stAmount = 0
                            ipiAmount = 0
                        End If
                    End If
                    If isSimpleNational AndAlso Not forceRegular Then
                        simpleCreditRate = 0
                        simpleCreditValue = 0
                        hasCredit = NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277121391))) > 0 And Not (NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124750))) = 1)
                        hasStTotal = NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277124122))) > 0
                        csosn = AccountingRules.MapToLegacyCode(icmsCst, hasCredit, hasStTotal, showDeferral, legacyFlag)
                        If hasCredit Then
                            discountTotal = NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277121366)))
                            creditBase = 0
                            If discountTotal > 0 Then
                                creditBase = NORRARA.Numeros.CalculaPercentual(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276893796))), discountTotal, True, False)
                            Else
                                creditBase = NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276893796)))
                            End If
                            simpleCreditRate = NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277121301)))
                            simpleCreditValue = NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimals(NORRARA.Numeros.CalculaPercentual(creditBase, simpleCreditRate, False, False), String.Empty), NORRARA.Numeros.TiposNumerosValEx.Padrao)
                        Else
                            simpleCreditRate = 0
                            simpleCreditValue = 0
                        End If
                        Select Case csosn
                            Case 101
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = StringResources.GetCachedString(1276382099)
                                document.Entries(index).Values.ConvertedQuantity = ReportHelper.FormatFourDecimalsMasked(simpleCreditRate, String.Empty)
                                document.Entries(index).Values.ConvertedAmount = ReportHelper.FormatTwoDecimals(simpleCreditValue, String.Empty)
                            Case 102, 103, 300, 400
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = CStr(csosn)
                            Case 201
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = StringResources.GetCachedString(1276382105)
                                document.Entries(index).Values.Gtin = StringResources.GetCachedString(1276963833)
                                document.Entries(index).Values.IpiBase = ReportHelper.FormatTwoDecimals(stMargin, String.Empty)
                                document.Entries(index).Values.IcmsStBase = ReportHelper.FormatTwoDecimals(stReduction, String.Empty)
                                document.Entries(index).Values.StBase = ReportHelper.FormatTwoDecimals(stBaseAmount, String.Empty)
                                document.Entries(index).Values.StRate = ReportHelper.FormatTwoDecimals(stPercent, String.Empty)
                                document.Entries(index).Values.StValue = ReportHelper.FormatTwoDecimals(stAmount, String.Empty)
                                document.Entries(index).Values.ConvertedQuantity = ReportHelper.FormatFourDecimalsMasked(simpleCreditRate, String.Empty)
                                document.Entries(index).Values.ConvertedAmount = ReportHelper.FormatTwoDecimals(simpleCreditValue, String.Empty)
                            Case 202, 203
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = CStr(csosn)
                                document.Entries(index).Values.Gtin = StringResources.GetCachedString(1276963833)
                                document.Entries(index).Values.IpiBase = ReportHelper.FormatTwoDecimals(stMargin, String.Empty)
                                document.Entries(index).Values.IcmsStBase = ReportHelper.FormatTwoDecimals(stReduction, String.Empty)
                                document.Entries(index).Values.StBase = ReportHelper.FormatTwoDecimals(stBaseAmount, String.Empty)
                                document.Entries(index).Values.StRate = ReportHelper.FormatTwoDecimals(stPercent, String.Empty)
                                document.Entries(index).Values.StValue = ReportHelper.FormatTwoDecimals(stAmount, String.Empty)
                            Case 500
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = StringResources.GetCachedString(1276380290)
                                document.Entries(index).Values.StBase = ReportHelper.FormatTwoDecimals(stBaseAmount, String.Empty)
                                document.Entries(index).Values.StValue = ReportHelper.FormatTwoDecimals(stAmount, String.Empty)
                                document.Entries(index).Values.StRate = ReportHelper.FormatTwoDecimals(stPercent, String.Empty)
                                hasRetainedSt = True
                                document.Entries(index).Values.EffectiveRate = source.ValueDouble(StringResources.GetCachedString(1277122978), 9)
                                If document.Entries(index).Values.EffectiveRate > 0 Then
                                    document.Entries(index).Values.EffectiveBaseShare = 100
                                    document.Entries(index).Values.EffectiveBase = document.Entries(index).Product.TotalValue
                                    document.Entries(index).Values.EffectiveValue = NORRARA.Numeros.CalculaPercentual(document.Entries(index).Values.EffectiveBase, document.Entries(index).Values.EffectiveRate, False, False)
                                End If
                            Case 900
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = StringResources.GetCachedString(1276382183)
                                document.Entries(index).Values.Ncm = icmsModality
                                document.Entries(index).Values.IcmsBase = ReportHelper.FormatTwoDecimals(icmsBaseAmount, String.Empty)
                                document.Entries(index).Values.Rate = ReportHelper.FormatTwoDecimals(icmsPercent, String.Empty)
                                document.Entries(index).Values.IcmsAmount = ReportHelper.FormatTwoDecimals(icmsAmount, String.Empty)
                                document.Entries(index).Values.Gtin = StringResources.GetCachedString(1276963833)
                                document.Entries(index).Values.IpiBase = ReportHelper.FormatTwoDecimals(stMargin, String.Empty)
                                document.Entries(index).Values.IcmsStBase = ReportHelper.FormatTwoDecimals(stReduction, String.Empty)
                                document.Entries(index).Values.StBase = ReportHelper.FormatTwoDecimals(stBaseAmount, String.Empty)
                                document.Entries(index).Values.StRate = ReportHelper.FormatTwoDecimals(stPercent, String.Empty)
                                document.Entries(index).Values.StValue = ReportHelper.FormatTwoDecimals(stAmount, String.Empty)
                                document.Entries(index).Values.ConvertedQuantity = ReportHelper.FormatFourDecimalsMasked(simpleCreditRate, String.Empty)
                                document.Entries(index).Values.ConvertedAmount = ReportHelper.FormatTwoDecimals(simpleCreditValue, String.Empty)
                        End Select
                    ElseIf hasIcms Or hasSt Then
                        Select Case icmsCst
                            Case 0
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = StringResources.GetCachedString(1276676991)
                                document.Entries(index).Values.Ncm = icmsModality
                                document.Entries(index).Values.IcmsBase = ReportHelper.FormatTwoDecimals(icmsBaseAmount, String.Empty)
                                document.Entries(index).Values.Rate = ReportHelper.FormatTwoDecimals(icmsPercent, String.Empty)
                                document.Entries(index).Values.IcmsAmount = ReportHelper.FormatTwoDecimals(icmsAmount, String.Empty)
                            Case 10
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = StringResources.GetCachedString(1276962854)
                                document.Entries(index).Values.Ncm = icmsModality
                                document.Entries(index).Values.IcmsBase = ReportHelper.FormatTwoDecimals(icmsBaseAmount, String.Empty)
                                document.Entries(index).Values.Rate = ReportHelper.FormatTwoDecimals(icmsPercent, String.Empty)
                                document.Entries(index).Values.IcmsAmount = ReportHelper.FormatTwoDecimals(icmsAmount, String.Empty)
                                document.Entries(index).Values.Gtin = StringResources.GetCachedString(1276963833)
                                document.Entries(index).Values.IpiBase = ReportHelper.FormatTwoDecimals(stMargin, String.Empty)
                                document.Entries(index).Values.IcmsStBase = ReportHelper.FormatTwoDecimals(stReduction, String.Empty)
                                document.Entries(index).Values.StBase = ReportHelper.FormatTwoDecimals(stBaseAmount, String.Empty)
                                document.Entries(index).Values.StRate = ReportHelper.FormatTwoDecimals(stPercent, String.Empty)
                                document.Entries(index).Values.StValue = ReportHelper.FormatTwoDecimals(stAmount, String.Empty)
                                document.Entries(index).Values.StReductionComplement = ReportHelper.FormatTwoDecimals(100 - stReduction, String.Empty)
                            Case 20
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = StringResources.GetCachedString(1276382189)
                                document.Entries(index).Values.Ncm = icmsModality
                                document.Entries(index).Values.IcmsBase = ReportHelper.FormatTwoDecimals(icmsBaseAmount, String.Empty)
                                document.Entries(index).Values.Rate = ReportHelper.FormatTwoDecimals(icmsPercent, String.Empty)
                                document.Entries(index).Values.IcmsAmount = ReportHelper.FormatTwoDecimals(icmsAmount, String.Empty)
                                document.Entries(index).Values.IcmsRate = ReportHelper.FormatTwoDecimals(100 - icmsReduction, String.Empty)
                            Case 30
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = StringResources.GetCachedString(1276382202)
                                document.Entries(index).Values.Ncm = icmsModality
                                document.Entries(index).Values.IpiBase = ReportHelper.FormatTwoDecimals(stMargin, String.Empty)
                                document.Entries(index).Values.IcmsStBase = ReportHelper.FormatTwoDecimals(stReduction, String.Empty)
                                document.Entries(index).Values.StBase = ReportHelper.FormatTwoDecimals(stBaseAmount, String.Empty)
                                document.Entries(index).Values.StRate = ReportHelper.FormatTwoDecimals(stPercent, String.Empty)
                                document.Entries(index).Values.StValue = ReportHelper.FormatTwoDecimals(stAmount, String.Empty)
                                document.Entries(index).Values.StReductionComplement = ReportHelper.FormatTwoDecimals(100 - stReduction, String.Empty)
                            Case 40
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = StringResources.GetCachedString(1276382147)
                            Case 41
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = StringResources.GetCachedString(1277137807)
                            Case 50
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = StringResources.GetCachedString(1276382152)
                            Case 51
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = StringResources.GetCachedString(1276382161)
                                document.Entries(index).Values.Ncm = icmsModality
                                document.Entries(index).Values.UnitValue = ReportHelper.FormatTwoDecimals(icmsReduction, String.Empty)
                                document.Entries(index).Values.IcmsBase = ReportHelper.FormatTwoDecimals(icmsBaseAmount, String.Empty)
                                document.Entries(index).Values.Rate = ReportHelper.FormatTwoDecimals(icmsPercent, String.Empty)
                                document.Entries(index).Values.IcmsAmount = ReportHelper.FormatTwoDecimals(icmsAmount, String.Empty)
                                document.Entries(index).Values.IcmsRate = ReportHelper.FormatTwoDecimals(100 - icmsReduction, String.Empty)
                                document.Entries(index).Values.DeferralRate = ReportHelper.FormatFourDecimalsMasked(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277086191))), String.Empty)
                                If document.Entries(index).Values.DeferralRate <= 0 OrElse document.Entries(index).Values.DeferralRate > 100 Then
                                    document.Entries(index).Values.DeferralRate = 100
                                End If
                            Case 60
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = StringResources.GetCachedString(1276380296)
                                document.Entries(index).Values.StBase = ReportHelper.FormatTwoDecimals(stBaseAmount, String.Empty)
                                document.Entries(index).Values.StValue = ReportHelper.FormatTwoDecimals(stAmount, String.Empty)
                                document.Entries(index).Values.StRate = ReportHelper.FormatTwoDecimals(stPercent, String.Empty)
                                hasRetainedSt = True
                                document.Entries(index).Values.EffectiveRate = source.ValueDouble(StringResources.GetCachedString(1277122978), 9)
                                If document.Entries(index).Values.EffectiveRate > 0 Then
                                    document.Entries(index).Values.EffectiveBaseShare = 100
                                    document.Entries(index).Values.EffectiveBase = document.Entries(index).Product.TotalValue
                                    document.Entries(index).Values.EffectiveValue = NORRARA.Numeros.CalculaPercentual(document.Entries(index).Values.EffectiveBase, document.Entries(index).Values.EffectiveRate, False, False)
                                End If
                            Case 70
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = StringResources.GetCachedString(1276382174)
                                document.Entries(index).Values.Ncm = icmsModality
                                document.Entries(index).Values.UnitValue = ReportHelper.FormatTwoDecimals(icmsReduction, String.Empty)
                                document.Entries(index).Values.IcmsBase = ReportHelper.FormatTwoDecimals(icmsBaseAmount, String.Empty)
                                document.Entries(index).Values.Rate = ReportHelper.FormatTwoDecimals(icmsPercent, String.Empty)
                                document.Entries(index).Values.IcmsAmount = ReportHelper.FormatTwoDecimals(icmsAmount, String.Empty)
                                document.Entries(index).Values.Gtin = stModality
                                document.Entries(index).Values.IpiBase = ReportHelper.FormatTwoDecimals(stMargin, String.Empty)
                                document.Entries(index).Values.IcmsStBase = ReportHelper.FormatTwoDecimals(stReduction, String.Empty)
                                document.Entries(index).Values.StBase = ReportHelper.FormatTwoDecimals(stBaseAmount, String.Empty)
                                document.Entries(index).Values.StRate = ReportHelper.FormatTwoDecimals(stPercent, String.Empty)
                                document.Entries(index).Values.StValue = ReportHelper.FormatTwoDecimals(stAmount, String.Empty)
                                document.Entries(index).Values.IcmsRate = ReportHelper.FormatTwoDecimals(100 - icmsReduction, String.Empty)
                                document.Entries(index).Values.StReductionComplement = ReportHelper.FormatTwoDecimals(100 - stReduction, String.Empty)
                            Case 90
                                document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                                document.Entries(index).Values.Code = StringResources.GetCachedString(1276381991)
                                document.Entries(index).Values.Ncm = icmsModality
                                document.Entries(index).Values.UnitValue = ReportHelper.FormatTwoDecimals(icmsReduction, String.Empty)
                                document.Entries(index).Values.IcmsBase = ReportHelper.FormatTwoDecimals(icmsBaseAmount, String.Empty)
                                document.Entries(index).Values.Rate = ReportHelper.FormatTwoDecimals(icmsPercent, String.Empty)
                                document.Entries(index).Values.IcmsAmount = ReportHelper.FormatTwoDecimals(icmsAmount, String.Empty)
                                document.Entries(index).Values.Gtin = stModality
                                document.Entries(index).Values.IpiBase = ReportHelper.FormatTwoDecimals(stMargin, String.Empty)
                                document.Entries(index).Values.IcmsStBase = ReportHelper.FormatTwoDecimals(stReduction, String.Empty)
                                document.Entries(index).Values.StBase = ReportHelper.FormatTwoDecimals(stBaseAmount, String.Empty)
                                document.Entries(index).Values.StRate = ReportHelper.FormatTwoDecimals(stPercent, String.Empty)
                                document.Entries(index).Values.StValue = ReportHelper.FormatTwoDecimals(stAmount, String.Empty)
                                document.Entries(index).Values.IcmsRate = ReportHelper.FormatTwoDecimals(100 - icmsReduction, String.Empty)
                                document.Entries(index).Values.StReductionComplement = ReportHelper.FormatTwoDecimals(100 - stReduction, String.Empty)
                        End Select
                    Else
                        document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                        document.Entries(index).Values.Code = CStr(If(icmsCst = 0, StringResources.GetCachedString(1277137807), CObj(icmsCst)))
                    End If
                    If isSimpleNational And Not document.Header.ForceIpiGroup And Not keepRegularTaxes Then
                        document.Entries(index).Values.IpiCst = String.Empty
                    ElseIf hasIpi OrElse document.Header.ForceIpiGroup Then
                        If ipiCode = 0 OrElse ipiCode = 49 OrElse ipiCode = 50 OrElse ipiCode = 99 Then
                            document.Entries(index).Values.IpiCst = NORRARA.Formatacao.ImpZeros(CStr(ipiCode), 2, False, True, False)
                            document.Entries(index).Values.IpiValue = ReportHelper.FormatTwoDecimals(ipiAmount, String.Empty)
                            document.Entries(index).Values.IpiRate = ReportHelper.FormatTwoDecimals(ipiPercent, String.Empty)
                            document.Entries(index).Values.UsesUnitQuantity = (NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276842590))) = 1)
                            document.Entries(index).Values.ExemptRate = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276842891))), String.Empty)
                        Else
                            document.Entries(index).Values.IpiCst = NORRARA.Formatacao.ImpZeros(CStr(ipiCode), 2, False, True, False)
                        End If
                    ElseIf Not document.Header.SkipIpiGroup Then
                        If ipiCode = 0 OrElse ipiCode = 49 OrElse ipiCode = 50 OrElse ipiCode = 99 Then
                            ipiCode = 53
                        End If
                        document.Entries(index).Values.IpiCst = NORRARA.Formatacao.ImpZeros(CStr(ipiCode), 2, False, True, False)
                    End If
                    If document.Entries(index).Values.IpiCst <> String.Empty Then
                        document.Entries(index).Values.IpiFramework = CInt(If(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277086164))) <= 0, 999, NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277086164)))))
                    End If
                    If AccountingRules.IsFirstFlagEnabled() Then
                        document.Entries(index).Values.DeferredValue = items.ValueDouble(StringResources.GetCachedString(1277128321), 9)
                    End If
                ElseIf isSimpleNational AndAlso Not forceRegular Then
                    document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                    If operationCode = StringResources.GetCachedString(1277130777) OrElse operationCode = StringResources.GetCachedString(1277130852) Then
                        document.Entries(index).Values.Code = CStr(icmsCst)
                    Else
                        document.Entries(index).Values.Code = CStr(400)
                    End If
                Else
                    document.Entries(index).Values.CstOrigin = CShort(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276650324))))
                    document.Entries(index).Values.Code = StringResources.GetCachedString(1277137807)
                End If
                If NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277123919))) > 0 And index = 0 Then
                    document.Entries(index).Additional.CustomsBase = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277124178))), String.Empty)
                    document.Entries(index).Additional.CustomsExpenses = 0
                    document.Entries(index).Additional.ImportTax = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277123234))), String.Empty)
                    document.Entries(index).Additional.IofValue = 0
                End If
                If NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277086094))) <= 0 Then
                    If NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277121432))) > 0 Then
                        document.Entries(index).Values.PisCst = StringResources.GetCachedString(1277098514)
                        document.Entries(index).Values.PisRate = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277125038))), String.Empty)
                        document.Entries(index).Values.PisBase = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277123671))), String.Empty)
                        document.Entries(index).Values.PisValue = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277121432))), String.Empty)
                    ElseIf isSimpleNational Then
                        If document.Header.SkipIpiGroup Then
                            document.Entries(index).Values.PisCst = StringResources.GetCachedString(1276966439)
                        Else
                            document.Entries(index).Values.PisCst = StringResources.GetCachedString(1276381996)
                        End If
                        document.Entries(index).Values.PisValue = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277121432))), String.Empty)
                        If document.Entries(index).Values.PisValue > 0 Then
                            document.Entries(index).Values.PisRate = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277125038))), String.Empty)
                        Else
                            document.Entries(index).Values.PisRate = 0
                        End If
                        document.Entries(index).Values.PisBase = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277123671))), String.Empty)
                    Else
                        document.Entries(index).Values.PisCst = StringResources.GetCachedString(1276382005)
                    End If
                Else
                    document.Entries(index).Values.PisCst = NORRARA.Formatacao.ImpZeros(CStr(items.ValueInteger(StringResources.GetCachedString(1277086094))), 2, False, True, False)
                    document.Entries(index).Values.PisValue = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277121432))), String.Empty)
                    If document.Entries(index).Values.PisValue > 0 Then
                        document.Entries(index).Values.PisRate = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277125038))), String.Empty)
                    Else
                        document.Entries(index).Values.PisRate = 0
                    End If
                    document.Entries(index).Values.PisBase = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277123671))), String.Empty)
                End If
                If NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277086105))) <= 0 Then
                    If NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276379493))) > 0 Then
                        document.Entries(index).Values.CofinsCst = StringResources.GetCachedString(1277098514)
                        document.Entries(index).Values.CofinsRate = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277125053))), String.Empty)
                        document.Entries(index).Values.CofinsBase = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124001))), String.Empty)
                        document.Entries(index).Values.CofinsValue = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276379493))), String.Empty)
                    ElseIf isSimpleNational Then
                        If document.Header.SkipIpiGroup Then
                            document.Entries(index).Values.CofinsCst = StringResources.GetCachedString(1276966439)
                        Else
                            document.Entries(index).Values.CofinsCst = StringResources.GetCachedString(1276381996)
                        End If
                        document.Entries(index).Values.CofinsValue = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276379493))), String.Empty)
                        If document.Entries(index).Values.CofinsValue > 0 Then
                            document.Entries(index).Values.CofinsRate = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277125053))), String.Empty)
                        Else
                            document.Entries(index).Values.CofinsRate = 0
                        End If
                        document.Entries(index).Values.CofinsBase = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124001))), String.Empty)
                    Else
                        document.Entries(index).Values.CofinsCst = StringResources.GetCachedString(1276382005)
                    End If
                Else
                    document.Entries(index).Values.CofinsCst = NORRARA.Formatacao.ImpZeros(CStr(items.ValueInteger(StringResources.GetCachedString(1277086105))), 2, False, True, False)
                    document.Entries(index).Values.CofinsValue = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276379493))), String.Empty)
                    If document.Entries(index).Values.CofinsValue > 0 Then
                        document.Entries(index).Values.CofinsRate = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277125053))), String.Empty)
                    Else
                        document.Entries(index).Values.CofinsRate = 0
                    End If
                    document.Entries(index).Values.CofinsBase = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124001))), String.Empty)
                End If
                If NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277123324))) > 0 Then
                    document.Entries(index).Tax.FederalTaxValue = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277123324))), String.Empty)
                    document.Entries(index).Tax.FederalTaxBase = NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276893796)))
                    federalRate = document.Entries(index).Tax.FederalTaxValue * 100 / document.Entries(index).Tax.FederalTaxBase
                    document.Entries(index).Tax.FederalTaxRate = ReportHelper.FormatTwoDecimals(federalRate, String.Empty)
                End If
                If NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277123283))) > 0 Then
                    document.Entries(index).Tax.StateTaxValue = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277123283))), String.Empty)
                    document.Entries(index).Tax.StateTaxBase = NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277123124)))
                    stateRate = document.Entries(index).Tax.StateTaxValue * 100 / document.Entries(index).Tax.StateTaxBase
                    document.Entries(index).Tax.StateTaxRate = ReportHelper.FormatTwoDecimals(stateRate, String.Empty)
                End If
                If NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124022))) > 0 Then
                    document.Entries(index).Tax.CityTaxValue = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124022))), String.Empty)
                    document.Entries(index).Tax.CityTaxBase = NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277123993)))
                    cityRate = document.Entries(index).Tax.CityTaxValue * 100 / document.Entries(index).Tax.CityTaxBase
                    document.Entries(index).Tax.CityTaxRate = ReportHelper.FormatTwoDecimals(cityRate, String.Empty)
                End If
                If NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277123972))) > 0 Then
                    document.Entries(index).Tax.ImportTaxValue = ReportHelper.FormatTwoDecimals(NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277123972))), String.Empty)
                    document.Entries(index).Tax.ImportTaxBase = NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277124078)))
                    importRate = document.Entries(index).Tax.ImportTaxValue * 100 / document.Entries(index).Tax.ImportTaxBase
                    document.Entries(index).Tax.ImportTaxRate = ReportHelper.FormatTwoDecimals(importRate, String.Empty)
                End If
                fcpNote = String.Empty
                needsInterstate = NfceUtilities.NeedsContingencyCheck(document, document.Entries(index).Values.Code)
                If items.ValueInteger(StringResources.GetCachedString(1277128357)) = 1 AndAlso source.ValueDouble(StringResources.GetCachedString(1277122675), 9) > 0 AndAlso source.ValueDouble(StringResources.GetCachedString(1277122685), 9) + source.ValueDouble(StringResources.GetCachedString(1277122636), 9) > 0 AndAlso Not needsInterstate Then
                    If document.Entries(index).Values.IcmsBase > 0 AndAlso document.Entries(index).Values.StBase <= 0 Then
                        document.Entries(index).Values.FcpRate = source.ValueDouble(StringResources.GetCachedString(1277122675), 9)
                        document.Entries(index).Values.FcpBase = document.Entries(index).Values.IcmsBase
                        document.Entries(index).Values.FcpValue = Math.Round(NORRARA.Numeros.CalculaPercentual(document.Entries(index).Values.FcpBase, document.Entries(index).Values.FcpRate, False, False), 2)
                    End If
                    If document.Entries(index).Values.StBase > 0 Then
                        Select Case document.Entries(index).Values.Code
                            Case StringResources.GetCachedString(1276380296), StringResources.GetCachedString(1276380290)
                                document.Entries(index).Values.FcpRetainedRate = source.ValueDouble(StringResources.GetCachedString(1277122675), 9)
                                document.Entries(index).Values.FcpRetainedBase = document.Entries(index).Values.StBase
                                document.Entries(index).Values.FcpRetainedValue = Math.Round(NORRARA.Numeros.CalculaPercentual(document.Entries(index).Values.FcpRetainedBase, document.Entries(index).Values.FcpRetainedRate, False, False), 2)
                            Case Else
                                document.Entries(index).Values.FcpStRate = source.ValueDouble(StringResources.GetCachedString(1277122675), 9)
                                document.Entries(index).Values.FcpStBase = document.Entries(index).Values.StBase
                                document.Entries(index).Values.FcpStValue = Math.Round(NORRARA.Numeros.CalculaPercentual(document.Entries(index).Values.FcpStBase, document.Entries(index).Values.FcpStRate, False, False), 2)
                        End Select
                    End If
                    If document.Entries(index).Values.FcpRate > 0 AndAlso document.Entries(index).Values.FcpValue > 0 Then
                        fcpNote = fcpNote & StringResources.GetCachedString(1276381954) & NORRARA.Formatacao.Formata_Numeros(document.Entries(index).Values.FcpBase, 2, False, String.Empty) & StringResources.GetCachedString(1276381969) & NORRARA.Formatacao.Formata_Numeros(document.Entries(index).Values.FcpRate, 2, False, String.Empty) & StringResources.GetCachedString(1276382048) & NORRARA.Formatacao.Formata_Numeros(document.Entries(index).Values.FcpValue, 2, False, String.Empty) & StringResources.GetCachedString(1276644207)
                    End If
                    If document.Entries(index).Values.FcpStRate > 0 AndAlso document.Entries(index).Values.FcpStValue > 0 Then
                        fcpNote = fcpNote & StringResources.GetCachedString(1276382070) & NORRARA.Formatacao.Formata_Numeros(document.Entries(index).Values.FcpStBase, 2, False, String.Empty) & StringResources.GetCachedString(1276382024) & NORRARA.Formatacao.Formata_Numeros(document.Entries(index).Values.FcpStRate, 2, False, String.Empty) & StringResources.GetCachedString(1276382048) & NORRARA.Formatacao.Formata_Numeros(document.Entries(index).Values.FcpStValue, 2, False, String.Empty) & StringResources.GetCachedString(1276644207)
                    End If
                    If document.Entries(index).Values.FcpRetainedRate > 0 AndAlso document.Entries(index).Values.FcpRetainedValue > 0 Then
                        fcpNote = fcpNote & StringResources.GetCachedString(1276382037) & NORRARA.Formatacao.Formata_Numeros(document.Entries(index).Values.FcpRetainedBase, 2, False, String.Empty) & StringResources.GetCachedString(1276382024) & NORRARA.Formatacao.Formata_Numeros(document.Entries(index).Values.FcpRetainedRate, 2, False, String.Empty) & StringResources.GetCachedString(1276382048) & NORRARA.Formatacao.Formata_Numeros(document.Entries(index).Values.FcpRetainedValue, 2, False, String.Empty) & StringResources.GetCachedString(1276644207)
                    End If
                ElseIf needsInterstate Then
                    If document.Sender.IsSimpleNational AndAlso Not document.Sender.ExceedsSublimit Then
                        document.Entries(index).Values.Interstate.DestinationBase = 0
                    Else
                        document.Entries(index).Values.Interstate.DestinationBase = document.Entries(index).Values.IcmsBase
                    End If
                    document.Entries(index).Values.Interstate.DestinationFcpRate = FiscalItemRules.GetGlobalValue(document.Receiver.Address.State)
                    document.Entries(index).Values.Interstate.DestinationRate = FiscalItemRules.GetFieldValue(document.Receiver.Address.State, True)
                    interRate = 12
                    Select Case NORRARA.Numeros.Val(CStr(document.Entries(index).Values.CstOrigin))
                        Case 1, 2, 3, 6, 7, 8
                            interRate = 4
                        Case Else
                            Select Case UCase(document.Sender.Address.State)
                                Case StringResources.GetCachedString(1276964519), StringResources.GetCachedString(1276974050), StringResources.GetCachedString(1276974383), StringResources.GetCachedString(1276375821), StringResources.GetCachedString(1276971586), StringResources.GetCachedString(1276375834)
                                    Select Case UCase(document.Receiver.Address.State)
                                        Case StringResources.GetCachedString(1276964519), StringResources.GetCachedString(1276974050), StringResources.GetCachedString(1276974383), StringResources.GetCachedString(1276375821), StringResources.GetCachedString(1276971586), StringResources.GetCachedString(1276375834)
                                        Case Else
                                            interRate = 7
                                    End Select
                            End Select
                    End Select
                    document.Entries(index).Values.Interstate.InterstateRate = interRate
                    document.Entries(index).Values.Interstate.SharePercent = 100
                    difference = NORRARA.Numeros.CalculaPercentual(document.Entries(index).Values.Interstate.DestinationBase, document.Entries(index).Values.Interstate.DestinationRate, False, False) - NORRARA.Numeros.CalculaPercentual(document.Entries(index).Values.Interstate.DestinationBase, document.Entries(index).Values.Interstate.InterstateRate, False, False)
                    document.Entries(index).Values.Interstate.DestinationFcpValue = Math.Round(NORRARA.Numeros.CalculaPercentual(document.Entries(index).Values.Interstate.DestinationBase, document.Entries(index).Values.Interstate.DestinationFcpRate, False, False), 2)
                    document.Entries(index).Values.Interstate.DestinationValue = Math.Round(NORRARA.Numeros.CalculaPercentual(difference, document.Entries(index).Values.Interstate.SharePercent, False, False), 2)
                    document.Entries(index).Values.Interstate.OriginValue = Math.Round(NORRARA.Numeros.CalculaPercentual(difference, 100 - document.Entries(index).Values.Interstate.SharePercent, False, False), 2)
                    If index = 0 AndAlso source.ValueDouble(StringResources.GetCachedString(1277122685), 9) <= 0 Then
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276718919), New String() {StringResources.GetCachedString(1277122675)}, New Double() {document.Entries(index).Values.Interstate.DestinationFcpRate}, StringResources.GetCachedString(1276870961) & source.Value(StringResources.GetCachedString(1276846295)) & StringResources.GetCachedString(1277079195) & source.ValueInteger(StringResources.GetCachedString(1276647699)), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                    End If
                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276728949), New String() {StringResources.GetCachedString(1277128357)}, New Integer() {1}, StringResources.GetCachedString(1276870961) & source.Value(StringResources.GetCachedString(1276846295)) & StringResources.GetCachedString(1277079195) & source.ValueInteger(StringResources.GetCachedString(1276647699)) & StringResources.GetCachedString(1277122220) & (index + 1), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                End If
                If Not String.IsNullOrWhiteSpace(fcpNote) Then
                    currentText = document.Entries(index).Product.Description
                    document.Entries(index).Product.Description = Trim(currentText & If(String.IsNullOrWhiteSpace(currentText), String.Empty, StringResources.GetCachedString(1276644595)) & fcpNote)
                End If
                serviceValue = NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124842)))
                serviceBase = NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277124853)))
                defaultIssRate = NORRARA.Numeros.Val(source.Value(StringResources.GetCachedString(1277120765)))
                serviceRate = NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1277120765)))
                If serviceRate <= 0 Then
                    serviceRate = defaultIssRate
                End If
                hasIssqn = NORRARA.Numeros.Val(items.Value(StringResources.GetCachedString(1276843162))) <> 1 And serviceValue > 0 And serviceItem
                isIssService = items.ValueInteger(StringResources.GetCachedString(1277128374)) = 1
                If serviceItem Then
                    document.Entries(index).Values.Classification = If(isIssService, StringResources.GetCachedString(1276381367), StringResources.GetCachedString(1277018737))
                Else
                    document.Entries(index).Values.Classification = String.Empty
                End If
                If isIssService Then
                    hasService = True
                    document.Entries(index).Tax.IssBase = ReportHelper.FormatTwoDecimals(serviceBase, String.Empty)
                    document.Entries(index).Tax.IssRate = ReportHelper.FormatTwoDecimals(serviceRate, String.Empty)
                    document.Entries(index).Tax.IssValue = ReportHelper.FormatTwoDecimals(serviceValue, String.Empty)
                ElseIf hasIssqn Then
                    document.Entries(index).Values.ImportTax = ReportHelper.FormatTwoDecimals(serviceBase, String.Empty)
                    document.Entries(index).Values.ImportBase = ReportHelper.FormatTwoDecimals(serviceRate, String.Empty)
                    document.Entries(index).Values.ImportRate = ReportHelper.FormatTwoDecimals(serviceValue, String.Empty)
                    document.Entries(index).Values.ItemOrder = serviceCityCode
                    document.Entries(index).Values.Classification = StringResources.GetCachedString(1276989734)
                End If
                index += 1
                document.ItemCount = index
            End If
            items.MoveNext()
        Loop
        items = Nothing
    End Sub

End Class
