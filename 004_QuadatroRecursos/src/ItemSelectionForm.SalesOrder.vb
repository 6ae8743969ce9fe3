' Loads a sales order into the form's header fields and item grid, offers print and access actions
' for the current record, and keeps each grid row's editable cells, marker column and computed
' values in step. LoadRecord reads the header by ID and fills the text boxes, which may also
' trigger country setup, schedule loading and code creation. It then reads the order's items and
' appends each one through AddGridRow before recalculating totals. Several methods share the
' _isLoading and IsDirty flags and the grid's IsReady and AutoRedraw settings, changing them
' around grid writes. The value helpers build a request with BuildItemRecord and fall back to
' FiscalItemRules calculations when the loaded item has no stored value.
Partial Public NotInheritable Class ItemSelectionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The ID is appended as a number to the cached query text. Header fields are copied only when
    ''' they are non-blank or non-zero, so the form keeps its current values for missing ones. Item
    ''' loading and RecalculateTotals run only when the header query returns rows.
    ''' </summary>
    Public Sub LoadRecord(ByRef lPedVndID As Integer)

        Dim objRS As NORRARA.Dados.Recordset = Nothing
        Dim SQLString As String

        SQLString = StringResources.GetCachedString(1277109215) & lPedVndID

        If AppSession.GetDatabase().TBExecutaSql(SQLString, objRS, String.Empty, True, String.Empty, False) > 0 Then

            ' Text box 04 is set before InitializeCountryFields and the simulated click on the new
            ' button, so both run with the loaded value.
            If Trim$(objRS.Value(StringResources.GetCachedString(1276846295))) <> String.Empty Then
                GetVisualTextBox04().Text = objRS.Value(StringResources.GetCachedString(1276846295))
                InitializeCountryFields()
                OnNewCodeClick(GetNewButton(), New EventArgs)
            End If

            ' Only the first field is tested, so text box 02 is overwritten even when its own
            ' field is blank.
            If Trim$(objRS.Value(StringResources.GetCachedString(1276712464))) <> String.Empty Then
                GetVisualTextBox03().Text = objRS.Value(StringResources.GetCachedString(1276712464))
                GetVisualTextBox02().Text = objRS.Value(StringResources.GetCachedString(1276979125))
            End If

            ' Val normalises the number, so a stored "0042" is shown as "42".
            If Val(objRS.Value(StringResources.GetCachedString(1276685264))) <> 0 Then
                GetVisualTextBox01().Text = Val(objRS.Value(StringResources.GetCachedString(1276685264)))
            End If

            ' The raw value goes into the schedule box and is read back through Val to get the ID,
            ' and the schedule grid loads before the item query runs.
            If Val(objRS.Value(StringResources.GetCachedString(1276698553))) <> 0 Then

                GetScheduleIdTextBox().Text = objRS.Value(StringResources.GetCachedString(1276698553))

                Dim iID As Integer

                iID = Val(GetScheduleIdTextBox().Text)
                LoadGridFromSchedule(iID)

            End If

            If Val(objRS.Value(StringResources.GetCachedString(1276685597))) <> 0 Then
                GetVisualTextBox08().Text = objRS.Value(StringResources.GetCachedString(1276685597))
            End If

            ' Notes are merged rather than replaced: blank notes take the trimmed value, and
            ' otherwise the value is appended after a separator only when a case-insensitive
            ' search does not already find it, so reloading the same order does not duplicate the
            ' text.
            If Trim$(objRS.Value(StringResources.GetCachedString(1277084953))) <> String.Empty Then
                If Trim$(GetNotesTextBox().Text) = String.Empty Then
                    GetNotesTextBox().Text = Trim$(objRS.Value(StringResources.GetCachedString(1277084953)))
                ElseIf InStr(1, GetNotesTextBox().Text, objRS.Value(StringResources.GetCachedString(1277084953)), CompareMethod.Text) = 0 Then
                    GetNotesTextBox().Text = Trim$(GetNotesTextBox().Text) & StringResources.GetCachedString(1276641789) & Trim$(objRS.Value(StringResources.GetCachedString(1277084953)))
                End If
            End If

            If Trim$(objRS.Value(StringResources.GetCachedString(1277109068))) <> String.Empty Then
                GetReferenceTextBox().Text = objRS.Value(StringResources.GetCachedString(1277109068))
            End If

            ' The reference is released because objRS is reused as the output of the item query.
            objRS = Nothing

            ' Seleciona os itens
            SQLString = StringResources.GetCachedString(1277109080) & lPedVndID & StringResources.GetCachedString(1277108371)

            If AppSession.GetDatabase().TBExecutaSql(SQLString, objRS, String.Empty, True, String.Empty, False) > 0 Then

                ' Each item row is appended with blank table and product codes and zero quantity.
                ' The access type passed is the same cached string that AddGridRow treats as
                ' "leave column 11 unset".
                Do While Not (objRS.EOF)

                    AddGridRow(objRS.Value(StringResources.GetCachedString(1276684478)), String.Empty, String.Empty, NORRARA.Numeros.CDblEx(objRS.Value(StringResources.GetCachedString(1276860522))), NORRARA.Numeros.CDblEx(objRS.Value(StringResources.GetCachedString(1276847112))), 0, String.Empty, StringResources.GetCachedString(1276644140), objRS.Value(StringResources.GetCachedString(1276648922)))

                    objRS.MoveNext()

                Loop

            End If

            objRS = Nothing
            RecalculateTotals()

        End If

    End Sub

    ''' <summary>
    ''' Appends one row and fills it column by column, skipping the optional string cells when their
    ''' argument is blank. On exit _isLoading is True and IsDirty is False whatever they were on
    ''' entry, so callers cannot rely on earlier values being kept.
    ''' </summary>
    Public Sub AddGridRow(asPedItemID As String, asCodTab As String, asCodProd As String, adValor As Double, adPreco As Double, adQuantidade As Double, asSinalProd As String, asTpAcesso As String, asObs As String)

        Dim lLinha As Integer

        lLinha = GetGrid01().AddRow()
        ' While the cells are written, _isLoading is False and IsDirty is True. The values are
        ' switched back at the end of the method.
        _isLoading = False
        IsDirty = True

        ' Column 1 holds the row-type marker. Zero makes RefreshRowState treat the row as a
        ' regular item rather than type 1 or 2.
        GetGrid01().SetValue(lLinha, 1, CShort(0))
        GetGrid01().SetValue(lLinha, 2, asPedItemID)
        ' Column 4 is made editable before it may be written.
        GetGrid01().CellReadOnly(lLinha, 4) = False
        If Trim(asCodTab) <> String.Empty Then
            GetGrid01().SetValue(lLinha, 4, asCodTab)
        End If
        If Trim(asCodProd) <> String.Empty Then
            GetGrid01().SetValue(lLinha, 6, asCodProd)
        End If
        GetGrid01().SetValue(lLinha, 7, adPreco)
        GetGrid01().SetValue(lLinha, 8, adValor)
        GetGrid01().SetValue(lLinha, 10, adQuantidade)
        If asTpAcesso <> StringResources.GetCachedString(1276644140) Then
            GetGrid01().SetValue(lLinha, 11, asTpAcesso)
        End If
        If Trim(asSinalProd) <> String.Empty Then
            GetGrid01().SetValue(lLinha, 14, asSinalProd)
        End If
        GetGrid01().SetValue(lLinha, 5, asObs)
        GetGrid01().SetValue(lLinha, 10, adQuantidade)
        _isLoading = True
        IsDirty = False

    End Sub

    ''' <summary>
    ''' Checks that the record exists before offering anything. It then reads the header's details
    ''' to decide which print options to list and acts on the option the user picks.
    ''' </summary>
    Private Sub SaveRecord2(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim objRS As NORRARA.Dados.Recordset = Nothing

        ' Apostrophes in text box 04 are doubled before the text is embedded in SQL. Numeric boxes
        ' pass through Val, so non-numeric text becomes 0.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276823411) & CStr(Val(GetVisualTextBox05().Text)) & StringResources.GetCachedString(1276871736) & Replace(GetVisualTextBox04().Text, "'", "''") & StringResources.GetCachedString(1276645067) & CStr(Val(GetVisualTextBox01().Text)), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277162286), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        Dim iOpcao As Integer
        Dim sOpcoes As String
        Dim bPossuiValor As Boolean
        Dim bAlerta As Boolean = False
        bPossuiValor = False

        Dim objRelatorio As ReportBuilder3

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277162338) & Replace(GetVisualTextBox04().Text, "'", "''") & StringResources.GetCachedString(1276645067) & CStr(Val(GetVisualTextBox01().Text)) & StringResources.GetCachedString(1276824829) & CStr(Val(GetVisualTextBox05().Text)), objRS, String.Empty, True, String.Empty, False) > 0 Then
            ' The alert applies only when the feature flag is on, the first field is non-blank,
            ' the second is positive and the third is anything other than 1.
            If AppSession.Session.FeatureFlags.IsEnabled() AndAlso Trim(objRS.ValueStr(StringResources.GetCachedString(1277111829))) <> String.Empty AndAlso objRS.ValueInteger(StringResources.GetCachedString(1277161624)) > 0 AndAlso objRS.ValueInteger(StringResources.GetCachedString(1277157546)) <> 1 Then
                bAlerta = True
            End If
            bPossuiValor = Val(objRS.Value(StringResources.GetCachedString(1277111908))) > 0
        End If

        ' The option list is one string that is split on a cached separator. The extra option is
        ' appended only when the alert holds and the record has no positive value.
        sOpcoes = StringResources.GetCachedString(1277161704)
        If bAlerta AndAlso Not bPossuiValor Then
            sOpcoes &= StringResources.GetCachedString(1277161507)
        End If

        iOpcao = ReportHelper.ShowPrintOptions(Split(sOpcoes, StringResources.GetCachedString(1276644135)), Nothing, Me.Name, 0, 0, String.Empty, False)

        ' -1 means no option was chosen. Only indexes 1 (screen preview of the HTML report) and 2
        ' (access check) act; any other index just brings the form back to the front.
        If iOpcao <> -1 Then

            objRelatorio = New ReportBuilder3

            Select Case iOpcao
                Case 1
                    My.Forms.PrintPreviewForm.Initialize(NORRARA.Visual.ModosImpressao.Tela, True)
                    My.Forms.PrintPreviewForm.AddPage(objRelatorio.BuildHtmlReport(GetVisualTextBox04().Text, CInt(Val(GetVisualTextBox05().Text)), CInt(Val(GetVisualTextBox01().Text))), String.Empty, True, False)
                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Tela, True, False, False, String.Empty, False)
                Case 2
                    Dim objAcesso As New AccessChecker2
                    objAcesso.CheckAccess(GetVisualTextBox04().Text, CInt(Val(GetVisualTextBox05().Text)), CInt(Val(GetVisualTextBox01().Text)), True, String.Empty)
                    ' The form is re-enabled and refocused after the access check returns.
                    Me.Enabled = True
                    Me.BringToFront()
                    NORRARA.Visual.Forms.Foco(Me, True, True)
            End Select

            objRelatorio = Nothing
            Me.BringToFront()
            NORRARA.Visual.Forms.Foco(Me, True, True)

        End If

    End Sub

    ''' <summary>
    ''' Output mode is switched to the printer only for the duration of SaveRecord2. It is then set
    ''' to screen, not to whatever value it had before.
    ''' </summary>
    Private Sub OnSaveAndPrintClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora
        SaveRecord2(GetPrintPreviewButton(), New EventArgs)
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Tela
    End Sub

    Private Sub RefreshIfVisible(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Totals are recalculated only while the type combo is shown.
        If GetTypeCombo().Visible Then
            RecalculateTotals()
        End If
    End Sub

    ''' <summary>
    ''' nLinha = -1 processes every row and any other value processes just that row. For example, 3
    ''' loops from 3 to 3, while -1 loops from 0 to Rows - 1.
    ''' </summary>
    Private Sub RecalculateRowValues(ByVal nLinha As Short)

        Dim bEstado As Boolean
        Dim iCodigo As Integer = CInt(Val(GetVisualTextBox01().Text))

        ' _isLoading is saved and cleared while column 8 is rewritten, then restored before totals
        ' are recalculated.
        bEstado = _isLoading
        _isLoading = False

        For nInd As Short = If(nLinha <> -1, nLinha, 0) To If(nLinha = -1, GetGrid01().Rows - 1, nLinha)
            ' Column 8 receives the unit price for the code in column 2, using the numeric value
            ' of text box 01.
            GetGrid01().SetValue(nInd, 8, AccountingRules.GetUnitPrice(GetGrid01().TextMatrix(nInd, 2), iCodigo))
        Next

        _isLoading = bEstado
        RecalculateTotals()

    End Sub

    ''' <summary>
    ''' The rate is read from a table keyed by sTabela and nVersao. ComputeValueWithRate with that
    ''' rate acts only as a gate, and a result of 0 or less makes the item value 0. Otherwise a
    ''' found item's SubValue wins, then HasFlagB forces 0, and only then is a lot quantity resolved
    ''' from the form inputs.
    ''' </summary>
    Private Function ComputeItemValue(ByVal sCodigo As String, ByVal sTabela As String, ByVal nVersao As Short, ByVal sUnidade As String) As Double

        Dim dValor As Double
        Dim objReq As FiscalItemRules.RecordRequest
        Dim objItem As FiscalItemRules.ItemRecord = Nothing

        If ComputeValueWithRate(sCodigo, sUnidade, NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276979173), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(sTabela, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(nVersao), False), NORRARA.Numeros.TiposNumerosValEx.Padrao)) <= 0 Then
            dValor = 0
        Else
            objReq = BuildItemRecord(sCodigo, sUnidade)
            FiscalItemRules.LoadRecordDetails(objReq, objItem)
            If objItem.Found And objItem.HasSubValue Then
                dValor = objItem.SubValue
            ElseIf objReq.HasFlagB Then
                dValor = 0
            Else
                dValor = FiscalItemRules.ResolveLotQuantity(sCodigo, UCase(Trim(GetInputTextBox11().Text)) = StringResources.GetCachedString(1276974306), Trim(GetInputTextBox7().Text), GetActiveCheckBox().Checked, NORRARA.Enderecos.ProcessaSiglaPais(CStr(GetInputTextBox12().Tag)))
            End If
        End If

        Return dValor

    End Function

    ''' <summary>
    ''' Scans upward from nLinha to row 1 (row 0 is never checked) for the nearest row marked 1 and
    ''' takes its column 2 code with version 0. If none is found, it falls back to the header code
    ''' and version boxes.
    ''' </summary>
    Private Function FindRowCode(ByVal nLinha As Integer, ByRef sCodigo As String, ByRef nVersao As Short) As Boolean

        sCodigo = String.Empty
        nVersao = 0

        Dim bExiste As Boolean

        For nInd As Integer = nLinha To 1 Step -1
            If Val(GetGrid01().TextMatrix(nInd, 1)) = 1 Then
                sCodigo = GetGrid01().TextMatrix(nInd, 2)
                nVersao = 0
                Exit For
            End If
        Next

        If Trim(sCodigo) = String.Empty Then
            sCodigo = GetVisualTextBox03().Text
            nVersao = CShort(Val(GetVisualTextBox02().Text))
        End If

        ' A code and version pair that does not exist clears both outputs, so callers get an empty
        ' code and 0 together with False.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(sCodigo, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(nVersao), True, StringResources.GetCachedString(1276682617)) Then
            bExiste = True
        Else
            bExiste = False
            sCodigo = String.Empty
            nVersao = 0
        End If

        Return bExiste

    End Function

    ''' <summary>
    ''' A negative row means the grid's current row, and if that is also negative nothing happens.
    ''' AutoRedraw, IsReady and IsDirty are saved and changed so the grid does not repaint or react
    ''' while cells are rewritten.
    ''' </summary>
    Private Sub RefreshRowState(ByVal nLinha As Integer)

        If nLinha < 0 Then
            nLinha = GetGrid01().Row
        End If

        If nLinha >= 0 Then

            Dim bHabilita As Boolean, bEspecial As Boolean
            Dim sCodigo As String
            Dim nTipo As Short

            Dim bRedraw As Boolean = GetGrid01().AutoRedraw
            GetGrid01().AutoRedraw = False
            Dim bPronto As Boolean = GetGrid01().IsReady
            GetGrid01().IsReady = False
            Dim bAlterado As Boolean = IsDirty
            IsDirty = True

            ' Rows marked 1 and 2 get a rewritten marker in column 1, and cells are cleared from
            ' column 6 onward. Type 1 unlocks columns 2 and 3 and locks column 4. Type 2 unlocks
            ' column 4 and blanks the code.
            Select Case Val(GetGrid01().TextMatrix(nLinha, 1))
                Case 1
                    ' IsReady is turned off around each marker write so the grid's change handling
                    ' does not fire for it.
                    GetGrid01().IsReady = False
                    GetGrid01().SetValue(nLinha, 1, 1 & StringResources.GetCachedString(1277138863))
                    GetGrid01().IsReady = True
                    GetGrid01().RowDisable(nLinha, True, New Integer() {0, 1})
                    GetGrid01().CellReadOnly(nLinha, 2) = False
                    GetGrid01().CellReadOnly(nLinha, 3) = False
                    GetGrid01().CellReadOnly(nLinha, 4) = True
                    GetGrid01().ClearCells(nLinha, 6, -1)
                Case 2
                    GetGrid01().IsReady = False
                    GetGrid01().SetValue(nLinha, 1, 2 & StringResources.GetCachedString(1277138872))
                    GetGrid01().IsReady = True
                    GetGrid01().RowDisable(nLinha, True, New Integer() {0, 1})
                    GetGrid01().CellReadOnly(nLinha, 4) = False
                    GetGrid01().SetValue(nLinha, 2, String.Empty)
                    GetGrid01().ClearCells(nLinha, 6, -1)
                Case Else
                    sCodigo = GetGrid01().TextMatrix(nLinha, 2)
                    bEspecial = sCodigo = StringResources.GetCachedString(1277117186) Or sCodigo = StringResources.GetCachedString(1277117206)
                    GetGrid01().RowDisable(nLinha, False, New Integer() {0, 1})
                    If bEspecial Then
                        GetGrid01().CellReadOnly(nLinha, 4) = False
                    Else
                        GetGrid01().CellReadOnly(nLinha, 4) = True
                    End If
                    bHabilita = False
                    ' For a special or blank code, the flag is set only for the first special
                    ' code. Other codes look up a type, and types 1, 3, 4, 5 and 6 set it. For
                    ' example, type 2 gives False.
                    If bEspecial Or sCodigo = String.Empty Then
                        bHabilita = sCodigo = StringResources.GetCachedString(1277117186)
                    Else
                        nTipo = CShort(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(sCodigo, "'", "''") & StringResources.GetCachedString(1276645316), False)))
                        bHabilita = nTipo = 1 Or nTipo = 3 Or nTipo = 4 Or nTipo = 5 Or nTipo = 6
                    End If
                    GetGrid01().IsReady = False
                    GetGrid01().SetValue(nLinha, 1, 0 & StringResources.GetCachedString(1276978245) & If(bHabilita, StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276843576)))
                    GetGrid01().IsReady = True
            End Select

            ' State is restored and totals are recalculated before AutoRedraw is reset, so the
            ' grid repaints once with the final totals.
            GetGrid01().IsReady = bPronto
            IsDirty = bAlterado
            RecalculateTotals()
            GetGrid01().AutoRedraw = bRedraw

        End If

    End Sub

    ''' <summary>
    ''' Both link handlers open the same form with identical arguments.
    ''' </summary>
    Public Sub OpenDialogFromLinkA(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm5, False, False, True, True, StringResources.GetCachedString(1276644289), DialogMode.Normal, DialogResult.None)
    End Sub

    Public Sub OpenDialogFromLinkB(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm5, False, False, True, True, StringResources.GetCachedString(1276644289), DialogMode.Normal, DialogResult.None)
    End Sub

    ''' <summary>
    ''' The lookup dialog writes its choice into objItem.Text. A blank result leaves text box 06
    ''' unchanged. Otherwise the numeric value of the choice is used as the key for the field read
    ''' into text box 06.
    ''' </summary>
    Private Sub OnSearchItemClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim objItem As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
        objItem.Text = String.Empty

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645901), objItem, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

        If Trim(objItem.Text) <> String.Empty Then
            GetVisualTextBox06().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & CStr(Val(objItem.Text)), False)
            objItem = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Uses the loaded item's Amount when the item is found and has one. Otherwise the value comes
    ''' from ApplyOverrideValue with the given rate, text box 7 and the country code derived from
    ''' text box 12's Tag.
    ''' </summary>
    Private Function ComputeValueWithRate(ByVal sCodigo As String, ByVal sUnidade As String, ByVal dTaxa As Double) As Double

        Dim dValor As Double
        Dim objReq As FiscalItemRules.RecordRequest
        Dim objItem As FiscalItemRules.ItemRecord = Nothing

        objReq = BuildItemRecord(sCodigo, sUnidade)
        FiscalItemRules.LoadRecordDetails(objReq, objItem)
        If objItem.Found And objItem.HasAmount Then
            dValor = objItem.Amount
        Else
            dValor = FiscalItemRules.ApplyOverrideValue(sCodigo, dTaxa, GetInputTextBox7().Text, NORRARA.Enderecos.ProcessaSiglaPais(CStr(GetInputTextBox12().Tag)))
        End If

        Return dValor

    End Function

    Private Function ConvertValue(ByVal sCodigo As String, ByVal dValorBase As Double) As Double
        Dim dValor As Double = FiscalItemRules.ResolveDefaultValue(sCodigo, dValorBase)
        Return dValor
    End Function

    ''' <summary>
    ''' Totals are refreshed first so OnCodeChanged runs against current values. The clear button is
    ''' passed as the sender.
    ''' </summary>
    Private Sub OnRefreshAndOpenClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        RecalculateTotals()
        OnCodeChanged(GetClearButton(), New EventArgs)
    End Sub

    ''' <summary>
    ''' Blanks column 14 on every row from 0 upward, which is where AddGridRow stores asSinalProd. A
    ''' wait cursor is shown while the rows are written.
    ''' </summary>
    Private Sub ClearNotesColumn()

        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Me)

        For nInd As Integer = 0 To GetGrid01().Rows - 1
            GetGrid01().SetValue(nInd, 14, String.Empty)
        Next

        NORRARA.Visual.Forms.Cursor(Nothing, Me)

    End Sub

End Class
