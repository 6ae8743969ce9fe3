' Grid-editing helpers for this form: they recalculate dependent cells when a cell in the record
' grid or the search results grid changes, open related forms from a search-results row, compute a
' row's value from a database record of adjustments, change the calculation date, add rows and
' read a status. For the search results grid, grd3_CalculaOutros is the hub: column 0 triggers
' grd3_CalculaValor, fills defaults and then recurses into column 3, which fills column 5 by a
' database lookup. The grids and the product note text box are shared state. Descriptions are
' appended to the note only when it doesn't already contain them, so repeated recalculation leaves
' the note unchanged.
Imports NORRARA.Numeros
Imports NORRARA.Formatacao

Partial Public NotInheritable Class RecordEditForm3
    Inherits System.Windows.Forms.Form

#Region "Procedures Privadas"

    ''' <summary>
    ''' Recalculates record-grid cells after column pLinha/pColuna changes; negative rows are
    ''' ignored. Column 0 fills column 1 and column 2, then recurses once into column 2, which fills
    ''' column 4.
    ''' </summary>
    Private Sub grd_CalculaOutros(ByVal pLinha As Integer, ByVal pColuna As Integer, Optional ByVal pLostFocus As Boolean = False)
        If pLinha >= 0 Then
            Dim vTotalProvisorio As Double
            Select Case pColuna
                Case 0

                    ' Column 1 is filled only when it holds zero or less, so a value the user
                    ' entered is kept.
                    If ValEx(GetRecordGrid().TextMatrix(pLinha, 1)) <= 0 Then

                        ' The sum covers every row, including this one, whose column 1 is at most
                        ' zero here. For example, remarks text 1000 with other rows holding 300
                        ' and 200 and this row 0 gives a total of 500, so this row gets 1000 - 500
                        ' = 500.
                        For intn As Int16 = 0 To (GetRecordGrid().Rows - 1)
                            vTotalProvisorio += ValEx(GetRecordGrid().TextMatrix(intn, 1))
                        Next

                        GetRecordGrid().TextMatrix(pLinha, 1) = ValEx(GetRemarksTextBox().Text) - vTotalProvisorio

                    End If

                    ' Column 2 is overwritten on every column 0 change, and the recursive call
                    ' then refreshes column 4 from the new column 2.
                    GetRecordGrid().TextMatrix(pLinha, 2) = BillingCalculator.GetPendingCount(True, 0)
                    grd_CalculaOutros(pLinha, 2)

                Case 2
                    ' Column 4 comes from a single-field database read keyed by the numeric value
                    ' of column 2, so a blank column 2 looks up key 0.
                    GetRecordGrid().TextMatrix(pLinha, 4) = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & Val(GetRecordGrid().TextMatrix(pLinha, 2)), False)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Column 4 of the search results grid opens a lookup dialog whose selected text goes into
    ''' column 3, not column 4. On cancel, pAjustaGrid is set to True for the caller to act on; on
    ''' success it is left as passed in.
    ''' </summary>
    Private Sub grd3_PesquisaOutros(ByVal pLinha As Integer, ByVal pColuna As Integer, ByRef pAjustaGrid As Boolean)
        If pLinha >= 0 Then
            Dim oItemText As NORRARA.Visual.ItemText
            Select Case pColuna
                Case 4
                    oItemText = New NORRARA.Visual.ItemText("", "", "")
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643783), oItemText, "", "", AddressSearchForm.FieldSlot.None, "") Then
                        GetSearchResultsGrid().TextMatrix(pLinha, 3) = oItemText.Text
                    Else
                        pAjustaGrid = True
                    End If
                    oItemText = Nothing
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Recalculates search-results cells after a cell in the given column changes; negative rows
    ''' are ignored.
    ''' </summary>
    Private Sub grd3_CalculaOutros(ByVal pLinha As Integer, ByVal pColuna As Integer, ByVal pLostFocus As Boolean)
        If pLinha >= 0 Then
            Select Case pColuna
                Case 0 'Data
                    ' The row value is recalculated before the defaults below, so column 2
                    ' reflects the date just entered.
                    grd3_CalculaValor(pLinha)
                    If Trim(GetSearchResultsGrid().TextMatrix(pLinha, 1)) = "" Then GetSearchResultsGrid().TextMatrix(pLinha, 1) = StringResources.GetCachedString(1276529806)
                    ' A blank column 7 defaults to the first entry of that column's item list.
                    If Trim(GetSearchResultsGrid().TextMatrix(pLinha, 7)) = "" Then GetSearchResultsGrid().TextMatrix(pLinha, 7) = GetSearchResultsGrid().ColItems(7)(0)
                    ' Column 3 is filled only when its numeric value is 0, and the recursive call
                    ' then fills column 5 for it.
                    If Val(GetSearchResultsGrid().TextMatrix(pLinha, 3)) = 0 Then
                        GetSearchResultsGrid().TextMatrix(pLinha, 3) = BillingCalculator.GetPendingCount(True, 0)
                        grd3_CalculaOutros(pLinha, 3, False)
                    End If
                Case 3
                    ' Val of a blank cell is 0, so a blank column 3 is looked up with key 0.
                    Dim vCodigoEmpreendimento As Integer = Val(GetSearchResultsGrid().TextMatrix(pLinha, 3))
                    GetSearchResultsGrid().TextMatrix(pLinha, 5) = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & vCodigoEmpreendimento, False)
                Case 7
                    ' The value 1, 2 or 3 in column 7 picks one of three standard texts for column
                    ' 1. Column 1 is replaced only when it is blank or holds one of the other two
                    ' standard texts, so free text typed by the user is never overwritten.
                    Select Case Val(GetSearchResultsGrid().TextMatrix(pLinha, 7))
                        Case 1
                            If Trim(GetSearchResultsGrid().TextMatrix(pLinha, 1)) = "" Or GetSearchResultsGrid().TextMatrix(pLinha, 1) = StringResources.GetCachedString(1276529806) Or GetSearchResultsGrid().TextMatrix(pLinha, 1) = StringResources.GetCachedString(1276529891) Then GetSearchResultsGrid().TextMatrix(pLinha, 1) = StringResources.GetCachedString(1276529863)
                        Case 2
                            If Trim(GetSearchResultsGrid().TextMatrix(pLinha, 1)) = "" Or GetSearchResultsGrid().TextMatrix(pLinha, 1) = StringResources.GetCachedString(1276529863) Or GetSearchResultsGrid().TextMatrix(pLinha, 1) = StringResources.GetCachedString(1276529891) Then GetSearchResultsGrid().TextMatrix(pLinha, 1) = StringResources.GetCachedString(1276529806)
                        Case 3
                            If Trim(GetSearchResultsGrid().TextMatrix(pLinha, 1)) = "" Or GetSearchResultsGrid().TextMatrix(pLinha, 1) = StringResources.GetCachedString(1276529863) Or GetSearchResultsGrid().TextMatrix(pLinha, 1) = StringResources.GetCachedString(1276529806) Then GetSearchResultsGrid().TextMatrix(pLinha, 1) = StringResources.GetCachedString(1276529891)
                    End Select
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Runs the action named by pItemTexto against row pLinha of the search results grid. The text
    ''' is trimmed and lowercased before it is compared with each case, and text matching no case
    ''' does nothing.
    ''' </summary>
    Private Sub PesquisaSeEditaGrd1X(ByVal pLinha As Integer, ByVal pColuna As Integer, ByVal pItemTexto As String)
        Dim vCodigoLote As Integer
        Dim oItemText As NORRARA.Visual.ItemText
        Dim llrs As NORRARA.Dados.Recordset = Nothing
        Dim vItemTextoNormalizado As String

        vItemTextoNormalizado = LCase(Trim(pItemTexto))

        Select Case vItemTextoNormalizado

            Case StringResources.GetCachedString(1276643783)

                ' The row's column 3 is copied only after the form opens, and only when a row is
                ' given.
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ControlHandle, False, False, True, True, StringResources.GetCachedString(1276643783), DialogMode.Normal, DialogResult.None) Then
                    If pLinha >= 0 Then
                        AppHost.AppSession.ControlHandle.LoteNumeroBox.Text = GetSearchResultsGrid().TextMatrix(pLinha, 3)
                    End If
                End If

            Case StringResources.GetCachedString(1276643792)

                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm10, False, False, True, True, StringResources.GetCachedString(1276643792), DialogMode.Normal, DialogResult.None) Then
                    If pLinha >= 0 Then
                        If IsDate(GetSearchResultsGrid().TextMatrix(pLinha, 0)) Then
                            ' Builds a single-field read from the item code, the product code with
                            ' single quotes doubled for a SQL string literal, a literal 1 and the
                            ' row date in database format. vCodigoLote stays 0 when column 0 isn't
                            ' a date, and the target box is then left untouched.
                            vCodigoLote = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276170634) & ValExStr(GetItemCodeBox().Text, True) & StringResources.GetCachedString(1276526288) & Replace(GetProductCodeBox().Text, "'", "''") & StringResources.GetCachedString(1276506537) & 1 & StringResources.GetCachedString(1276527304) & AppSession.GetDatabase().CDataDB(GetSearchResultsGrid().TextMatrix(pLinha, 0), True), False)))
                        End If
                        If vCodigoLote > 0 Then
                            AppHost.AppSession.RecordEditForm10.GetClientCodeBox().Text = CStr(vCodigoLote)
                        End If
                    End If
                End If

            Case StringResources.GetCachedString(1276527118)

                ' Access is checked before the document entry form is reset. If access is denied,
                ' nothing happens.
                If AccessControl.CheckAccess(StringResources.GetCachedString(1276647040), StringResources.GetCachedString(1276644140), DialogMode.Normal, True, "", False) Then
                    AppHost.AppSession.DocumentEntryForm.Initialize(False)
                    ' Both bounds are checked here. When the query returns no rows, the form is
                    ' still shown after being reset by Initialize.
                    If pLinha >= 0 And pLinha < GetSearchResultsGrid().Rows Then
                        Dim vScript As String
                        Dim vErro As String = ""
                        ' The query is keyed by the item code, the escaped product code, a literal
                        ' 1 and the numeric value of column 6. Only its first returned record is
                        ' read below.
                        vScript = StringResources.GetCachedString(1276529884) & ValExStr(GetItemCodeBox().Text, True) & StringResources.GetCachedString(1276526288) & Replace(GetProductCodeBox().Text, "'", "''") & StringResources.GetCachedString(1276526127) & 1 & StringResources.GetCachedString(1276529681) & Val(GetSearchResultsGrid().TextMatrix(pLinha, 6))
                        If AppSession.GetDatabase().TBExecutaSql(vScript, llrs, vErro, True, "", False) > 0 Then
                            ' LoadRecord runs after the key boxes are set, so it loads by these
                            ' values.
                            AppHost.AppSession.DocumentEntryForm.CodigoDocBox.Text = Val(llrs.Value(StringResources.GetCachedString(1276514332)))
                            AppHost.AppSession.DocumentEntryForm.NumeroBox.Text = llrs.Value(StringResources.GetCachedString(1276514372))
                            AppHost.AppSession.DocumentEntryForm.BancoBox.Text = llrs.Value(StringResources.GetCachedString(1276514419))
                            AppHost.AppSession.DocumentEntryForm.CodigoAlvoBox.Text = GetSearchResultsGrid().TextMatrix(pLinha, 6)
                            AppHost.AppSession.DocumentEntryForm.LoadRecord()
                        End If
                        llrs = Nothing
                    End If
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.DocumentEntryForm, False, False, True, True, StringResources.GetCachedString(1276647040), DialogMode.Normal, DialogResult.None)
                End If

            Case StringResources.GetCachedString(1276527219)

                ' This action requires a positive code in the code box; otherwise only a warning
                ' is shown.
                If ValEx(GetCodeFromText().Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276529764), MsgBoxStyle.Exclamation, "")
                ElseIf AccessControl.CheckAccess(StringResources.GetCachedString(1276647040), StringResources.GetCachedString(1276644140), DialogMode.Normal, True, "", False) Then
                    oItemText = New NORRARA.Visual.ItemText("", "", "")
                    ' Cancelling the lookup or any of the three prompts below leaves the sub
                    ' before the document entry form is touched.
                    If Not FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643818), oItemText, "", "", AddressSearchForm.FieldSlot.None, "") Then
                        oItemText = Nothing
                        Exit Sub
                    End If
                    Dim vBanco As String = ""
                    ' Each prompt repeats until the answer is non-blank. The third prompt repeats
                    ' until its numeric value is above zero, so an answer of 0 or text is asked
                    ' for again.
                    Do While Trim(vBanco) = ""
                        If Not NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1276527128), StringResources.GetCachedString(1276529755), vBanco, 20, NORRARA.Visual.TiposDados.Textos, False, "") Then
                            oItemText = Nothing
                            Exit Sub
                        End If
                    Loop
                    Dim vAgencia As String = ""
                    Do While Trim(vAgencia) = ""
                        If Not NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1276527128), StringResources.GetCachedString(1276530077), vAgencia, 20, NORRARA.Visual.TiposDados.Textos, False, "") Then
                            oItemText = Nothing
                            Exit Sub
                        End If
                    Loop
                    Dim vCodigoLote_V As String = ""
                    Do While Val(vCodigoLote_V) <= 0
                        If Not NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1276527128), StringResources.GetCachedString(1276529953), vCodigoLote_V, 9, NORRARA.Visual.TiposDados.Inteiro, False, "") Then
                            oItemText = Nothing
                            Exit Sub
                        End If
                    Loop
                    ' The form is reset and its key boxes are filled before LoadRecord runs.
                    AppHost.AppSession.DocumentEntryForm.Initialize(False)
                    AppHost.AppSession.DocumentEntryForm.CodigoDocBox.Text = oItemText.Text
                    AppHost.AppSession.DocumentEntryForm.BancoBox.Text = vBanco
                    AppHost.AppSession.DocumentEntryForm.NumeroBox.Text = vAgencia
                    AppHost.AppSession.DocumentEntryForm.CodigoAlvoBox.Text = Val(vCodigoLote_V)
                    AppHost.AppSession.DocumentEntryForm.LoadRecord()
                    ' ContaBox and DescricaoBox are set after LoadRecord, so values from this form
                    ' replace anything the load wrote to them.
                    AppHost.AppSession.DocumentEntryForm.ContaBox.Text = GetSupplierNameBox().Text
                    AppHost.AppSession.DocumentEntryForm.DescricaoBox.Text = GetStatusTextBox().Text
                    AppHost.AppSession.DocumentEntryForm.AddItemRow(GetItemCodeBox().Text, GetProductCodeBox().Text, ValEx(GetCodeFromText().Text))
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.DocumentEntryForm, False, False, True, True, StringResources.GetCachedString(1276647040), DialogMode.Normal, DialogResult.None)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Computes column 2 of row pLinha from the base value for the item and product, adjusted by
    ''' one database record. When the base is zero or less, or the query returns no rows, column 2
    ''' gets the unadjusted value clamped at 0.
    ''' </summary>
    Private Sub grd3_CalculaValor(ByVal pLinha As Integer)
        Dim llrs As NORRARA.Dados.Recordset = Nothing
        Dim vValor As Double = BillingCalculator.LookupNumericValue(CStr(ValEx(GetItemCodeBox().Text)), GetProductCodeBox().Text, 0, True)
        Dim vValorBase As Double = vValor
        Dim vAcrescimos As String = ""
        Dim vDias As Short
        Dim vDescontos As String = ""

        If vValorBase > 0 Then
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276529926) & Val(GetBranchCodeBox().Text) & StringResources.GetCachedString(1276530036) & Replace(GetBranchNameBox().Text, "'", "''") & StringResources.GetCachedString(1276645316), llrs, "", True, "", False) > 0 Then
                If IsDate(GetSearchResultsGrid().TextMatrix(pLinha, 0)) Then
                    ' vDias is the row date minus the end date picker value in days. A row date 10
                    ' days after the picker gives 10, one 10 days before gives -10, and a non-date
                    ' cell gives 0.
                    vDias = CShort(Val(CStr(DateDiff(DateInterval.Day, GetEndDatePicker().Value, CDate(GetSearchResultsGrid().TextMatrix(pLinha, 0))))))
                Else
                    vDias = 0
                End If

                ' Each percentage below is taken from vValorBase, not from the running vValor, so
                ' the adjustments don't compound. Each applied adjustment also appends a formatted
                ' description to vAcrescimos or vDescontos, joined by a separator after the first.
                If vDias > Val(llrs.Value(StringResources.GetCachedString(1276502156))) Then
                    vValor += CalculaPercentual(vValorBase, llrs.ValueDouble(StringResources.GetCachedString(1276502144), 9), False, False)
                    vAcrescimos = vAcrescimos & If(vAcrescimos = "", "", StringResources.GetCachedString(1276647805)) & Formata_Numeros(llrs.ValueDouble(StringResources.GetCachedString(1276502144), 9), 2, False, "") & StringResources.GetCachedString(1276529998) & Formata_Numeros(CalculaPercentual(vValorBase, llrs.ValueDouble(StringResources.GetCachedString(1276502144), 9), False, False), 2, False, "") & StringResources.GetCachedString(1276529314)
                End If

                ' The discount applies when vDias is below the negated threshold field. With a
                ' threshold of 5, vDias = -6 qualifies and vDias = -5 does not.
                If vDias < -Val(llrs.Value(StringResources.GetCachedString(1276502178))) Then
                    vValor -= CalculaPercentual(vValorBase, llrs.ValueDouble(StringResources.GetCachedString(1276848453), 9), False, False)
                    vDescontos = vDescontos & If(vDescontos = "", "", StringResources.GetCachedString(1276647805)) & Formata_Numeros(llrs.ValueDouble(StringResources.GetCachedString(1276848453), 9), 2, False, "") & StringResources.GetCachedString(1276529320) & Formata_Numeros(CalculaPercentual(vValorBase, llrs.ValueDouble(StringResources.GetCachedString(1276848453), 9), False, False), 2, False, "") & StringResources.GetCachedString(1276529314)
                End If

                If vDias > Val(llrs.Value(StringResources.GetCachedString(1276502193))) Then
                    ' Mode 1 multiplies the percentage amount by vDias. Mode 2 divides it by 30
                    ' first, so an amount of 3 with vDias = 10 adds 30 in mode 1 but 1 in mode 2.
                    ' Any other mode adds nothing.
                    Select Case Val(llrs.Value(StringResources.GetCachedString(1276502036)))
                        Case 1
                            vValor += CalculaPercentual(vValorBase, llrs.ValueDouble(StringResources.GetCachedString(1276502849), 9), False, False) * vDias
                            vAcrescimos = vAcrescimos & If(vAcrescimos = "", "", StringResources.GetCachedString(1276647805)) & Formata_Numeros(llrs.ValueDouble(StringResources.GetCachedString(1276502849), 9), 2, False, "") & StringResources.GetCachedString(1276529283) & Formata_Numeros(CalculaPercentual(vValorBase, llrs.ValueDouble(StringResources.GetCachedString(1276502849), 9), False, False) * vDias, 2, False, "") & StringResources.GetCachedString(1276529314)
                        Case 2
                            vValor += CalculaPercentual(vValorBase, llrs.ValueDouble(StringResources.GetCachedString(1276502849), 9), False, False) / 30 * vDias
                            vAcrescimos = vAcrescimos & If(vAcrescimos = "", "", StringResources.GetCachedString(1276647805)) & Formata_Numeros(llrs.ValueDouble(StringResources.GetCachedString(1276502849), 9), 2, False, "") & StringResources.GetCachedString(1276529311) & Formata_Numeros(CalculaPercentual(vValorBase, llrs.ValueDouble(StringResources.GetCachedString(1276502849), 9), False, False), 2, False, "") & StringResources.GetCachedString(1276529314)
                    End Select
                End If

                ' These two fields are added and subtracted whenever the query returned a row,
                ' whatever vDias is.
                vValor = vValor + llrs.ValueDouble(StringResources.GetCachedString(1276503006), 9) - llrs.ValueDouble(StringResources.GetCachedString(1276502838), 9)
            End If
        End If

        ' A negative result is written as 0.
        GetSearchResultsGrid().TextMatrix(pLinha, 2) = CStr(If(vValor > 0, vValor, 0))
        ' Charge and discount text are each appended only if the note doesn't already contain it,
        ' compared ignoring case, so recalculating the same row doesn't repeat it.
        If Trim(vAcrescimos) <> "" AndAlso InStr(1, GetProductNoteText().Text, vAcrescimos, CompareMethod.Text) <= 0 Then
            GetProductNoteText().Text = GetProductNoteText().Text & If(Trim(GetProductNoteText().Text) = "", "", StringResources.GetCachedString(1276644990)) & vAcrescimos
        End If
        If Trim(vDescontos) <> "" AndAlso InStr(1, GetProductNoteText().Text, vDescontos, CompareMethod.Text) <= 0 Then
            GetProductNoteText().Text = GetProductNoteText().Text & If(Trim(GetProductNoteText().Text) = "", "", StringResources.GetCachedString(1276644990)) & vDescontos
        End If
    End Sub

    ''' <summary>
    ''' Prompts for a new calculation date, defaulting to the end date picker value, and adds the
    ''' late charges for that date to the subgroup box. The date is rejected if it isn't a date or
    ''' is earlier than either picker, so the date can only move forward.
    ''' </summary>
    Private Sub AlteraDataCalculo()
        Dim vData As String = CStr(GetEndDatePicker().Value)
        If NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1276529394), StringResources.GetCachedString(1276529213), vData, 10, NORRARA.Visual.TiposDados.Data, False, "") Then
            If Not IsDate(vData) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276529224), MsgBoxStyle.Exclamation, "")
                Exit Sub
            End If
            Dim vNovaData As Date = CDate(vData)
            If vNovaData < GetStartDatePicker().Value Or vNovaData < GetEndDatePicker().Value Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276529597), MsgBoxStyle.Exclamation, "")
                Exit Sub
            End If
            Dim vDescricao1 As String = ""
            Dim vDescricao2 As String = ""
            ' CalculateLateCharges returns the amount and fills vDescricao1 and vDescricao2
            ' through its ByRef arguments, which are appended to the note below.
            Dim vValor As Double = BillingCalculator.CalculateLateCharges(Trim(GetProductCodeBox().Text), ValEx(GetItemCodeBox().Text), vNovaData, vDescricao1, vDescricao2, True)
            ' The amount is added to the current numeric value of the box and rewritten with two
            ' decimals; for example, 150 plus 12.5 gives 162.50.
            GetSubgroupNameBox().Text = Formata_Numeros(ValEx(GetSubgroupNameBox().Text) + vValor, 2, False, "")
            ' The end date picker is updated only after the charge is added, so the next run is
            ' measured from this date and the next date check rejects anything earlier.
            GetEndDatePicker().Value = vNovaData
            If Trim(vDescricao2) <> "" AndAlso InStr(1, GetProductNoteText().Text, vDescricao2, CompareMethod.Text) <= 0 Then
                GetProductNoteText().Text = GetProductNoteText().Text & If(Trim(GetProductNoteText().Text) = "", "", StringResources.GetCachedString(1276644990)) & vDescricao2
            End If
            If Trim(vDescricao1) <> "" AndAlso InStr(1, GetProductNoteText().Text, vDescricao1, CompareMethod.Text) <= 0 Then
                GetProductNoteText().Text = GetProductNoteText().Text & If(Trim(GetProductNoteText().Text) = "", "", StringResources.GetCachedString(1276644990)) & vDescricao1
            End If
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276529463), MsgBoxStyle.Information, "")
        End If
    End Sub

#End Region

#Region "Procedures Publicas"

    ''' <summary>
    ''' Appends a row to the search results grid, writing only columns 0, 1, 2, 3 and 7. It doesn't
    ''' run grd3_CalculaOutros, so column 5 stays empty here.
    ''' </summary>
    Public Sub grd1_AdicionaOutros(ByVal pData As Object, ByVal pValor As Double, ByVal pDescricao As String, ByVal pCodigoEmpreend As Integer, ByVal pCPP_Novo As ChoiceMode)

        ' A pCodigoEmpreend of -1 means the value comes from BillingCalculator.GetPendingCount
        ' instead.
        If pCodigoEmpreend = -1 Then
            pCodigoEmpreend = BillingCalculator.GetPendingCount(True, 0)
        End If

        'Inclui uma linha nova e começa a preencher o que precisa
        Dim Incr_Linha As Integer
        Incr_Linha = GetSearchResultsGrid().AddRow
        GetSearchResultsGrid().TextMatrix(Incr_Linha, 0) = CStr(pData)
        GetSearchResultsGrid().TextMatrix(Incr_Linha, 2) = CStr(pValor)
        GetSearchResultsGrid().TextMatrix(Incr_Linha, 1) = pDescricao
        GetSearchResultsGrid().TextMatrix(Incr_Linha, 3) = CStr(pCodigoEmpreend)
        ' pCPP_Novo is stored as its integer value, which grd3_CalculaOutros reads as 1, 2 or 3
        ' for column 7.
        GetSearchResultsGrid().TextMatrix(Incr_Linha, 7) = CStr(CInt(pCPP_Novo))

    End Sub

    Public Function VerificaStatusEncerrado() As Boolean
        ' True only when the field read, keyed by the escaped branch name and the numeric branch
        ' code, has the numeric value 2. A blank or missing value gives Val 0 and so False.
        Return Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276503942), StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276648071) & Replace(GetBranchNameBox().Text, "'", "''") & StringResources.GetCachedString(1276502650) & Val(GetBranchCodeBox().Text), False)) = 2
    End Function

#End Region

End Class
