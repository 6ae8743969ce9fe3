' Recomputes and stores product costs, prices, rates and group totals in the database reached
' through AppSession.GetDatabase(). Each statement is built by joining resource strings with
' values, and string values pass through SqlText. The bulk entry points ask the user to confirm,
' walk a recordset under a progress popup and hand each row to a per-record method: RecalculateAll
' calls SavePriceRecord, RecalculateAllGroups calls ProcessGroup, and ProcessAllPending calls
' ValidateCodes. The group path runs ProcessGroup through ResolveRecord and LoadGroup into
' ProcessRecordTotals, which can call ValidateCodes, and ValidateCodes relies on
' SaveCalculatedValue, CalculateItemValue, BuildSummary and CalculateNetAmount. Switches come from
' AppSession.CurrentState.FieldValues, where a value of 1 turns a step on, and the nested
' structures carry intermediate results between these methods.
Imports System.Text
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Numeros
Imports NORRARA.Visual

Partial Public NotInheritable Class PriceRecalculator

    ''' <summary>
    ''' Walks every code returned by the first query. For each code it scans a second, per-code
    ''' query until AccountingRules.IsNameInDefaultList accepts a row, then passes that row's date
    ''' and four amounts to SavePriceRecord, so each code gets at most one save. The result of
    ''' SavePriceRecord is ignored, and the closing information message appears even when the first
    ''' query returns no rows.
    ''' </summary>
    Public Shared Sub RecalculateAll()
        ' Declining the question ends the method before any query runs; the second button is the
        ' preselected one.
        If Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276341343), MsgBoxStyle.DefaultButton2, "") = False Then Exit Sub

        Dim Rst1 As Recordset = Nothing
        ' TBExecutaSql returns the row count, and only a positive count opens the progress popup
        ' and the loop.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276341568), Rst1, "", True, "", False) > 0 Then
            Dim Rst2 As Recordset
            Dim PPBar As New PopUpProgress(Nothing)
            ' The popup range is the outer row count, and Update(-1) below advances it one step
            ' per code, including codes for which nothing was saved.
            PPBar.Show(Rst1.RecordCount, StringResources.GetCachedString(1276340771), "", True, True)

            Do Until Rst1.EOF
                ' Cleared before each inner query so that no recordset from the previous code is
                ' still held while the new one loads.
                Rst2 = Nothing
                ' The outer row's code is escaped by SqlText and placed between two resource
                ' strings to form the per-code query.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276340835) & SqlText(Rst1.ValueStr(StringResources.GetCachedString(1276978317))) & StringResources.GetCachedString(1276341102), Rst2, "", True, "", False) > 0 Then
                    Do Until Rst2.EOF
                        ' A row qualifies when its name and integer columns pass the default-list
                        ' check; rows before the first qualifying one are skipped.
                        If AccountingRules.IsNameInDefaultList(Rst2.ValueStr(StringResources.GetCachedString(1276646599)), Rst2.ValueInteger(StringResources.GetCachedString(1277131359))) = True Then
                            ' The additional and deduction values are passed as 0, so only the
                            ' row's own amounts shape the stored cost.
                            SavePriceRecord(Rst1.ValueStr(StringResources.GetCachedString(1276978317)),
                                            Rst2.ValueDate(StringResources.GetCachedString(1276340391)),
                                            Rst2.ValueDouble(StringResources.GetCachedString(1276340401), 9),
                                            Rst2.ValueDouble(StringResources.GetCachedString(1276340357), 9),
                                            Rst2.ValueDouble(StringResources.GetCachedString(1276340368), 9),
                                            Rst2.ValueDouble(StringResources.GetCachedString(1276340382), 9),
                                            0,
                                            0)
                            ' Exit Do leaves only the inner loop, so later rows for the same code
                            ' are never examined and the outer loop moves on to the next code.
                            Exit Do
                        End If
                        Rst2.MoveNext()
                    Loop
                End If
                ' Released here as well, so the inner recordset is dropped even when the inner
                ' query returned no rows.
                Rst2 = Nothing

                Rst1.MoveNext()
                PPBar.Update(-1, "", False)
            Loop

            ' Hidden only inside the positive-count branch, which matches where the popup was
            ' shown.
            PPBar.Hide(True)
            PPBar = Nothing
        End If
        Rst1 = Nothing

        Geral.MsgBox(StringResources.GetCachedString(1276340457), MsgBoxStyle.Information, "")
    End Sub

    ''' <summary>
    ''' Records an entry for a product only when the entry is not older than the last one stored. It
    ''' reads the stored last date and status, writes the entry date and quantity, and adds an
    ''' average cost only when the status is RecordStatus.None. It returns False for rejected input
    ''' or an older entry; otherwise it returns the result of TBGravaRegistro.
    ''' </summary>
    Public Shared Function SavePriceRecord(CodReduzProd As String,
                                           DtEnt As Date,
                                           QtdAqui As Double,
                                           PrecUnitAqui As Double,
                                           PrecTotAqui As Double,
                                           ValIPIAqui As Double,
                                           VlrAdic As Double,
                                           VlrDeduc As Double) As Boolean
        ' A zero or negative quantity, or a code equal to either of the two reserved resource
        ' strings, is rejected before any database access.
        If QtdAqui <= 0 OrElse
           CodReduzProd = StringResources.GetCachedString(1277117186) OrElse
           CodReduzProd = StringResources.GetCachedString(1277117206) Then
            Return False
        End If

        Dim Rst1 As Recordset = Nothing
        ' These defaults apply when no stored row exists: the early date lets any later entry pass
        ' the date check, and None makes the cost branch run.
        Dim DtUltEnt As Date = #1/1/1753#
        Dim QtdUltEnt As RecordStatus = RecordStatus.None
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276340285) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                 Rst1,
                                                 "", True, "", False) > 0 Then
            DtUltEnt = Rst1.ValueDate(StringResources.GetCachedString(1276340626))
            ' The status is the stored integer cast to RecordStatus, and it decides below whether
            ' a cost column is written.
            QtdUltEnt = CType(Rst1.ValueInteger(StringResources.GetCachedString(1276340714)), RecordStatus)
        End If
        Rst1 = Nothing

        ' Only a strictly later stored date blocks the write. For example, a stored date of 10
        ' March with a DtEnt of 5 March returns False, while equal dates go on to be saved.
        If DtUltEnt > DtEnt Then Return False

        Dim Campos1 As New CamposValores
        Call Campos1.Adicionar(StringResources.GetCachedString(1276340626), DtEnt)
        Call Campos1.Adicionar(StringResources.GetCachedString(1277140707), QtdAqui)
        ' Only the None status adds the cost column; with any other status, just the date and
        ' quantity are updated and the stored cost stays as it was.
        If QtdUltEnt = RecordStatus.None Then
            Dim CstMdAnt As Double = 0
            ' The active check chooses which inputs reach CalculateNetAmount. For an active
            ' record, PrecUnitAqui and PrecTotAqui go into its second and third parameters;
            ' otherwise ValIPIAqui goes into its fourth. The empty code argument stops
            ' CalculateNetAmount from looking up rates itself.
            If AccountingRules.IsRecordActive(CodReduzProd) Then
                CstMdAnt = CalculateNetAmount(QtdAqui, PrecUnitAqui, PrecTotAqui, 0, "", VlrAdic, VlrDeduc)
            Else
                CstMdAnt = CalculateNetAmount(QtdAqui, 0, 0, ValIPIAqui, "", VlrAdic, VlrDeduc)
            End If
            ' Rounded to four places here so the stored value has the same precision whichever
            ' branch ran.
            CstMdAnt = Math.Round(CstMdAnt, 4)

            Call Campos1.Adicionar(StringResources.GetCachedString(1277140728), CstMdAnt)
        End If

        ' The filter selects the row for this code, and the Boolean from TBGravaRegistro becomes
        ' the method's result.
        Return AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276685106),
                                                        Campos1,
                                                        StringResources.GetCachedString(1276648071) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                        False,
                                                        False,
                                                        StringResources.GetCachedString(1276340727),
                                                        StringResources.GetCachedString(1276340703),
                                                        False,
                                                        False,
                                                        "",
                                                        "",
                                                        "")
    End Function

    ''' <summary>
    ''' Applies one movement's value, unit and cost to the product row and to the row keyed by code
    ''' and Nota, with each product-level step switched on by its own setting. The order matters:
    ''' the raw value is written first, then converted to the product's unit for the rate and markup
    ''' fields. After that, the per-Nota row is created if needed and finally stamped with DtMvto
    ''' and Custo. The method returns False for reserved codes, older movements or a failed unit
    ''' conversion, and it fills ErrorAqui only for the conversion failure; otherwise it returns
    ''' whether a per-Nota write succeeded.
    ''' </summary>
    Public Shared Function ProcessItemChange(DtMvto As Date,
                                             CodReduzProd As String,
                                             Nota As Integer,
                                             Valor As Double,
                                             Unidade As String,
                                             Custo As Double,
                                             ByRef ErrorAqui As String) As Boolean
        ' Reserved codes, the same pair checked by SavePriceRecord and BuildSummary, leave every
        ' record untouched.
        If CodReduzProd = StringResources.GetCachedString(1277117186) OrElse
           CodReduzProd = StringResources.GetCachedString(1277117206) Then
            Return False
        End If

        Dim DtUlt As Date = #1/1/1753#
        Dim Rst1 As Recordset = Nothing
        ' AndAlso keeps the date column from being read when the query finds no row, and IsDate
        ' keeps the default when the column is empty or not a date.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276340489) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276322174) & Nota,
                                                 Rst1, "", True, "", False) > 0 AndAlso
           IsDate(Rst1.Value(StringResources.GetCachedString(1276343858))) Then
            DtUlt = CDate(Rst1.Value(StringResources.GetCachedString(1276343858)))
        End If
        Rst1 = Nothing

        ' A stored date later than DtMvto stops the whole update; equal dates proceed.
        If DtUlt > DtMvto Then Return False

        ' When this setting equals 1, the value is written as received, in the caller's unit,
        ' before any conversion below.
        If Val(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276343809))) = 1 Then
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276685106),
                                                     New String() {StringResources.GetCachedString(1277095414)},
                                                     New Double() {Valor},
                                                     StringResources.GetCachedString(1276648071) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                     False, True,
                                                     StringResources.GetCachedString(1276648086),
                                                     StringResources.GetCachedString(1276648177),
                                                     True, False, False, "", "")
        End If

        Dim Markup As Double = 0
        ' Markup is filled by reference, and a rate of zero or less skips both the rate and the
        ' markup updates.
        Dim Taxa As Double = ReadRateSetting(CodReduzProd, Markup)
        If Taxa > 0 Then
            If Val(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276343909))) = 1 Then
                Dim UnidCad As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879),
                                                                                  StringResources.GetCachedString(1276685106),
                                                                                  StringResources.GetCachedString(1276648071) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                                                  False)
                ' Units are compared trimmed and lower-cased, so "KG " and "kg" count as the same
                ' unit and need no conversion.
                If LCase(Trim(UnidCad)) <> LCase(Trim(Unidade)) Then
                    ' From here on, Valor is in the product's registered unit; a result of zero or
                    ' less is treated as a failed conversion.
                    Valor = CDbl(AccountingRules.ConvertUnitValue(Unidade, UnidCad, CStr(Valor), CodReduzProd, True))
                    If Valor <= 0 Then
                        ErrorAqui = StringResources.GetCachedString(1276343887) & CodReduzProd & StringResources.GetCachedString(1276344196) & Unidade & StringResources.GetCachedString(1276344287) & UnidCad & StringResources.GetCachedString(1276686285)
                        ' Returning here leaves in place any write already made by the first
                        ' setting step.
                        Return False
                    End If
                    ' Updating Unidade makes the unit comparison in the per-Nota step below see
                    ' equal units, so the value is not converted a second time.
                    Unidade = UnidCad
                End If
                ' Writes the converted value and, in the second field, the CalculaPercentual
                ' result for that value and the rate, formatted by
                ' ReportHelper.FormatQuantityCell.
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276685106),
                                                         New String() {StringResources.GetCachedString(1277095414), StringResources.GetCachedString(1276843849)},
                                                         New Object() {Valor, ReportHelper.FormatQuantityCell(CStr(CalculaPercentual(Valor, Taxa, True, True)), "", True)},
                                                         StringResources.GetCachedString(1276648071) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                         False, True,
                                                         StringResources.GetCachedString(1276648086),
                                                         StringResources.GetCachedString(1276648177),
                                                         True, False, False, "", "")
            End If
            ' Markup bands are written only for a positive markup with its setting on, and only
            ' inside the positive-rate branch.
            If Markup > 0 AndAlso Val(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276344110))) = 1 Then
                ' The starting value is read back from the same field written just above when that
                ' step ran; otherwise it is whatever value was already stored.
                Dim ValorMarkup As Double = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843849),
                                                                                            StringResources.GetCachedString(1276685106),
                                                                                            StringResources.GetCachedString(1276648071) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                                                            False), CType(0, TiposNumerosValEx))
                ' Each band is computed from the previous band's rounded value, not from the
                ' starting value. Band 3 is therefore the result of three successive applications
                ' of the markup, and the rounding at each step carries forward.
                For Faixa As Integer = 1 To 5
                    ValorMarkup = Math.Round(CalculaPercentual(ValorMarkup, Markup, True, True), AppSession.CurrentState.RoundingDigits)
                    ' The field name is a resource string followed by the band number, from 1 to
                    ' 5.
                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276685106),
                                                             New String() {StringResources.GetCachedString(1277095145) & Faixa},
                                                             New Double() {ValorMarkup},
                                                             StringResources.GetCachedString(1276648071) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                             False, True,
                                                             StringResources.GetCachedString(1276648086),
                                                             StringResources.GetCachedString(1276648177),
                                                             True, False, False, "", "")
                Next
            End If
        End If

        ' Stays False when neither per-Nota write below takes place.
        Dim Gravou As Boolean = False
        ' Creates the per-Nota row only when its setting is on and no row for this code and Nota
        ' exists yet.
        If Val(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276344076))) = 1 AndAlso
           Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276645091),
                                                         StringResources.GetCachedString(1276645115) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645067) & Nota,
                                                         True,
                                                         StringResources.GetCachedString(1276682617)) Then
            Dim UnidProd As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879),
                                                                               StringResources.GetCachedString(1276685106),
                                                                               StringResources.GetCachedString(1276648071) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                                               False)
            ' Uses the same trimmed, case-insensitive comparison, and converts only when the rate
            ' step above did not already move Valor to this unit.
            If LCase(Trim(UnidProd)) <> LCase(Trim(Unidade)) Then
                Valor = CDbl(AccountingRules.ConvertUnitValue(Unidade, UnidProd, CStr(Valor), CodReduzProd, True))
                If Valor <= 0 Then
                    ErrorAqui = StringResources.GetCachedString(1276343887) & CodReduzProd & StringResources.GetCachedString(1276344196) & Unidade & StringResources.GetCachedString(1276344287) & UnidProd & StringResources.GetCachedString(1276686285)
                    Return False
                End If
            End If
            ' The write is skipped when the stored value already equals the new one after both are
            ' parsed with ValEx.
            If ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277140681),
                                                               StringResources.GetCachedString(1276645091),
                                                               StringResources.GetCachedString(1276645115) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276344181) & Nota,
                                                               False), CType(0, TiposNumerosValEx)) <> ValEx(CStr(Valor), CType(0, TiposNumerosValEx)) Then
                ' The row is keyed by code and Nota, and the value is stored formatted through
                ' ReportHelper.FormatQuantityCell.
                Gravou = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276645091),
                                                                  New String() {StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1277140681)},
                                                                  New Object() {CodReduzProd, Nota, ReportHelper.FormatQuantityCell(CStr(Valor), "", False)},
                                                                  StringResources.GetCachedString(1276645115) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645067) & Nota,
                                                                  False, True,
                                                                  StringResources.GetCachedString(1276648086),
                                                                  StringResources.GetCachedString(1276648177),
                                                                  True, False, False, "", "")
            End If
        End If

        ' Runs independently of the block above. Any existing row for this code and Nota,
        ' including one created just now, gets the movement date and cost, and the result of this
        ' write replaces Gravou.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276645091),
                                                     StringResources.GetCachedString(1276645115) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645067) & Nota,
                                                     True,
                                                     StringResources.GetCachedString(1276682617)) Then
            Gravou = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276645091),
                                                              New String() {StringResources.GetCachedString(1276340626), StringResources.GetCachedString(1276344140)},
                                                              New Object() {DtMvto, Custo},
                                                              StringResources.GetCachedString(1276645115) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645067) & Nota,
                                                              False, True,
                                                              StringResources.GetCachedString(1276648086),
                                                              StringResources.GetCachedString(1276648177),
                                                              True, False, False, "", "")
        End If

        Return Gravou
    End Function

    ''' <summary>
    ''' Returns the rate to use for a product and passes the markup back through Markup. The
    ''' product's own rate replaces the global setting only when it is positive, and both values are
    ''' rounded to four places. For example, a global 12.5 with a product value of 0 gives 12.5, and
    ''' a product value of 8 gives 8.
    ''' </summary>
    Public Shared Function ReadRateSetting(CodReduzProd As String, ByRef Markup As Double) As Double
        Dim Taxa As Double = ValEx(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276673707), StringResources.GetCachedString(1276989561)), CType(0, TiposNumerosValEx))
        Dim TaxaProd As Double = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276343470),
                                                                                 StringResources.GetCachedString(1276685106),
                                                                                 StringResources.GetCachedString(1276648071) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                                                 False), CType(0, TiposNumerosValEx))
        If TaxaProd > 0 Then Taxa = TaxaProd

        ' Markup always comes from the global setting; there is no per-product override for it
        ' here.
        Markup = Math.Round(ValEx(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276673707), StringResources.GetCachedString(1276989522)), CType(0, TiposNumerosValEx)), 4)
        Return Math.Round(Taxa, 4)
    End Function

    ''' <summary>
    ''' Builds a Group for one series, code and index. The header fields come from the arguments,
    ''' the description comes from a separate lookup, and each query row becomes one ItemLine whose
    ''' Amount is the row value converted by AccountingRules.ConvertUnitValue and parsed with ValEx.
    ''' When the query finds no rows, a default Group is returned whose Items is Nothing, which is
    ''' why callers test Items before using it.
    ''' </summary>
    Public Shared Function LoadGroup(Serie As Integer, Codigo As String, Indice As Integer) As Group
        Dim Rst1 As Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276343486) & Serie & StringResources.GetCachedString(1276343702) & SqlText(Codigo) & StringResources.GetCachedString(1276343746) & Indice & StringResources.GetCachedString(1276343599),
                                                 Rst1, "", True, "", False) > 0 Then
            Dim Grupo As New Group
            Grupo.Code = Codigo
            Grupo.Index = Indice
            Grupo.Series = Serie
            ' The description comes from a different lookup than the item rows, keyed by the same
            ' series, code and index.
            Grupo.Description = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277156158),
                                                                          StringResources.GetCachedString(1276118011),
                                                                          StringResources.GetCachedString(1276162001) & Serie & StringResources.GetCachedString(1277079172) & SqlText(Codigo) & StringResources.GetCachedString(1277079195) & Indice,
                                                                          False)
            Grupo.Items = New List(Of ItemLine)
            With Grupo.Items
                Do Until Rst1.EOF
                    Dim Valor As Double = ValEx(AccountingRules.ConvertUnitValue(Rst1.ValueStr(StringResources.GetCachedString(1277014561)),
                                                                                 Rst1.ValueStr(StringResources.GetCachedString(1277075815)),
                                                                                 CStr(Rst1.ValueDouble(StringResources.GetCachedString(1276323759), 9)),
                                                                                 Rst1.ValueStr(StringResources.GetCachedString(1276978317)),
                                                                                 False), CType(0, TiposNumerosValEx))
                    ' Sequence is kept so that ProcessRecordTotals can address each line's own row
                    ' when it writes that line's amount.
                    .Add(New ItemLine With {.Sequence = Rst1.ValueInteger(StringResources.GetCachedString(1277025947)),
                                            .ItemCode = Rst1.ValueStr(StringResources.GetCachedString(1276978317)),
                                            .Description = Rst1.ValueStr(StringResources.GetCachedString(1277075815)),
                                            .Quantity = Rst1.ValueDouble(StringResources.GetCachedString(1277153251), 9),
                                            .Amount = Valor})
                    Rst1.MoveNext()
                Loop
            End With
            Rst1 = Nothing
            Return Grupo
        Else
            Return New Group
        End If
    End Function

    ''' <summary>
    ''' After confirmation, runs ProcessGroup for every row of the group list, always with
    ''' Recalcular set to False, so this pass never starts ValidateCodes. The result of ProcessGroup
    ''' is ignored, and no closing message is shown.
    ''' </summary>
    Public Shared Sub RecalculateAllGroups()
        If Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276343666), MsgBoxStyle.DefaultButton2, "") = False Then Exit Sub

        Dim Rst1 As Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276343016), Rst1, "", True, "", False) > 0 Then
            Dim PPBar As New PopUpProgress(Nothing)
            PPBar.Show(Rst1.RecordCount, StringResources.GetCachedString(1276342846), "", True, True)

            Do Until Rst1.EOF
                ' The series, code and index are read from the row and passed on unchanged.
                ProcessGroup(Rst1.ValueInteger(StringResources.GetCachedString(1276893498)),
                             Rst1.ValueStr(StringResources.GetCachedString(1276981206)),
                             Rst1.ValueInteger(StringResources.GetCachedString(1276650624)),
                             False)
                Rst1.MoveNext()
                PPBar.Update(-1, "", False)
            Loop

            PPBar.Hide(True)
            PPBar = Nothing
        End If
        Rst1 = Nothing
    End Sub

    ''' <summary>
    ''' Finds the Id for a record in up to two lookups. When no positive index is given and Origem
    ''' is not empty, the Origem lookup replaces Id, Serie, Indice and Codigo with values from its
    ''' row. Then, if an index is known but Id is still not positive, a second lookup keyed by code,
    ''' series and index supplies Id. For example, an Indice of 0 with an Origem whose row holds
    ''' index 2 and Id 0 triggers the second lookup with the values just read.
    ''' </summary>
    Public Shared Function ResolveRecord(Codigo As String, Serie As String, Indice As Integer, Origem As String) As RecordReference
        Dim Id As Integer = 0
        ' A positive Indice skips the Origem lookup entirely, even when Origem is given.
        If Indice <= 0 AndAlso Origem.Length > 0 Then
            Dim Rst1 As Recordset = Nothing
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276342813) & SqlText(Origem) & StringResources.GetCachedString(1276645316),
                                                     Rst1, "", True, "", False) > 0 Then
                Id = Rst1.ValueInteger(StringResources.GetCachedString(1276893498))
                Serie = Rst1.ValueStr(StringResources.GetCachedString(1276981206))
                Indice = Rst1.ValueInteger(StringResources.GetCachedString(1276650624))
                Codigo = Rst1.ValueStr(StringResources.GetCachedString(1276893536))
            End If
            Rst1 = Nothing
        End If
        ' An Id greater than zero from the first lookup makes the second lookup unnecessary.
        If Indice > 0 AndAlso Id <= 0 Then
            Dim Rst2 As Recordset = Nothing
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276343220) & SqlText(Codigo) & StringResources.GetCachedString(1277155666) & SqlText(Serie) & StringResources.GetCachedString(1277079195) & Indice & StringResources.GetCachedString(1276343285),
                                                     Rst2, "", True, "", False) > 0 Then
                Id = Rst2.ValueInteger(StringResources.GetCachedString(1276893498))
            End If
            Rst2 = Nothing
        End If
        ' Code is filled from Serie, and Level from Indice; Codigo itself only takes part in the
        ' lookups.
        Return New RecordReference With {.Code = Serie, .Id = Id, .Level = Indice, .Source = Origem}
    End Function

    ''' <summary>
    ''' When AccountingRules.HasElevatedAccess accepts the key, the method loads the component rows
    ''' for it, checks a flag, writes a log entry, reads a factor and recomputes each component
    ''' group before handing it to ProcessRecordTotals. Otherwise it goes straight to
    ''' ProcessRecordTotals for its own key. When the flag check fails, it runs one more statement
    ''' for the key and returns False at once.
    ''' </summary>
    Public Shared Function ProcessGroup(Serie As Integer, Codigo As String, Indice As Integer, Recalcular As Boolean) As Boolean
        Dim Resultado As Boolean = False
        If AccountingRules.HasElevatedAccess(Serie, Codigo, Indice) Then
            Dim Rst1 As Recordset = Nothing
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276343254) & Serie & StringResources.GetCachedString(1277079172) & SqlText(Codigo) & StringResources.GetCachedString(1277079195) & Indice,
                                                     Rst1, "", True, "", False) > 0 Then
                ' The flag is the lookup's integer, parsed with Val and resolved with a default of
                ' False. A false result runs the statement below and ends the method without
                ' touching any component.
                If Not AccountingRules.ResolveFlag(CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277120983),
                                                                                                      StringResources.GetCachedString(1276743249),
                                                                                                      StringResources.GetCachedString(1276162001) & Serie & StringResources.GetCachedString(1277079172) & SqlText(Codigo) & StringResources.GetCachedString(1277079195) & Indice,
                                                                                                      False))), False) Then
                    AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276343066) & Serie & StringResources.GetCachedString(1277079172) & SqlText(Codigo) & StringResources.GetCachedString(1277079195) & Indice,
                                                          False, 0, False, "", "")
                    Return False
                End If

                ' The log entry is written with type 2, before any component is processed.
                AppSession.CurrentState.Logger.Write(StringResources.GetCachedString(1276673707),
                                                     StringResources.GetCachedString(1276342437) & Serie & StringResources.GetCachedString(1276342500) & Codigo & StringResources.GetCachedString(1276342518) & Indice,
                                                     CType(2, TiposLog),
                                                     "")
                ' The factor comes from the key's own row and is applied to every component
                ' through GroupCollection.CalculateGroupAmount.
                Dim Fator As Double = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277124178),
                                                                                      StringResources.GetCachedString(1276118011),
                                                                                      StringResources.GetCachedString(1276162001) & Serie & StringResources.GetCachedString(1277079172) & SqlText(Codigo) & StringResources.GetCachedString(1277079195) & Indice,
                                                                                      False), CType(0, TiposNumerosValEx))
                Dim Grupos As New GroupCollection
                Grupos.Groups = New List(Of Group)
                Dim Registro As RecordReference
                ' All component groups are loaded before any of them is updated, so the writes in
                ' the loop below cannot change which rows are read here. Records that fail IsValid
                ' are left out.
                Do Until Rst1.EOF
                    Registro = ResolveRecord(Rst1.ValueStr(StringResources.GetCachedString(1277156304)),
                                             CStr(Rst1.ValueInteger(StringResources.GetCachedString(1277156317))),
                                             Rst1.ValueInteger(StringResources.GetCachedString(1277156143)),
                                             Rst1.ValueStr(StringResources.GetCachedString(1277156158)))
                    If Registro.IsValid() Then
                        ' The resolved Id is passed as the series argument of LoadGroup, and the
                        ' resolved Code as its code argument.
                        Grupos.Groups.Add(LoadGroup(Registro.Id, Registro.Code, Registro.Level))
                    End If
                    Registro = Nothing
                    Rst1.MoveNext()
                Loop

                For Each Grupo As Group In Grupos.Groups
                    Dim Valor As Double = Grupos.CalculateGroupAmount(Grupo, Fator)
                    Dim CodigoGrupo As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276893536),
                                                                                          StringResources.GetCachedString(1276743249),
                                                                                          StringResources.GetCachedString(1276162001) & Grupo.Series & StringResources.GetCachedString(1277079172) & SqlText(Grupo.Code) & StringResources.GetCachedString(1277079195) & Grupo.Index,
                                                                                          False)
                    ' The numeric parts are concatenated as they are, the amount goes through
                    ' ValExStr, and each text part goes through SqlText, including the component
                    ' code read just above.
                    AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276342465) & ValExStr(CStr(Valor), True) &
                                                          StringResources.GetCachedString(1276342274) & Serie &
                                                          StringResources.GetCachedString(1277079172) & SqlText(Codigo) &
                                                          StringResources.GetCachedString(1277079195) & Indice &
                                                          StringResources.GetCachedString(1276342293) & SqlText(CodigoGrupo) &
                                                          StringResources.GetCachedString(1276342377) & SqlText(Grupo.Code) &
                                                          StringResources.GetCachedString(1276342339) & Grupo.Index &
                                                          StringResources.GetCachedString(1276342357) & SqlText(Grupo.Description) &
                                                          StringResources.GetCachedString(1276645316),
                                                          True, 0, False, "", "")
                    ' Each component then has its own item amounts recomputed, with Recalcular
                    ' passed on.
                    ProcessRecordTotals(Grupo.Series, Grupo.Code, Grupo.Index, Recalcular)
                Next
            End If
            Rst1 = Nothing
        Else
            ' Without elevated access, the key itself is treated as a plain group.
            ProcessRecordTotals(Serie, Codigo, Indice, Recalcular)
        End If
        Return Resultado
    End Function

    ''' <summary>
    ''' Computes a total for the key, writes each item line's amount derived from it, and, when
    ''' Recalcular is set, revalidates the distinct item codes through ValidateCodes. The total is
    ''' the second amount column, plus the first one only when its flag resolves to True. For
    ''' example, amounts of 200 and 15 give 215 with the flag set, 15 without it, and 0 when no row
    ''' is found.
    ''' </summary>
    Public Shared Function ProcessRecordTotals(Serie As Integer, Codigo As String, Indice As Integer, Recalcular As Boolean) As Boolean
        Dim Total As Double = 0
        Dim Rst1 As Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276342703) & Serie & StringResources.GetCachedString(1276342609) & SqlText(Codigo) & StringResources.GetCachedString(1276346045) & Indice & StringResources.GetCachedString(1276346094),
                                                 Rst1, "", True, "", False) > 0 Then
            If AccountingRules.ResolveFlag(Rst1.ValueInteger(StringResources.GetCachedString(1276345888)), False) Then
                Total = Rst1.ValueDouble(StringResources.GetCachedString(1277128341), 9)
            End If
            Total += Rst1.ValueDouble(StringResources.GetCachedString(1276345915), 9)
        End If
        Rst1 = Nothing

        ' The items are loaded before the statement below runs for the same key.
        Dim Grupo As Group = LoadGroup(Serie, Codigo, Indice)
        Dim Codigos As New List(Of String)
        ' This statement runs for the key whether or not the group has items.
        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276345865) & Serie & StringResources.GetCachedString(1277079172) & SqlText(Codigo) & StringResources.GetCachedString(1277079195) & Indice,
                                              True, 0, False, "", "")

        Dim Resultado As Boolean = False
        ' A Group returned empty by LoadGroup has Items set to Nothing, and this check avoids
        ' iterating it.
        If Grupo.Items IsNot Nothing AndAlso Grupo.Items.Count > 0 Then
            For Each Linha As ItemLine In Grupo.Items
                ' Codes are collected upper-cased and without repeats, so "ab12" and "AB12" give a
                ' single entry, "AB12".
                If Not Codigos.Contains(Linha.ItemCode.ToUpper()) Then
                    Codigos.Add(Linha.ItemCode.ToUpper())
                End If
                ' Group.CalculateItemAmount receives the line and the whole total, and its result
                ' goes to the row addressed by the key plus the line's Sequence.
                Dim Valor As Double = Grupo.CalculateItemAmount(Linha, Total)
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276345950),
                                                         New String() {StringResources.GetCachedString(1276346246)},
                                                         New Double() {Valor},
                                                         StringResources.GetCachedString(1276162001) & Serie & StringResources.GetCachedString(1277079172) & SqlText(Codigo) & StringResources.GetCachedString(1277079195) & Indice & StringResources.GetCachedString(1277122220) & Linha.Sequence,
                                                         False, True,
                                                         StringResources.GetCachedString(1276648086),
                                                         StringResources.GetCachedString(1276648177),
                                                         True, False, False, "", "")
            Next
        End If

        ' The log entry is written with type 2 after the lines are written, and also when there
        ' were none.
        AppSession.CurrentState.Logger.Write(StringResources.GetCachedString(1276673707),
                                             StringResources.GetCachedString(1276346260) & Serie & StringResources.GetCachedString(1276342500) & Codigo & StringResources.GetCachedString(1276342518) & Indice,
                                             CType(2, TiposLog),
                                             "")
        If Recalcular AndAlso Codigos.Count > 0 Then
            ' A literal 0 and Nothing fill the ByRef count and report, so the count and report
            ' from ValidateCodes are discarded here.
            ValidateCodes(Codigos.ToArray(), 0, Nothing)
        End If
        Return Resultado
    End Function

    ''' <summary>
    ''' Computes a net amount from Valor, rounded to four places. In the simplified mode, which
    ''' applies when FiscalItemRules reports the feature on and its sub-mode off, the rates are
    ''' ignored; otherwise both rates are taken off through CalculaPercentual, after any missing
    ''' rate is looked up for CodReduzProd. In percent mode, Adicional, VlrAdic and VlrDeduc are
    ''' added as given. For example, in simplified mode with Valor 50, VlrAdic 2, VlrDeduc -1 and no
    ''' PercAdic, percent mode gives 51, and 50 with percent mode off.
    ''' </summary>
    Public Shared Function CalculateNetAmount(Valor As Double,
                                              ByRef Aliquota1 As Double,
                                              PercAdic As Double,
                                              ByRef Aliquota2 As Double,
                                              CodReduzProd As String,
                                              VlrAdic As Double,
                                              VlrDeduc As Double) As Double
        Dim Simples As Boolean = FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled()
        Dim Percentual As Boolean = IsPercentMode()
        Dim Adicional As Double = 0
        ' Adicional stays 0 unless percent mode is on and PercAdic is positive.
        If Percentual AndAlso PercAdic > 0 Then
            Adicional = CalculaPercentual(Valor, PercAdic, False, True)
        End If

        Dim Resultado As Double
        If Simples Then
            Resultado = Math.Round(Valor + If(Percentual, Adicional + VlrAdic + VlrDeduc, 0), 4)
        Else
            ' The lookup happens only with a non-blank code and both rates at zero or less; a
            ' positive rate from the caller skips it completely.
            If Not String.IsNullOrWhiteSpace(CodReduzProd) AndAlso Aliquota1 <= 0 AndAlso Aliquota2 <= 0 Then
                Dim Rst1 As Recordset = Nothing
                ' The active state decides which single rate is filled: Aliquota1 when the product
                ' is active, Aliquota2 when it is not.
                Dim Ativo As Boolean = AccountingRules.IsRecordActive(CodReduzProd)
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276346322) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276345582),
                                                         Rst1, "", True, "", False) > 0 Then
                    If Ativo AndAlso Aliquota1 <= 0 Then
                        ' Both rates are ByRef, so callers that pass variables receive the
                        ' looked-up values.
                        Aliquota1 = Rst1.ValueDouble(StringResources.GetCachedString(1276340357), 9)
                    End If
                    If Not Ativo AndAlso Aliquota2 <= 0 Then
                        Aliquota2 = Rst1.ValueDouble(StringResources.GetCachedString(1276340382), 9)
                    End If
                Else
                    ' With no row for the product, the rate comes from FiscalItemRules instead:
                    ' from the global setting for an active product, and from GetRoundedAmount for
                    ' the product otherwise.
                    If Ativo AndAlso Aliquota1 <= 0 Then
                        Aliquota1 = FiscalItemRules.GetFieldValue(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276647743)), True)
                    End If
                    If Not Ativo AndAlso Aliquota2 <= 0 Then
                        Aliquota2 = FiscalItemRules.GetRoundedAmount(CodReduzProd, False)
                    End If
                End If
                Rst1 = Nothing
            End If
            ' A rate of zero still goes through CalculaPercentual, and the whole expression is
            ' rounded once at the end.
            Resultado = Math.Round(Valor - CalculaPercentual(Valor, Aliquota1, False, False) - CalculaPercentual(Valor, Aliquota2, False, False) + If(Percentual, Adicional + VlrAdic + VlrDeduc, 0), 4)
        End If
        Return Resultado
    End Function

    ''' <summary>
    ''' Percent mode is on only when the setting parses to exactly 1 with Val; an empty or missing
    ''' value parses to 0 and leaves it off.
    ''' </summary>
    Public Shared Function IsPercentMode() As Boolean
        Return Val(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276345377))) = 1
    End Function

    ''' <summary>
    ''' Collects the codes from one query and hands them to ValidateCodes, which resets Quantidade
    ''' and replaces Relatorio with a new StringBuilder. With no rows it still runs, leaving an
    ''' empty report and returning False. The method returns True when at least one value was saved.
    ''' </summary>
    Public Shared Function ProcessAllPending(ByRef Quantidade As Integer, ByRef Relatorio As StringBuilder) As Boolean
        Quantidade = 0
        Dim Rst1 As Recordset = Nothing
        Dim Codigos As New List(Of String)
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276345346), Rst1, "", False, "", False) > 0 Then
            Do Until Rst1.EOF
                Codigos.Add(Rst1.ValueStr(StringResources.GetCachedString(1276964611)))
                Rst1.MoveNext()
            Loop
        End If
        Rst1 = Nothing
        ValidateCodes(Codigos.ToArray(), Quantidade, Relatorio)
        Return Quantidade > 0
    End Function

    ''' <summary>
    ''' Computes a product's value with CalculateItemValue and stores it. The rate rows of the
    ''' primary and secondary kinds are updated from the computed PriceInfo, the value is written to
    ''' the product row, and, when that write succeeds, today's date is stamped. Valor is 0 on
    ''' failure and holds the computed value otherwise, even when the final write fails.
    ''' </summary>
    Public Shared Function SaveCalculatedValue(CodReduzProd As String, ByRef ErrorAqui As String, ByRef Valor As Double) As Boolean
        Valor = 0
        Dim Info As New PriceInfo
        Dim Calculado As Double = CalculateItemValue(CodReduzProd, ErrorAqui, 0, Info)
        ' IsNaN is required because NaN never equals itself, so a comparison could not detect the
        ' failure marker; ErrorAqui already holds the reason.
        If Double.IsNaN(Calculado) Then Return False

        Valor = Calculado
        Dim Rst1 As Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276345755) & CInt(RateKind.Primary) &
                                                 StringResources.GetCachedString(1276644857) & CInt(RateKind.Secondary) &
                                                 StringResources.GetCachedString(1276345712) & SqlText(CodReduzProd) &
                                                 StringResources.GetCachedString(1276645316),
                                                 Rst1, "", True, "", False) > 0 Then
            Do Until Rst1.EOF
                Dim Taxa As Double = 0
                ' A row of any kind other than primary or secondary would be written with a rate
                ' of 0, because the Select has no other case.
                Dim Tipo As RateKind = CType(Rst1.ValueInteger(StringResources.GetCachedString(1276895543)), RateKind)
                Select Case Tipo
                    Case RateKind.Primary
                        Taxa = Info.PrimaryRate
                    Case RateKind.Secondary
                        Taxa = Info.SecondaryRate
                End Select
                ' Each rate row is addressed by the product code and the row's own key column.
                AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276345690),
                                                          StringResources.GetCachedString(1276345007) & ValExStr(CStr(Taxa), True),
                                                          StringResources.GetCachedString(1277075578) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276345016) & SqlText(Rst1.ValueStr(StringResources.GetCachedString(1276895530))) & StringResources.GetCachedString(1276645316),
                                                          True,
                                                          "")
                Rst1.MoveNext()
            Loop
        End If
        Rst1 = Nothing

        ' The rate rows above are already updated when this write runs, so a failed write leaves
        ' them changed.
        Dim Gravou As Boolean = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276646325),
                                                                         New String() {StringResources.GetCachedString(1277140728)},
                                                                         New Double() {Calculado},
                                                                         StringResources.GetCachedString(1276688218) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                                         False, False,
                                                                         StringResources.GetCachedString(1276648086),
                                                                         StringResources.GetCachedString(1276648177),
                                                                         True, False, False, "", ErrorAqui)
        If Gravou Then
            ' The stamp is today's date only, formatted for the database by CDataDB.
            AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276646294),
                                                      StringResources.GetCachedString(1276344973) & AppSession.GetDatabase().CDataDB(CStr(Now.Date), True),
                                                      StringResources.GetCachedString(1277075578) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                      False,
                                                      "")
        End If
        Return Gravou
    End Function

    ''' <summary>
    ''' Reads the stored status only when the feature flag is on; otherwise every code reports None,
    ''' which makes CalculateItemValue reject it. A missing or non-numeric stored value parses to 0
    ''' through Val before the cast.
    ''' </summary>
    Public Shared Function GetStatus(CodReduzProd As String) As RecordStatus
        If AppSession.CurrentState.FeatureFlags.IsEnabled() Then
            Return CType(CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276340714),
                                                                            StringResources.GetCachedString(1276646294),
                                                                            StringResources.GetCachedString(1277075578) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                                            False))), RecordStatus)
        Else
            Return RecordStatus.None
        End If
    End Function

    ''' <summary>
    ''' Produces a product's value through PriceInfo.CalculateFinalValue, or returns Double.NaN with
    ''' ErrorAqui set when the code is blank, has no product row or is not Active. The PriceInfo
    ''' built here is also returned through Info, so SaveCalculatedValue can reuse its rates.
    ''' Quantidade is reset and is filled only by AppHelpers.SumByCategory in the promoted branch.
    ''' </summary>
    Public Shared Function CalculateItemValue(CodReduzProd As String, ByRef ErrorAqui As String, ByRef Quantidade As Integer, ByRef Info As PriceInfo) As Double
        Quantidade = 0
        If String.IsNullOrWhiteSpace(CodReduzProd) Then
            ErrorAqui = StringResources.GetCachedString(1276345058)
            Return Double.NaN
        ElseIf Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646325),
                                                             StringResources.GetCachedString(1276688218) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                             True,
                                                             StringResources.GetCachedString(1276682617)) Then
            ErrorAqui = StringResources.GetCachedString(1276345084)
            Return Double.NaN
        ElseIf GetStatus(CodReduzProd) <> RecordStatus.Active Then
            ErrorAqui = StringResources.GetCachedString(1276345053)
            Return Double.NaN
        End If

        ' Zero days means the product's configured period is used, and False skips loading the
        ' entry list.
        Dim Resumo As SalesSummary = BuildSummary(CodReduzProd, ErrorAqui, 0, False)
        Dim ValorArmazenado As Double = 0
        Dim Rst1 As Recordset = Nothing
        ' The stored value stays 0 when the query finds no row.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276344944) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276345130),
                                                 Rst1, "", True, "", False) > 0 Then
            ValorArmazenado = Rst1.ValueDouble(StringResources.GetCachedString(1277011557), 9)
        End If
        Rst1 = Nothing

        Dim TaxaSecundaria As Double = 0
        Dim CustoLote As Double = 0
        Dim Fator As Double = 0
        Dim CodigoLote As String = ""
        ' AndAlso keeps the secondary rate at 0 when the lot cost cannot be computed or no lot
        ' code comes back. Otherwise the rate is the lot's field multiplied by Fator and rounded,
        ' so 0.12 with a factor of 2.5 gives 0.3.
        If AccountingRules.ComputeLotCost(CodReduzProd, 1, "", CodigoLote, Fator, CustoLote, False) AndAlso
           Not String.IsNullOrWhiteSpace(CodigoLote) Then
            TaxaSecundaria = Math.Round(ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276896020),
                                                                                        StringResources.GetCachedString(1276646325),
                                                                                        StringResources.GetCachedString(1276688218) & SqlText(CodigoLote) & StringResources.GetCachedString(1276645316),
                                                                                        False), CType(0, TiposNumerosValEx)) * Fator, 4)
        End If

        Dim Acrescimo As Double = 0
        Dim ValorBase As Double = 0
        Dim ValorCalculado As Double = 0
        Dim Promovido As Boolean = False
        ' A matching row marks the product as promoted: only the surcharge is computed, and the
        ' base and computed values stay 0. Otherwise the surcharge stays 0 and the base value goes
        ' through CalculateNetAmount.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276673106),
                                                     StringResources.GetCachedString(1277075578) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                     True,
                                                     StringResources.GetCachedString(1276682617)) Then
            Promovido = True
            Acrescimo = AppHelpers.SumByCategory(CodReduzProd, CalcMethod.Composite, -1, Quantidade, CodigoLote)
        Else
            ValorBase = ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276345168),
                                                                        StringResources.GetCachedString(1276646325),
                                                                        StringResources.GetCachedString(1276688218) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                                        False), CType(0, TiposNumerosValEx))
            ' Zero rates with a real code let CalculateNetAmount look up the product's rates
            ' itself; because literals are passed, the looked-up values are discarded.
            ValorCalculado = CalculateNetAmount(ValorBase, 0, 0, 0, CodReduzProd, 0, 0)
        End If

        ' PrimaryRate is the average ratio from the sales summary, and IsFixed comes from the
        ' summary's primary-flag check.
        Info = New PriceInfo With {.Code = CodReduzProd,
                                   .BaseValue = ValorBase,
                                   .ComputedValue = ValorCalculado,
                                   .StoredValue = ValorArmazenado,
                                   .PrimaryRate = Resumo.AverageRatio,
                                   .SecondaryRate = TaxaSecundaria,
                                   .Surcharge = Acrescimo,
                                   .IsFixed = Resumo.IsRegistered,
                                   .HasDiscount = HasSecondaryFlag(CodReduzProd),
                                   .IsPromoted = Promovido}
        Return Info.CalculateFinalValue()
    End Function

    ''' <summary>
    ''' Returns True when a rate row of the primary kind exists for the code; HasSecondaryFlag runs
    ''' the same check with the secondary kind.
    ''' </summary>
    Public Shared Function HasPrimaryFlag(CodReduzProd As String) As Boolean
        Return AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276345690),
                                                         StringResources.GetCachedString(1277075578) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276344487) & CInt(RateKind.Primary) & StringResources.GetCachedString(1276344533),
                                                         True,
                                                         StringResources.GetCachedString(1276682617))
    End Function

    ''' <summary>
    ''' CalculateItemValue uses this result to set PriceInfo.HasDiscount.
    ''' </summary>
    Public Shared Function HasSecondaryFlag(CodReduzProd As String) As Boolean
        Return AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276345690),
                                                         StringResources.GetCachedString(1277075578) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276344487) & CInt(RateKind.Secondary) & StringResources.GetCachedString(1276344533),
                                                         True,
                                                         StringResources.GetCachedString(1276682617))
    End Function

    ''' <summary>
    ''' Summarizes a product's recent entries: it sums value and quantity over the period,
    ''' converting each quantity into the product's registered unit, and can also list the matching
    ''' records. A Dias of zero or less takes the product's stored period setting, mapping 1 to 180
    ''' days, 2 to 365 days and anything else, including a missing value, to 30 days. Reserved codes
    ''' get an unregistered summary with an empty entry list, and no query runs for them.
    ''' </summary>
    Public Shared Function BuildSummary(CodReduzProd As String, ByRef ErrorAqui As String, Dias As Integer, Detalhar As Boolean) As SalesSummary
        If CodReduzProd = StringResources.GetCachedString(1277117186) OrElse
           CodReduzProd = StringResources.GetCachedString(1277117206) Then
            Return New SalesSummary With {.Code = CodReduzProd, .IsRegistered = False, .Entries = New RecordReference() {}}
        End If

        Dim Registrado As Boolean = HasPrimaryFlag(CodReduzProd)
        If Dias <= 0 Then
            Dias = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276344342),
                                                                      StringResources.GetCachedString(1276646294),
                                                                      StringResources.GetCachedString(1277075578) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                                      False)))
            Select Case Dias
                Case 1
                    Dias = 180
                Case 2
                    Dias = 365
                Case Else
                    Dias = 30
            End Select
        End If

        Dim Quantidade As Double = 0
        Dim Valor As Double = 0
        Dim Rst1 As Recordset = Nothing
        ' The cutoff is today minus Dias, formatted by CDataDB, so the default of 30 counts
        ' entries from the last 30 days.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276344422) &
                                                 AppSession.GetDatabase().CDataDB(CStr(Now.Date.AddDays(-Dias)), True) &
                                                 StringResources.GetCachedString(1276344655) &
                                                 SqlText(CodReduzProd) &
                                                 StringResources.GetCachedString(1276348038),
                                                 Rst1, "", True, "", False) > 0 Then
            Do Until Rst1.EOF
                ' The registered unit is read again for every row, through the same lookup that
                ' ProcessItemChange uses.
                Dim Unidade1 As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879),
                                                                                   StringResources.GetCachedString(1276685106),
                                                                                   StringResources.GetCachedString(1276648071) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                                                   False)
                Dim Unidade2 As String = Rst1.ValueStr(StringResources.GetCachedString(1277014561))
                ' Values are summed without conversion; only the quantities change unit.
                Valor += Rst1.ValueDouble(StringResources.GetCachedString(1276348114), 9)
                Dim Qtd As Double = Rst1.ValueDouble(StringResources.GetCachedString(1276347939), 9)
                ' This comparison is exact, unlike the trimmed, lower-cased one in
                ' ProcessItemChange, so any difference in case or spacing triggers a conversion.
                If Unidade2 <> Unidade1 Then
                    Qtd = ValEx(AccountingRules.ConvertUnitValue(Unidade2, Unidade1, CStr(Qtd), CodReduzProd, False), CType(0, TiposNumerosValEx))
                End If
                Quantidade += Qtd
                Rst1.MoveNext()
            Loop
        End If
        Rst1 = Nothing

        Dim Registros As New List(Of RecordReference)
        ' The entry list is loaded only on request; otherwise Entries is an empty array, not
        ' Nothing.
        If Detalhar Then
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276347957) &
                                                     AppSession.GetDatabase().CDataDB(CStr(Now.Date.AddDays(-Dias)), True) &
                                                     StringResources.GetCachedString(1276344655) &
                                                     SqlText(CodReduzProd) &
                                                     StringResources.GetCachedString(1276645316),
                                                     Rst1, "", True, "", False) > 0 Then
                Do Until Rst1.EOF
                    Registros.Add(New RecordReference With {.Code = Rst1.ValueStr(StringResources.GetCachedString(1276981206)),
                                                            .Level = Rst1.ValueInteger(StringResources.GetCachedString(1276650624)),
                                                            .Id = Rst1.ValueInteger(StringResources.GetCachedString(1276893498)),
                                                            .Source = Rst1.ValueStr(StringResources.GetCachedString(1277156158))})
                    Rst1.MoveNext()
                Loop
            End If
            Rst1 = Nothing
        End If

        Dim Resumo As New SalesSummary
        Resumo.Code = CodReduzProd
        Resumo.Days = Dias
        ' For example, values of 300 and 150 with quantities of 10 and 5 give 450 / 15 = 30. If
        ' evaluates only the chosen branch, so a zero total never reaches the division.
        Resumo.AverageRatio = If(Quantidade = 0 OrElse Valor = 0, 0, Math.Round(Valor / Quantidade, 4))
        Resumo.IsRegistered = Registrado
        Resumo.Entries = Registros.ToArray()
        Registros = Nothing
        Return Resumo
    End Function

    ''' <summary>
    ''' Stores a rate for the product, rounded to four places; negative rates are refused, and zero
    ''' is accepted.
    ''' </summary>
    Public Shared Function SetRate(CodReduzProd As String, Taxa As Double) As Boolean
        If Taxa < 0 Then Return False

        Taxa = Math.Round(Taxa, 4)
        Return AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276345690),
                                                         StringResources.GetCachedString(1276345007) & ValExStr(CStr(Taxa), True),
                                                         StringResources.GetCachedString(1276347993) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                         True,
                                                         StringResources.GetCachedString(1276348328))
    End Function

    ''' <summary>
    ''' Converts a percentage into a multiplier before storing it: after rounding, a positive 10
    ''' becomes 1.1 and a negative 10 becomes 0.9. A value that rounds to 0, such as 0.00004,
    ''' returns False without writing anything.
    ''' </summary>
    Public Shared Function SetMarkup(CodReduzProd As String, Markup As Double) As Boolean
        Markup = Math.Round(Markup, 4)
        If Markup = 0 Then Return False

        If Markup > 0 Then
            Markup = 1 + Markup / 100
        Else
            Markup = Math.Abs(Markup)
            Markup = (100 - Markup) / 100
        End If
        Return AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276345690),
                                                         StringResources.GetCachedString(1276348299) & ValExStr(CStr(Markup), True),
                                                         StringResources.GetCachedString(1276347993) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                         True,
                                                         StringResources.GetCachedString(1276348318))
    End Function

    ''' <summary>
    ''' Copies values from a source row for the code onto the items selected by the code and group.
    ''' It first checks that the group is positive, the code is not blank, the product row exists
    ''' and the source row can be read, and each failed check sets its own ErrorAqui text. For each
    ''' item it deletes the item's existing rows unless ApenasNovos is set, writes a row with the
    ''' item code, today's date and the source status and period, then copies every rate row. The
    ''' first failed row write stops the loop, and the result is whether any item was completed.
    ''' </summary>
    Public Shared Function RemoveGroupRecords(Grupo As Integer, CodReduzProd As String, ApenasNovos As Boolean, ByRef ErrorAqui As String, ByRef Quantidade As Integer) As Boolean
        Quantidade = 0
        If Grupo <= 0 Then
            ErrorAqui = StringResources.GetCachedString(1276348414)
            Return False
        ElseIf String.IsNullOrWhiteSpace(CodReduzProd) Then
            ErrorAqui = StringResources.GetCachedString(1276348379)
            Return False
        ElseIf Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646325),
                                                             StringResources.GetCachedString(1276688218) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                             True,
                                                             StringResources.GetCachedString(1276682617)) Then
            ErrorAqui = StringResources.GetCachedString(1276348179)
            Return False
        End If

        Dim RstOrigem As Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276348229) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                                 RstOrigem, "", True, "", False) <= 0 Then
            ErrorAqui = StringResources.GetCachedString(1276347568)
            Return False
        End If

        Dim RstTaxas As Recordset = Nothing
        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276347640) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276645316),
                                              RstTaxas, "", True, "", False)
        Dim RstItens As Recordset = Nothing
        ' ApenasNovos appends an extra condition to the item query, and the same flag below skips
        ' the deletions.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276347439) & SqlText(CodReduzProd) & StringResources.GetCachedString(1276347498) & Grupo & If(ApenasNovos, StringResources.GetCachedString(1276347462), ""),
                                                 RstItens, ErrorAqui, True, "", False) > 0 Then
            ' The shared progress popup is shown only when items exist, but it is hidden
            ' unconditionally after the loop.
            AppSession.ProgressPopup.Show(RstItens.RecordCount, StringResources.GetCachedString(1276347872), "", True, True)
            Do Until RstItens.EOF
                If Not ApenasNovos Then
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276646294),
                                                             StringResources.GetCachedString(1277075578) & SqlText(RstItens.ValueStr(StringResources.GetCachedString(1276964611))) & StringResources.GetCachedString(1276645316),
                                                             False, False, False,
                                                             StringResources.GetCachedString(1276647978),
                                                             "", "")
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276345690),
                                                             StringResources.GetCachedString(1277075578) & SqlText(RstItens.ValueStr(StringResources.GetCachedString(1276964611))) & StringResources.GetCachedString(1276645316),
                                                             False, False, True,
                                                             StringResources.GetCachedString(1276647978),
                                                             "", "")
                End If
                ' The date is written as CStr(Now.Date), so its text follows the current culture's
                ' short date format.
                If Not AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276673707),
                                                                New String() {StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276896153), StringResources.GetCachedString(1276340714), StringResources.GetCachedString(1276344342)},
                                                                New String() {RstItens.ValueStr(StringResources.GetCachedString(1276964611)),
                                                                              CStr(Now.Date),
                                                                              CStr(RstOrigem.ValueInteger(StringResources.GetCachedString(1276340714))),
                                                                              CStr(RstOrigem.ValueInteger(StringResources.GetCachedString(1276344342)))},
                                                                StringResources.GetCachedString(1276645115) & SqlText(RstItens.ValueStr(StringResources.GetCachedString(1276964611))) & StringResources.GetCachedString(1276645316),
                                                                False, False,
                                                                StringResources.GetCachedString(1276648086),
                                                                StringResources.GetCachedString(1276648177),
                                                                True, False, False, "", ErrorAqui) Then
                    ' Exit Do leaves the remaining items untouched and uncounted; ErrorAqui was
                    ' passed to the failed write.
                    Exit Do
                End If
                If RstTaxas IsNot Nothing AndAlso RstTaxas.RecordCount > 0 Then
                    ' The same rate recordset is reused for every item, so it is rewound first;
                    ' otherwise it would already be at EOF after the first item.
                    RstTaxas.MoveFirst()
                    Do Until RstTaxas.EOF
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276748641),
                                                                 New String() {StringResources.GetCachedString(1276895646), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276895490), StringResources.GetCachedString(1276905660)},
                                                                 New Object() {RstTaxas.ValueStr(StringResources.GetCachedString(1276895530)),
                                                                               RstItens.ValueStr(StringResources.GetCachedString(1276964611)),
                                                                               RstTaxas.ValueDouble(StringResources.GetCachedString(1276895490), 9),
                                                                               RstTaxas.ValueInteger(StringResources.GetCachedString(1277016626))},
                                                                 StringResources.GetCachedString(1276645115) & SqlText(RstItens.ValueStr(StringResources.GetCachedString(1276964611))) & StringResources.GetCachedString(1276347846) & SqlText(RstTaxas.ValueStr(StringResources.GetCachedString(1276895530))) & StringResources.GetCachedString(1276645316),
                                                                 False, True,
                                                                 StringResources.GetCachedString(1276648086),
                                                                 StringResources.GetCachedString(1276648177),
                                                                 True, False, False, "", ErrorAqui)
                        RstTaxas.MoveNext()
                    Loop
                End If
                ' An item is counted only after its row write succeeded; the rate-row writes are
                ' not checked.
                Quantidade += 1
                AppSession.ProgressPopup.Update(-1, "", False)
                RstItens.MoveNext()
            Loop
        End If
        AppSession.ProgressPopup.Hide(True)
        RstItens = Nothing
        RstTaxas = Nothing
        RstOrigem = Nothing
        Return Quantidade > 0
    End Function

    ''' <summary>
    ''' Computes and saves values for a list of codes and reports each outcome in Relatorio, one
    ''' line per code with either the value or the error. Codes that pass the existence check are
    ''' not computed directly: each becomes a Node whose tree is loaded by
    ''' AppHelpers.LoadNodeTreeByName. After all the plain codes are done, the tree is flattened and
    ''' every listed name is computed. Quantidade counts successful saves across both phases, and
    ''' the result is whether any save succeeded.
    ''' </summary>
    Public Shared Function ValidateCodes(Codigos As String(), ByRef Quantidade As Integer, ByRef Relatorio As StringBuilder) As Boolean
        ' Both ByRef outputs are reset here, so any values passed in are discarded.
        Relatorio = New StringBuilder()
        Quantidade = 0
        Dim Raiz As New Node()
        For Each Codigo As String In Codigos
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276673106),
                                                         StringResources.GetCachedString(1276347867) & SqlText(Codigo) & StringResources.GetCachedString(1276645316),
                                                         True,
                                                         StringResources.GetCachedString(1276682617)) Then
                Dim NoItem As New Node("", Codigo, Nothing)
                AppHelpers.LoadNodeTreeByName(Codigo, NoItem)
                CType(Raiz.Nodes, List(Of Node)).Add(NoItem)
            Else
                Dim Valor As Double = 0
                Dim ErroItem As String = ""
                If SaveCalculatedValue(Codigo, ErroItem, Valor) Then
                    Relatorio.AppendLine(Codigo & StringResources.GetCachedString(1276347688) & Valor)
                    Quantidade += 1
                Else
                    Relatorio.AppendLine(Codigo & StringResources.GetCachedString(1276685624) & ErroItem)
                End If
            End If
        Next

        ' Levels are numbered from 1 before the tree is flattened.
        Raiz.Nodes.SetLevels(1)
        ' Names are computed in the order GetFlatListNodeNames returns them, after every plain
        ' code from the first loop.
        For Each CodigoNo As String In Raiz.Nodes.GetFlatListNodeNames(True, True)
            Dim ValorNo As Double = 0
            Dim ErroNo As String = ""
            If SaveCalculatedValue(CodigoNo, ErroNo, ValorNo) Then
                Relatorio.AppendLine(CodigoNo & StringResources.GetCachedString(1276347688) & ValorNo)
                Quantidade += 1
            Else
                Relatorio.AppendLine(CodigoNo & StringResources.GetCachedString(1276685624) & ErroNo)
            End If
        Next
        Return Quantidade > 0
    End Function

    ''' <summary>
    ''' Escapes a value for use inside a quoted SQL literal by doubling single quotes, so it's
    ''' becomes it''s. Nothing is returned as Nothing, which string concatenation then treats as an
    ''' empty string.
    ''' </summary>
    Private Shared Function SqlText(Valor As String) As String
        If Valor Is Nothing Then Return Valor
        Return Valor.Replace("'", "''")
    End Function

    Partial Public Structure Group
        ''' <summary>
        ''' Code, Series and Index hold the key that LoadGroup was called with.
        ''' </summary>
        Public Code As String
        Public Series As Integer
        Public Index As Integer
        Public Description As String
        ''' <summary>
        ''' Nothing in a default Group; LoadGroup creates the list only when rows were found.
        ''' </summary>
        Public Items As List(Of ItemLine)
    End Structure

    Partial Public Structure GroupCollection
        ''' <summary>
        ''' Filled by ProcessGroup before CalculateGroupAmount is applied to each entry.
        ''' </summary>
        Public Groups As List(Of Group)
    End Structure

    Partial Public Structure SalesSummary
        Public Code As String
        ''' <summary>
        ''' The period actually used, after the stored setting was mapped to 30, 180 or 365 days; it
        ''' is 0 for reserved codes.
        ''' </summary>
        Public Days As Integer
        ''' <summary>
        ''' Summed value divided by converted quantity, rounded to four places; 0 when either sum is
        ''' 0.
        ''' </summary>
        Public AverageRatio As Double
        Public Adjustment As Double
        ''' <summary>
        ''' The result of HasPrimaryFlag for the code.
        ''' </summary>
        Public IsRegistered As Boolean
        Public IsLocked As Boolean
        ''' <summary>
        ''' An empty array unless BuildSummary was asked for details.
        ''' </summary>
        Public Entries As RecordReference()
    End Structure

    Partial Public Structure PriceInfo
        Public Code As String
        ''' <summary>
        ''' Both this value and ComputedValue stay 0 for a promoted product.
        ''' </summary>
        Public BaseValue As Double
        Public ComputedValue As Double
        ''' <summary>
        ''' Copied from SalesSummary.AverageRatio and written to the primary-kind rate rows by
        ''' SaveCalculatedValue.
        ''' </summary>
        Public PrimaryRate As Double
        ''' <summary>
        ''' The lot-based rate, which is 0 when there is no lot; it is written to the secondary-kind
        ''' rate rows.
        ''' </summary>
        Public SecondaryRate As Double
        ''' <summary>
        ''' Set only for a promoted product.
        ''' </summary>
        Public Surcharge As Double
        Public IsFixed As Boolean
        Public HasDiscount As Boolean
        Public IsPromoted As Boolean
        ''' <summary>
        ''' The stored amount read in CalculateItemValue; 0 when no row was found.
        ''' </summary>
        Public StoredValue As Double
    End Structure

    Partial Public Structure RecordReference
        ''' <summary>
        ''' ResolveRecord fills this from the series, and BuildSummary from the same column that
        ''' ResolveRecord reads as the series.
        ''' </summary>
        Public Code As String
        Public Level As Integer
        Public Id As Integer
        Public Source As String
    End Structure

    ''' <summary>
    ''' One row of a Group, created by LoadGroup from a query row.
    ''' </summary>
    Public Structure ItemLine
        ''' <summary>
        ''' Addresses the line's own row when ProcessRecordTotals writes its amount.
        ''' </summary>
        Public Sequence As Integer
        Public ItemCode As String
        Public Description As String
        Public Quantity As Double
        ''' <summary>
        ''' The row value after unit conversion; Quantity is kept as read.
        ''' </summary>
        Public Amount As Double
    End Structure
End Class
