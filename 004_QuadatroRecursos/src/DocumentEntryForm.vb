' Edits one document record, keyed by CodigoDocBox, SerieBox, NumeroBox and CodigoAlvoBox,
' together with an item grid whose column 4 amounts are totalled against the amount in PedidoBox.
' Changing a key box reloads the record through ReloadRecord and LoadRecord, which fill the header
' fields and the grid from the database and then call UpdateTotals. UpdateTotals keeps the total
' and the remaining balance as formatted strings in LabelTotal.Tag and LabelSaldo.Tag, which
' SaveRecord and UpdatePedidoFromTotal read back through NumerosLateCall. SaveRecord validates in
' a fixed order, writes the header, calls ClearDocumentLinks to remove earlier linked rows and get
' a link code, then registers entries through BillingCalculator and writes one item row per grid
' line. Many handlers change each other's controls, so the order of assignments in LoadRecord and
' CodigoDocBox_TextChanged decides which value wins.
Partial Public NotInheritable Class DocumentEntryForm

    ''' <summary>
    ''' Set by SaveRecord to the result of the header write; it stays False when validation stops
    ''' the save before that write, and it keeps its previous value across a save that exits early.
    ''' </summary>
    Public Gravado As Boolean
    ''' <summary>
    ''' Read only in SaveRecord, where it is passed negated to TBGravaRegistro twice; nothing in
    ''' this class assigns it, so callers outside the class set it.
    ''' </summary>
    Public Editando As Boolean
    ''' <summary>
    ''' Guards Initialize so the grid columns, menus and combo items are added once; it is set only
    ''' at the very end of Initialize, after NewRecord has run.
    ''' </summary>
    Private inicializado As Boolean

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal, and turns Nothing
    ''' into an empty string; for example D'AGUA becomes D''AGUA. Numeric parts of filters are not
    ''' passed through here but through Val and CStr instead.
    ''' </summary>
    Private Shared Function SqlText(ByVal valor As String) As String
        Return If(valor, String.Empty).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Late-bound call to a shared member of NORRARA.Numeros. The copy-back flag writes a changed
    ''' argument back to the caller, which gives it ByRef behaviour. The result is an Object, so
    ''' comparisons such as &lt; 0 on it are resolved late.
    ''' </summary>
    Private Function NumerosLateCall(ByRef valor As Object) As Object
        Dim argumentos() As Object = {valor}
        Dim copiar() As Boolean = {True}
        Dim resultado As Object = Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), argumentos, Nothing, Nothing, copiar)
        If copiar(0) Then
            valor = argumentos(0)
        End If
        Return resultado
    End Function

    Private Sub SituacaoCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SituacaoCombo.SelectedIndexChanged
        ' The status is the leading number of the selected item's text, not SelectedIndex.
        ' LoadRecord restores a saved status by setting SelectedIndex to that number, so item i's
        ' text must start with the number i for the two to agree.
        If Val(SituacaoCombo.Text) = 1 Then
            DataPrevistaPicker.Visible = True
            ' Showing the planned date always resets it to today; LoadRecord overwrites it
            ' afterwards with the stored date, so that assignment must stay after its call to this
            ' handler.
            DataPrevistaPicker.Value = Today
            LabelTotalItens.Visible = True
            LinkProduto.Visible = True
            QuantidadeBox.Visible = True
            ' Filling QuantidadeBox raises QuantidadeBox_TextChanged, which looks up the matching
            ' text for CodigoBox.
            QuantidadeBox.Text = CStr(BillingCalculator.GetPendingCount(True, 0))
            QuickSearchCodigo.Visible = True
            CodigoBox.Visible = True
        Else
            DataPrevistaPicker.Visible = False
            LabelTotalItens.Visible = False
            ' When the fields are hidden the planned date is set to this fixed early date, and
            ' SaveRecord writes that value as it stands.
            DataPrevistaPicker.Value = #1/1/1753#
            LinkProduto.Visible = False
            QuantidadeBox.Visible = False
            QuickSearchCodigo.Visible = False
            CodigoBox.Visible = False
        End If
    End Sub

    Private Sub PossuiDataCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PossuiDataCheck.CheckedChanged
        ' The date box is usable only while the check box is ticked; unticking stores the same
        ' fixed early date used for the hidden planned date.
        DataPicker.Enabled = PossuiDataCheck.Checked
        If Not PossuiDataCheck.Checked Then
            DataPicker.Value = #1/1/1753#
        Else
            DataPicker.Value = Today
        End If
    End Sub

    Private Sub AbrirButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AbrirButton.Click
        ' Works on ObservacaoBox only; the flags passed are fixed for this button.
        FormStateHelpers.AppendLookupValue(ObservacaoBox, False, True)
    End Sub

    Private Sub PesquisaDescricaoButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PesquisaDescricaoButton.Click
        ' Uses the same lookup key as OpenClienteLink, so the dialog and the linked form deal with
        ' the same kind of record that CodigoDocBox holds.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643818), CodigoDocBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub QuickSearchCliente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuickSearchCliente.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643678), CodigoItemBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub PesquisaContaButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PesquisaContaButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), ContaBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub DocumentEntryForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Pairs with RestoreSelectedTab in Initialize, so the tab last shown comes back the next
        ' time the form is set up.
        FormStateHelpers.SaveSelectedTab(AbasTabControl)
    End Sub

    Private Sub DeleteRecord(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcluirButton.Click
        ' Deletion needs the Delete right for this form; nothing happens if CheckAccess returns
        ' False.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276647040), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            ' The form is disabled during the database work and enabled again on both the success
            ' and failure paths below.
            Me.Enabled = False
            Dim apagou As Boolean
            ' The record key filter is built from all four key boxes; NumeroBox and SerieBox are
            ' taken as typed here, while SaveRecord upper-cases and trims them before writing.
            Dim filtro As String = StringResources.GetCachedString(1276823411) & CStr(Val(CodigoAlvoBox.Text)) & StringResources.GetCachedString(1276505081) & SqlText(NumeroBox.Text) & StringResources.GetCachedString(1276505036) & SqlText(SerieBox.Text) & StringResources.GetCachedString(1276504870) & CStr(Val(CodigoDocBox.Text))
            Dim textoLog As String = StringResources.GetCachedString(1276504885) & CStr(Val(CodigoAlvoBox.Text)) & StringResources.GetCachedString(1276504898) & NumeroBox.Text & StringResources.GetCachedString(1276504909) & SerieBox.Text & StringResources.GetCachedString(1276504226) & CStr(Val(CodigoDocBox.Text)) & StringResources.GetCachedString(1276645201) & DescricaoBox.Text & StringResources.GetCachedString(1276653428)
            ' Only when the header row is removed are the linked rows cleared and the totals
            ' recomputed; on failure the form is left unchanged.
            If AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276703186), filtro, True, True, False, textoLog, String.Empty, String.Empty) Then
                ClearDocumentLinks(NumeroBox.Text, CInt(Val(CodigoAlvoBox.Text)), SerieBox.Text, CInt(Val(CodigoDocBox.Text)))
                UpdateTotals()
                apagou = True
            Else
                apagou = False
            End If
            Me.Enabled = True
            ' After a delete the record no longer exists, so the flag goes to Disabled, the same
            ' state LoadRecord shows for a missing record; otherwise the gray or normal state is
            ' kept.
            StatusFlag.Signal(If(apagou, NORRARA.Visual.InfoFlag.Flags.Disabled, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Normal)))
        End If
    End Sub

    Public Sub SaveRecord(ByVal sender As Object, ByVal e As System.EventArgs) Handles GravarButton.Click
        ' Saving needs the Save right; every later check can still end the save with a message and
        ' a focus move.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276647040), StringResources.GetCachedString(1276644140), DialogMode.Save, True, String.Empty, False) Then
            ' The stored status of this key is compared with the combo's status; when they match
            ' no further right is needed, and when they differ the ChangeStatus right is also
            ' required. A new key whose stored status reads as 0 can therefore be saved with
            ' status 0 without that right.
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276703186), StringResources.GetCachedString(1276823411) & CStr(Val(CodigoAlvoBox.Text)) & StringResources.GetCachedString(1276505081) & SqlText(NumeroBox.Text) & StringResources.GetCachedString(1276505036) & SqlText(SerieBox.Text) & StringResources.GetCachedString(1276504870) & CStr(Val(CodigoDocBox.Text)), False)) = Val(SituacaoCombo.Text) OrElse AccessControl.CheckAccess(StringResources.GetCachedString(1276647040), StringResources.GetCachedString(1276644140), DialogMode.ChangeStatus, True, String.Empty, False) Then
                Dim i As Integer
                ' The document code in CodigoDocBox must exist in its own table before anything
                ' else is checked.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & CStr(Val(CodigoDocBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276504243), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodigoDocBox, True, True)
                    Exit Sub
                End If
                Dim campos() As String = {StringResources.GetCachedString(1276504306), StringResources.GetCachedString(1276504258), StringResources.GetCachedString(1276823421), StringResources.GetCachedString(1276504282)}
                Dim avisos As String
                Dim codigoVinculo As Integer
                Dim valorAtendidoItem As Double
                ' The field names and the four boxes are matched by position, so adding a required
                ' field means adding to both arrays in the same order.
                If FormStateHelpers.ValidateRequiredFields(campos, New NORRARA.Visual.TextBox() {SerieBox, NumeroBox, CodigoAlvoBox, PedidoBox}, True) Then
                    ' An empty CPF/CNPJ box skips both checks; otherwise the check used depends on
                    ' which radio button is selected.
                    If Trim(CpfCnpjBox.Text) <> String.Empty Then
                        If PessoaFisicaRadio.Checked Then
                            If Not NORRARA.Validacoes.Verifica_CPF(CpfCnpjBox.Text) Then
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276504100), MsgBoxStyle.Exclamation, String.Empty)
                                NORRARA.Visual.Forms.Foco(CpfCnpjBox, True, True)
                                Exit Sub
                            End If
                        ElseIf PessoaJuridicaRadio.Checked AndAlso Not NORRARA.Validacoes.Verifica_CNPJ(CpfCnpjBox.Text) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276504072), MsgBoxStyle.Exclamation, String.Empty)
                            NORRARA.Visual.Forms.Foco(CpfCnpjBox, True, True)
                            Exit Sub
                        End If
                    End If
                    ' With status 1 the code in QuantidadeBox must exist in the same table that
                    ' QuantidadeBox_TextChanged reads its description from.
                    If Val(SituacaoCombo.Text) = 1 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & CStr(Val(QuantidadeBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276504173), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(QuantidadeBox, True, True)
                        Exit Sub
                    End If
                    ' The item code and the account code are optional: a value of 0 skips the
                    ' existence check, and only a nonzero code must exist.
                    If Val(CodigoItemBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & CStr(Val(CodigoItemBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276504502), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(CodigoItemBox, True, True)
                        Exit Sub
                    End If
                    If Val(ContaBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(ContaBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276940464), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(ContaBox, True, True)
                        Exit Sub
                    End If
                    ' Totals are recomputed right before the balance test, so LabelSaldo.Tag
                    ' reflects the current grid and PedidoBox rather than an older value.
                    UpdateTotals()
                    ' A negative balance means the grid total exceeds PedidoBox; for example items
                    ' of 60 and 50 against an amount of 100 give a balance of -10 and stop the
                    ' save, with the message showing the total and the amount.
                    If NumerosLateCall(LabelSaldo.Tag) < 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276504476) & ReportHelper.FormatTwoDecimals(CStr(NumerosLateCall(LabelTotal.Tag)), String.Empty) & StringResources.GetCachedString(1276504524) & ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(PedidoBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty) & StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(PedidoBox, True, True)
                        Exit Sub
                    End If
                    ' Rows that repeat the same pair of column 0 and column 2 values stop the
                    ' save; when HasDuplicate returns True nothing further happens in this method.
                    If Not ItensGrid.HasDuplicate(New Integer() {0, 2}, StringResources.GetCachedString(1276504382), Nothing) Then
                        avisos = String.Empty
                        For i = 0 To ItensGrid.Rows - 1
                            ' Each row's code and quantity must match an existing record; the
                            ' first row that fails stops the save with its one-based row number.
                            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276823411) & NORRARA.Numeros.ValExStr(ItensGrid.TextMatrix(i, 2), True) & StringResources.GetCachedString(1276871736) & SqlText(UCase(Trim(ItensGrid.TextMatrix(i, 0)))) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276504444) & CStr(i + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                ' The tab at index 2 is selected only when AbaObservacoesPage is
                                ' still among the tab pages, before the focus moves to the grid.
                                If AbasTabControl.TabPages.Contains(AbaObservacoesPage) Then
                                    AbasTabControl.SelectedIndex = 2
                                End If
                                ItensGrid.Row = i
                                ItensGrid.Col = 2
                                NORRARA.Visual.Forms.Foco(ItensGrid, True, True)
                                Exit Sub
                            End If
                            ' The served amount comes from ValorAtendido, which adds any amount
                            ' already stored for this row to the value from BillingCalculator.
                            valorAtendidoItem = ValorAtendido(Trim(ItensGrid.TextMatrix(i, 2)), UCase(Trim(ItensGrid.TextMatrix(i, 0))))
                            ' A row with no served amount, zero or less, blocks the save and puts
                            ' the focus on column 4 of that row.
                            If valorAtendidoItem <= 0 Then
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276507824) & CStr(i + 1) & StringResources.GetCachedString(1276507806), MsgBoxStyle.Exclamation, String.Empty)
                                If AbasTabControl.TabPages.Contains(AbaObservacoesPage) Then
                                    AbasTabControl.SelectedIndex = 2
                                End If
                                ItensGrid.Row = i
                                ItensGrid.Col = 4
                                NORRARA.Visual.Forms.Foco(ItensGrid, True, True)
                                Exit Sub
                            End If
                            ' A served amount below the row's column 4 value only adds a warning
                            ' and does not stop the save; with a row value of 100, a served amount
                            ' of 60 warns and 120 does not.
                            If valorAtendidoItem < NORRARA.Numeros.ValEx(ItensGrid.TextMatrix(i, 4), NORRARA.Numeros.TiposNumerosValEx.Padrao) Then
                                avisos = avisos & StringResources.GetCachedString(1276507891) & CStr(i + 1) & StringResources.GetCachedString(1276507690)
                            End If
                        Next
                        ' The balance warning is added only when the grid has rows, and a
                        ' separator is placed before it only if earlier row warnings exist.
                        If ItensGrid.Rows > 0 Then
                            If NumerosLateCall(LabelSaldo.Tag) <> 0 Then
                                avisos = avisos & If(avisos = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1276507672)
                            End If
                        End If
                        ' All warnings are shown together in one information message, after which
                        ' the save goes on.
                        If Trim(avisos) <> String.Empty Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276641434) & avisos, MsgBoxStyle.Information, String.Empty)
                        End If
                        Me.Enabled = False
                        ' The 21 field names and the 21 values on the next line are matched by
                        ' position, and LoadRecord reads the same field keys back, so a field
                        ' added here needs a matching value and a matching read there.
                        Dim camposGravar() As String = {StringResources.GetCachedString(1276868179), StringResources.GetCachedString(1276508083), StringResources.GetCachedString(1276870083), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276868315), StringResources.GetCachedString(1276870051), StringResources.GetCachedString(1276868564), StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276869222), StringResources.GetCachedString(1276866017), StringResources.GetCachedString(1276866033), StringResources.GetCachedString(1276867695), StringResources.GetCachedString(1276867617), StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276869894), StringResources.GetCachedString(1276679439), StringResources.GetCachedString(1276682126), StringResources.GetCachedString(1276508039)}
                        ' The status is stored as Val of the combo text, the person type as 1 for
                        ' PessoaJuridicaRadio and 0 otherwise, and the check boxes as their
                        ' Boolean text; LoadRecord reads these back with the same meanings.
                        Dim valoresGravar() As String = {CStr(Val(CodigoItemBox.Text)), CStr(DataPrevistaPicker.Value), UCase(Trim(NumeroBox.Text)), CStr(Val(CodigoAlvoBox.Text)), UCase(Trim(SerieBox.Text)), CStr(Val(CodigoDocBox.Text)), CStr(DataEmissaoPicker.Value), ReportHelper.FormatTwoDecimals(PedidoBox.Text, String.Empty), ValorUnitarioBox.Text, EnderecoBox.Text, CStr(PossuiDataCheck.Checked), CStr(DataPicker.Value), CStr(ReteIrCheck.Checked), CStr(ReteCsllCheck.Checked), CStr(Val(SituacaoCombo.Text)), ObservacaoBox.Text, CStr(Val(ContaBox.Text)), NomeFantasiaBox.Text, CpfCnpjBox.Text, CStr(If(PessoaJuridicaRadio.Checked, 1, 0)), CStr(Val(QuantidadeBox.Text))}
                        ' The header is keyed by the upper-cased and trimmed number and series,
                        ' the same forms used for the linked rows and entries below.
                        Dim filtroGravar As String = StringResources.GetCachedString(1276823411) & CStr(Val(CodigoAlvoBox.Text)) & StringResources.GetCachedString(1276505081) & SqlText(UCase(Trim(NumeroBox.Text))) & StringResources.GetCachedString(1276505036) & SqlText(UCase(Trim(SerieBox.Text))) & StringResources.GetCachedString(1276504870) & CStr(Val(CodigoDocBox.Text))
                        ' Editando is passed negated in both flag positions; the write result
                        ' decides whether the rest of the save runs.
                        Gravado = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276703186), camposGravar, valoresGravar, filtroGravar, Not Editando, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), Not Editando, False, False, String.Empty, String.Empty)
                        ' A failed header write re-enables the form and ends the save before any
                        ' linked rows are cleared or entries registered.
                        If Not Gravado Then
                            Me.Enabled = True
                            Exit Sub
                        End If
                        ' ClearDocumentLinks deletes the rows tied to this key and returns the
                        ' link code it read before deleting them; that code is passed to every
                        ' entry registered below.
                        codigoVinculo = ClearDocumentLinks(UCase(Trim(NumeroBox.Text)), CInt(Val(CodigoAlvoBox.Text)), UCase(Trim(SerieBox.Text)), CInt(Val(CodigoDocBox.Text)))
                        Dim lancamentoOk As Boolean = True
                        If Val(SituacaoCombo.Text) = 1 Then
                            ' One document entry is registered only when the status is 1 and the
                            ' balance is positive, with the balance as its amount; a balance of 0
                            ' or less registers nothing here.
                            If NumerosLateCall(LabelSaldo.Tag) > 0 Then
                                ' An empty ValorUnitarioBox is replaced by a fixed text for the
                                ' entry description.
                                Dim descricao As String = If(Trim(ValorUnitarioBox.Text) = String.Empty, StringResources.GetCachedString(1276508049), ValorUnitarioBox.Text)
                                If Not BillingCalculator.RegisterScoreEvent(descricao, CDbl(NumerosLateCall(LabelSaldo.Tag)), StringResources.GetCachedString(1276508155) & ValorUnitarioBox.Text, True, EntryKind.Document, String.Empty, CStr(Val(CodigoAlvoBox.Text)), CInt(Val(ContaBox.Text)), 0, CInt(Val(QuantidadeBox.Text)), DataPrevistaPicker.Value, True, 0, 0, CInt(Val(CodigoAlvoBox.Text)), UCase(Trim(NumeroBox.Text)), CInt(Val(CodigoDocBox.Text)), UCase(Trim(SerieBox.Text)), CInt(Val(CodigoItemBox.Text)), False, codigoVinculo, CodigoAlvoBox.Text, ChoiceMode.None) Then
                                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276507938), MsgBoxStyle.Exclamation, String.Empty)
                                    lancamentoOk = False
                                End If
                            End If
                            If lancamentoOk Then
                                NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor, Nothing)
                            End If
                        End If
                        ' Item entries are skipped when the document entry failed or when the
                        ' status is 2.
                        If lancamentoOk AndAlso Val(SituacaoCombo.Text) <> 2 Then
                            For i = 0 To ItensGrid.Rows - 1
                                ' A failed entry is reported and the loop goes on. The row number
                                ' in these messages is i + 1, as in the validation messages
                                ' above.
                                If Not BillingCalculator.RegisterScoreEvent(StringResources.GetCachedString(1276507920), 0, String.Empty, True, EntryKind.Item, UCase(Trim(ItensGrid.TextMatrix(i, 0))), NORRARA.Numeros.ValExStr(ItensGrid.TextMatrix(i, 2), True), CInt(Val(ContaBox.Text)), 0, CInt(Val(QuantidadeBox.Text)), DataEmissaoPicker.Value, True, 0, 0, CInt(Val(CodigoAlvoBox.Text)), UCase(Trim(NumeroBox.Text)), CInt(Val(CodigoDocBox.Text)), UCase(Trim(SerieBox.Text)), CInt(Val(CodigoItemBox.Text)), False, codigoVinculo, CodigoAlvoBox.Text, ChoiceMode.None) Then
                                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276508018) & CStr(i + 1) & StringResources.GetCachedString(1276507271), MsgBoxStyle.Exclamation, String.Empty)
                                End If
                                ' With status 1 a second entry is registered per row, whose amount
                                ' is column 4 passed through FormatTwoDecimals and parsed again,
                                ' so the two-decimal form is what is registered and stored.
                                If Val(SituacaoCombo.Text) = 1 AndAlso Not BillingCalculator.RegisterScoreEvent(StringResources.GetCachedString(1276507370), NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(ItensGrid.TextMatrix(i, 4), NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.Padrao), String.Empty, True, EntryKind.Item, UCase(Trim(ItensGrid.TextMatrix(i, 0))), NORRARA.Numeros.ValExStr(ItensGrid.TextMatrix(i, 2), True), CInt(Val(ContaBox.Text)), 0, CInt(Val(QuantidadeBox.Text)), DataEmissaoPicker.Value, True, 0, 0, CInt(Val(CodigoAlvoBox.Text)), UCase(Trim(NumeroBox.Text)), CInt(Val(CodigoDocBox.Text)), UCase(Trim(SerieBox.Text)), CInt(Val(CodigoItemBox.Text)), False, codigoVinculo, CodigoAlvoBox.Text, ChoiceMode.None) Then
                                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276507348) & CStr(i + 1) & StringResources.GetCachedString(1276507271), MsgBoxStyle.Exclamation, String.Empty)
                                End If
                                ' Eight item field names matched by position with the eight values
                                ' on the next line.
                                Dim camposItem() As String = {StringResources.GetCachedString(1276870051), StringResources.GetCachedString(1276868315), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276870083), StringResources.GetCachedString(1276867844), StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276867912)}
                                Dim valoresItem() As Object = {Val(CodigoDocBox.Text), UCase(Trim(SerieBox.Text)), Val(CodigoAlvoBox.Text), UCase(Trim(NumeroBox.Text)), NORRARA.Numeros.ValExStr(ItensGrid.TextMatrix(i, 2), True), UCase(Trim(ItensGrid.TextMatrix(i, 0))), Val(ContaBox.Text), NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(ItensGrid.TextMatrix(i, 4), NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.Padrao)}
                                ' The item row is keyed by the document key plus the row's
                                ' quantity, its code and the account, the same filter
                                ' ValorAtendido uses to read the stored amount back.
                                Dim filtroItem As String = StringResources.GetCachedString(1276823411) & CStr(Val(CodigoAlvoBox.Text)) & StringResources.GetCachedString(1276505081) & SqlText(UCase(Trim(NumeroBox.Text))) & StringResources.GetCachedString(1276504870) & CStr(Val(CodigoDocBox.Text)) & StringResources.GetCachedString(1276507167) & SqlText(UCase(Trim(SerieBox.Text))) & StringResources.GetCachedString(1276507248) & NORRARA.Numeros.ValExStr(ItensGrid.TextMatrix(i, 2), True) & StringResources.GetCachedString(1276871736) & SqlText(UCase(Trim(ItensGrid.TextMatrix(i, 0)))) & StringResources.GetCachedString(1276645067) & CStr(Val(ContaBox.Text))
                                ' The item row is written with both flag positions that the header
                                ' write sets from Editando fixed to False; its result is not
                                ' checked.
                                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276706424), camposItem, valoresItem, filtroItem, False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
                            Next
                        End If
                        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                        ' Totals are recomputed after the writes and the form is enabled again,
                        ' whatever happened to the entries.
                        UpdateTotals()
                        Me.Enabled = True
                        ' Gravado is True at this point, because a failed header write has already
                        ' left the method, so the flag is set to Normal.
                        StatusFlag.Signal(If(Gravado, NORRARA.Visual.InfoFlag.Flags.Normal, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Disabled)))
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub MoveFirst(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrimeiroButton.Click
        Navigate(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub MovePrevious(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnteriorButton.Click
        Navigate(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub MoveNext(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProximoButton.Click
        Navigate(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub MoveLast(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltimoButton.Click
        Navigate(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' Shared by the four move buttons; only the direction differs.
    ''' </summary>
    Private Sub Navigate(ByVal direcao As NORRARA.Dados.TiposMov)
        ' While the move runs, CodigoDocBox.Tag holds the value that CodigoDocBox_TextChanged
        ' tests with Val against -1 to decide whether to reset the series and make a new code; the
        ' tag is replaced once the move is done.
        CodigoDocBox.Tag = StringResources.GetCachedString(1276644140)
        Dim filtro As String = StringResources.GetCachedString(1276823411) & CStr(Val(CodigoAlvoBox.Text)) & StringResources.GetCachedString(1276505081) & SqlText(NumeroBox.Text) & StringResources.GetCachedString(1276505036) & SqlText(SerieBox.Text) & StringResources.GetCachedString(1276504870) & CStr(Val(CodigoDocBox.Text))
        Dim campos() As String = {StringResources.GetCachedString(1276870051), StringResources.GetCachedString(1276868315), StringResources.GetCachedString(1276870083), StringResources.GetCachedString(1276647699)}
        ' The four field keys and the four boxes are matched by position, so the moved-to record's
        ' key lands in the same boxes the filter was built from.
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276703186), filtro, campos, New NORRARA.Visual.TextBox() {CodigoDocBox, SerieBox, NumeroBox, CodigoAlvoBox}, direcao, String.Empty, False, String.Empty)
        CodigoDocBox.Tag = StringResources.GetCachedString(1276648305)
        ' Reloaded explicitly after the tag is restored, so the form shows the record the move
        ' reached.
        ReloadRecord()
    End Sub

    Public Sub NewRecord(ByVal sender As Object, ByVal e As System.EventArgs) Handles NovoButton.Click
        GenerateNewCode(True)
    End Sub

    Private Sub GenerateNewCode(ByVal focar As Boolean)
        ' Asks for a new value of the field that CodigoAlvoBox is saved into, scoped to the
        ' current number, series and document code, then reloads, which usually shows an empty
        ' record.
        CodigoAlvoBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276703186), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276507204) & SqlText(NumeroBox.Text) & StringResources.GetCachedString(1276505036) & SqlText(SerieBox.Text) & StringResources.GetCachedString(1276504870) & CStr(Val(CodigoDocBox.Text)), False, True, False, String.Empty, String.Empty)
        ReloadRecord()
        If focar Then
            NORRARA.Visual.Forms.Foco(CodigoAlvoBox, True, True)
        End If
        ' A newly generated code is marked gray until a load or save sets another state.
        StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Gray)
    End Sub

    Private Sub PesquisaPedidoButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PesquisaPedidoButton.Click
        ' The lookup fills the key boxes in this order; the Nothing in the second position leaves
        ' that slot without a box.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647040), New NORRARA.Visual.TextBox() {CodigoDocBox, Nothing, SerieBox, NumeroBox, CodigoAlvoBox}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub DocumentEntryForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon and button image are loaded before the window is refreshed in the main window
        ' list and the controls are set up.
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        AbrirButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277127616), 0)
        AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Text, Name, False)
        ' Called with False, so the setup runs only on the first load; a later call with True runs
        ' it again.
        Initialize(False)
    End Sub

    Private Sub DocumentEntryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Text, Name, False)
        ' The form disposes itself when closed, after the main window's window list is refreshed.
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal TodosControles As Boolean = False)
        If TodosControles OrElse Not inicializado Then
            ' The status flag follows the four key boxes.
            StatusFlag.Start(New System.Windows.Forms.Control() {CodigoDocBox, SerieBox, NumeroBox, CodigoAlvoBox})
            ImprimirButton.PermiteImprimir(True)
            VisualizarButton.PermiteImprimir(True)
            If Not AppSession.Session.FeatureFlags.myd(True, True) Then
                ' The tab at index 2 is hidden when the feature flag returns False; SaveRecord
                ' selects that index only when AbaObservacoesPage is still among the tab pages.
                AbasTabControl.TabPages(2).Visible = False
            End If
            SituacaoCombo.Items.Clear()
            SituacaoCombo.Items.Add(StringResources.GetCachedString(1276824889))
            SituacaoCombo.Items.Add(StringResources.GetCachedString(1276507222))
            SituacaoCombo.SelectedIndex = 0
            ' Called directly because setting SelectedIndex to a value it already has raises no
            ' event, and the dependent fields must match the first status.
            SituacaoCombo_SelectedIndexChanged(SituacaoCombo, New System.EventArgs())
            ItensGrid.AllowMenus = True
            ' The second argument of each AddMenu is the key that ItensGrid_MenuClick compares
            ' with the lower-cased menu text.
            ItensGrid.AddMenu(StringResources.GetCachedString(1276507563), StringResources.GetCachedString(1277126930), String.Empty)
            ItensGrid.AddMenuSep()
            ItensGrid.AddMenu(StringResources.GetCachedString(1276507549), StringResources.GetCachedString(1276507615), String.Empty)
            ' The other handlers address grid columns by index: 0 is the item code, 2 the
            ' quantity, 3 has the button handled in ItensGrid_ButtonClick, and 4 the amount summed
            ' by UpdateTotals.
            ItensGrid.SetCol(StringResources.GetCachedString(1276916672), StringResources.GetCachedString(1276844944), NORRARA.Visual.TiposDados.Caracter, False, 0, True, Nothing, False)
            ItensGrid.SetCol(StringResources.GetCachedString(1276823479), String.Empty, NORRARA.Visual.TiposDados.Decimais, False, 0, True, Nothing, False)
            ItensGrid.SetCol(StringResources.GetCachedString(1276507442), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), NORRARA.Visual.TiposDados.Decimais, False, 0, False, Nothing, False)
            ItensGrid.SetCol(StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), NORRARA.Visual.TiposDados.Decimais, True, 0, False, Nothing, False)
            ItensGrid.SetCol(StringResources.GetCachedString(1276921529), StringResources.GetCachedString(1276643175), NORRARA.Visual.TiposDados.Moeda, True, 0, False, Nothing, False)
            ItensGrid.AllowInsertRemoveRows = True
            ' Setting CodigoDocBox, SerieBox and NumeroBox raises their TextChanged handlers, so
            ' the record reloads several times before NewRecord runs.
            CodigoDocBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1277127879), False)
            SerieBox.Text = StringResources.GetCachedString(1276641373)
            NumeroBox.Text = StringResources.GetCachedString(1276641373)
            ' Ties each key box to its search button and link label, so these boxes are configured
            ' before the first new record is made.
            CodigoDocBox.Configura(NORRARA.Visual.TiposDados.Numeros, PesquisaDescricaoButton, LinkCliente, 0, False)
            SerieBox.Configura(NORRARA.Visual.TiposDados.Caracter, Nothing, Nothing, 0, False)
            NumeroBox.Configura(NORRARA.Visual.TiposDados.Caracter, Nothing, Nothing, 0, False)
            QuantidadeBox.Configura(NORRARA.Visual.TiposDados.Numeros, QuickSearchCodigo, LinkProduto, 0, False)
            CodigoAlvoBox.Configura(NORRARA.Visual.TiposDados.Numeros, PesquisaPedidoButton, Nothing, 0, False)
            ContaBox.Configura(NORRARA.Visual.TiposDados.Numeros, PesquisaContaButton, LinkCodigo, 0, False)
            PedidoBox.Configura(NORRARA.Visual.TiposDados.Decimais, Nothing, Nothing, 0, False)
            CodigoItemBox.Configura(NORRARA.Visual.TiposDados.Numeros, QuickSearchCliente, LinkFornecedor, 0, False)
            FormStateHelpers.RestoreSelectedTab(AbasTabControl)
            ' A new code is generated as the last setup step, so the form opens on an empty
            ' record.
            NewRecord(Nothing, Nothing)
            inicializado = True
        End If
    End Sub

    Public Sub OpenClienteLink(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkCliente.LinkClicked
        ' Opens or activates the linked form and, only when that returns True, copies CodigoDocBox
        ' into that form's code box.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.GetRecordEditForm8, False, False, True, True, StringResources.GetCachedString(1276643818), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.GetRecordEditForm8.CodeTextBox.Text = CodigoDocBox.Text
        End If
    End Sub

    Public Sub OpenFornecedorLink(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkProduto.LinkClicked
        ' Handles LinkProduto: when the form opens, QuantidadeBox's value is copied into the box
        ' returned by that form's member.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vlf, False, False, True, True, StringResources.GetCachedString(1276643783), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.vlf.__n91f120149c3d12f99ac1af91().Text = QuantidadeBox.Text
        End If
    End Sub

    Public Sub OpenContaLink(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkFornecedor.LinkClicked
        ' Handles LinkFornecedor and passes CodigoItemBox to the linked form's code box.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.GetCategoryLookupForm, False, False, True, True, StringResources.GetCachedString(1276643678), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.GetCategoryLookupForm.CodeTextBox.Text = CodigoItemBox.Text
        End If
    End Sub

    Public Sub OpenProdutoLink(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkCodigo.LinkClicked
        ' Handles LinkCodigo and passes ContaBox to the linked form's record key box.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.RecordEditorForm5.RecordKeyBox.Text = ContaBox.Text
        End If
    End Sub

    Private Sub PessoaJuridicaRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PessoaJuridicaRadio.CheckedChanged
        ' Both radio buttons share one label update, so either change sets the name label from
        ' PessoaJuridicaRadio.
        PessoaFisicaRadio_CheckedChanged(PessoaFisicaRadio, New System.EventArgs())
    End Sub

    Private Sub PessoaFisicaRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PessoaFisicaRadio.CheckedChanged
        If PessoaJuridicaRadio.Checked Then
            LabelNome.Text = StringResources.GetCachedString(1277100227)
        Else
            LabelNome.Text = StringResources.GetCachedString(1276955079)
        End If
    End Sub

    Private Sub SerieBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SerieBox.TextChanged
        ' DescricaoBox.ReadOnly serves as a switch: CodigoDocBox_TextChanged sets it while it
        ' changes SerieBox, so that change does not reload the record.
        If Not DescricaoBox.ReadOnly Then
            ReloadRecord()
        End If
    End Sub

    Private Sub CodigoDocBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodigoDocBox.TextChanged
        ' Reload from SerieBox is suppressed while the description is read and the series is
        ' reset.
        DescricaoBox.ReadOnly = True
        DescricaoBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & CStr(Val(CodigoDocBox.Text)), False)
        ' Unless the tag holds the value Navigate sets during a move, a document code change
        ' resets the series and makes a new code; during a move the other key boxes come from the
        ' moved-to record instead.
        If Val(CodigoDocBox.Tag) <> -1 Then
            SerieBox.Text = StringResources.GetCachedString(1276641373)
            ' ReadOnly is cleared before GenerateNewCode, which reloads on its own; SerieBox was
            ' already set while reloads were off, so it did not trigger one.
            DescricaoBox.ReadOnly = False
            GenerateNewCode(False)
        End If
        DescricaoBox.ReadOnly = False
    End Sub

    Private Sub NumeroBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumeroBox.TextChanged
        ' Every change of the number reloads the record, with no guard.
        ReloadRecord()
    End Sub

    Private Sub CodigoItemBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodigoItemBox.TextChanged
        ' Shows the name stored for the item code; a code that is not found gives whatever
        ' TBLerCampoTabela returns.
        NomeClienteBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & CStr(Val(CodigoItemBox.Text)), False)
    End Sub

    ''' <summary>
    ''' Runs on CodigoAlvoBox's TextChangedTimer event as well as on direct calls from other
    ''' handlers.
    ''' </summary>
    Private Sub ReloadRecord() Handles CodigoAlvoBox.TextChangedTimer
        LoadRecord()
    End Sub

    Public Sub LoadRecord()
        Dim rs As NORRARA.Dados.Recordset = Nothing
        ' While BloquearButton is checked, no reload happens at all and the form keeps what it
        ' shows.
        If Not BloquearButton.Checked Then
            Me.Enabled = False
            ' The form and the status flag are disabled during the load and enabled again at the
            ' end of both branches.
            StatusFlag.Disabled = True
            Dim sql As String = StringResources.GetCachedString(1276507395) & CStr(Val(CodigoAlvoBox.Text)) & StringResources.GetCachedString(1276505081) & SqlText(NumeroBox.Text) & StringResources.GetCachedString(1276505036) & SqlText(SerieBox.Text) & StringResources.GetCachedString(1276507514) & CStr(Val(CodigoDocBox.Text))
            ' The branch is chosen by TBExecutaSql returning more than zero rows for this key;
            ' otherwise every field is reset to its new-record value.
            If AppSession.GetDatabase().TBExecutaSql(sql, rs, String.Empty, True, String.Empty, False) > 0 Then
                ' SelectedIndex is set from the stored status number, then the handler is called
                ' directly, because an unchanged index raises no event and the dependent fields
                ' must still follow the status.
                SituacaoCombo.SelectedIndex = CInt(Val(rs.Value(StringResources.GetCachedString(1276824784))))
                SituacaoCombo_SelectedIndexChanged(SituacaoCombo, New System.EventArgs())
                DataEmissaoPicker.Value = rs.ValueDate(StringResources.GetCachedString(1276868564))
                PedidoBox.Text = ReportHelper.FormatTwoDecimals(CStr(rs.Value(StringResources.GetCachedString(1276651479))), String.Empty)
                ValorUnitarioBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276650351)))
                EnderecoBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276869222)))
                ' Setting ContaBox fires ContaBox_TextChanged, which overwrites the name, person
                ' type, CPF/CNPJ and item code from the account; the lines below then set these
                ' from the document, so the document values win and must stay after this line.
                ContaBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276685264)))
                CodigoItemBox.Text = CStr(Val(rs.Value(StringResources.GetCachedString(1276868179))))
                NomeFantasiaBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276869894)))
                PessoaJuridicaRadio.Checked = Val(rs.Value(StringResources.GetCachedString(1276682126))) = 1
                CpfCnpjBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276679439)))
                PossuiDataCheck.Checked = Val(rs.Value(StringResources.GetCachedString(1276866017))) <> 0
                ' The handler resets DataPicker, so the stored date is assigned after it.
                PossuiDataCheck_CheckedChanged(PossuiDataCheck, New System.EventArgs())
                DataPicker.Value = rs.ValueDate(StringResources.GetCachedString(1276866033))
                ReteIrCheck.Checked = Val(rs.Value(StringResources.GetCachedString(1276867695))) <> 0
                ReteCsllCheck.Checked = Val(rs.Value(StringResources.GetCachedString(1276867617))) <> 0
                ObservacaoBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276644303)))
                QuantidadeBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276508039)))
                ' Assigned after the status handler, which had set the planned date to today.
                DataPrevistaPicker.Value = rs.ValueDate(StringResources.GetCachedString(1276508083))
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Normal)
            Else
                SituacaoCombo.SelectedIndex = 0
                SituacaoCombo_SelectedIndexChanged(SituacaoCombo, New System.EventArgs())
                DataEmissaoPicker.Value = Today
                PedidoBox.Text = String.Empty
                ValorUnitarioBox.Text = String.Empty
                EnderecoBox.Text = String.Empty
                ContaBox.Text = String.Empty
                NomeFantasiaBox.Text = String.Empty
                CodigoItemBox.Text = String.Empty
                PessoaJuridicaRadio.Checked = True
                CpfCnpjBox.Text = String.Empty
                PossuiDataCheck.Checked = False
                PossuiDataCheck_CheckedChanged(PossuiDataCheck, New System.EventArgs())
                DataPicker.Value = Today
                ReteIrCheck.Checked = False
                ReteCsllCheck.Checked = False
                ObservacaoBox.Text = String.Empty
                QuantidadeBox.Text = String.Empty
                DataPrevistaPicker.Value = Today
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Disabled)
            End If
            rs = Nothing
            ' Keeps the two radios opposite; the same rule is applied in ContaBox_TextChanged.
            PessoaFisicaRadio.Checked = Not PessoaJuridicaRadio.Checked
            Dim grade As NORRARA.Visual.FlexGrid = ItensGrid
            Dim banco As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            ' The grid is loaded with the trimmed, upper-cased number and series, the form
            ' SaveRecord writes item rows with.
            grade.AddSql(banco, StringResources.GetCachedString(1276507470) & SqlText(UCase(Trim(NumeroBox.Text))) & StringResources.GetCachedString(1276506728) & SqlText(UCase(Trim(SerieBox.Text))) & StringResources.GetCachedString(1276506718) & CStr(Val(CodigoAlvoBox.Text)) & StringResources.GetCachedString(1276507022) & CStr(Val(CodigoDocBox.Text)) & StringResources.GetCachedString(1276507128), False, True, False)
            ' The database object used by the grid is passed back to AppSession after the load.
            AppSession.SetDatabase(banco)
            ' The current row is placed on the first line only when the grid has rows.
            If ItensGrid.Rows > 0 Then
                ItensGrid.Row = 0
            End If
            UpdateTotals()
            Me.Enabled = True
            StatusFlag.Disabled = False
        End If
    End Sub

    Private Sub PreviewRecord(ByVal sender As Object, ByVal e As System.EventArgs) Handles VisualizarButton.Click
        ' Preview and print need the record to exist under the current key; otherwise a message is
        ' shown and nothing else happens.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276703186), StringResources.GetCachedString(1276823411) & CStr(Val(CodigoAlvoBox.Text)) & StringResources.GetCachedString(1276505081) & SqlText(NumeroBox.Text) & StringResources.GetCachedString(1276505036) & SqlText(SerieBox.Text) & StringResources.GetCachedString(1276504870) & CStr(Val(CodigoDocBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276506888), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If
        Dim opcoes() As String = {StringResources.GetCachedString(1276507000), StringResources.GetCachedString(1276506287)}
        Dim relatorio As ReportBuilder2
        Dim escolha As Integer
        Dim primeiroTexto, segundoTexto As String
        Dim confirmar As Boolean
        ' ShowPrintOptions returns -1 on cancel, 1 for the first option and 2 for the second; no
        ' other value is handled.
        escolha = ReportHelper.ShowPrintOptions(opcoes, Nothing, Me.Name, 0, 0, String.Empty, False)
        If escolha <> -1 Then
            relatorio = New ReportBuilder2()
            ' Option 1 builds two graphic texts, the second with the Boolean argument True, and
            ' puts both on one preview page.
            If escolha = 1 Then
                ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Grafico)
                Dim visualizador As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm
                primeiroTexto = relatorio.BuildPrintReport(CInt(Val(CodigoDocBox.Text)), SerieBox.Text, NumeroBox.Text, CInt(Val(CodigoAlvoBox.Text)), False, NORRARA.Visual.ModosImpressao.Grafico)
                segundoTexto = relatorio.BuildPrintReport(CInt(Val(CodigoDocBox.Text)), SerieBox.Text, NumeroBox.Text, CInt(Val(CodigoAlvoBox.Text)), True, NORRARA.Visual.ModosImpressao.Grafico)
                confirmar = True
                visualizador.AddPage(primeiroTexto, segundoTexto, confirmar, False)
                relatorio = Nothing
                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Grafico, True, False, False, String.Empty, False)
            ElseIf escolha = 2 Then
                ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Texto)
                Dim visualizador As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm
                primeiroTexto = relatorio.BuildPrintReport(CInt(Val(CodigoDocBox.Text)), SerieBox.Text, NumeroBox.Text, CInt(Val(CodigoAlvoBox.Text)), False, NORRARA.Visual.ModosImpressao.Texto)
                segundoTexto = String.Empty
                confirmar = True
                visualizador.AddPage(primeiroTexto, segundoTexto, confirmar, False)
                relatorio = Nothing
                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Texto, True, False, False, String.Empty, False)
            End If
            relatorio = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Switches the output mode to the printer, reuses PreviewRecord, then sets it back to the
    ''' screen.
    ''' </summary>
    Private Sub PrintRecord(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirButton.Click
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora
        PreviewRecord(VisualizarButton, New System.EventArgs())
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Tela
    End Sub

    ''' <summary>
    ''' Sums column 4 of all rows; the balance is PedidoBox minus that sum, so items of 10 and 15.5
    ''' with an amount of 30 give a total of 25.5 and a balance of 4.5, each passed through
    ''' FormatTwoDecimals.
    ''' </summary>
    Private Sub UpdateTotals()
        Dim total As Double = 0
        For linha As Short = 0 To ItensGrid.Rows - 1
            total += NORRARA.Numeros.ValEx(ItensGrid.TextMatrix(linha, 4), NORRARA.Numeros.TiposNumerosValEx.Padrao)
        Next
        LabelTotal.Text = StringResources.GetCachedString(1276506269) & ReportHelper.FormatTwoDecimals(CStr(total), String.Empty)
        ' The Tag keeps only the formatted number, without the label text, so SaveRecord and
        ' UpdatePedidoFromTotal can read it back as a value.
        LabelTotal.Tag = ReportHelper.FormatTwoDecimals(CStr(total), String.Empty)
        LabelSaldo.Text = StringResources.GetCachedString(1276506348) & ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(PedidoBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao) - total), String.Empty)
        LabelSaldo.Tag = ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(PedidoBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao) - total), String.Empty)
    End Sub

    Private Sub ContaBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContaBox.TextChanged
        Dim rs As NORRARA.Dados.Recordset = Nothing
        ' When the account is found, its name, person type, CPF/CNPJ and item code replace the
        ' form's values; otherwise those are cleared, but CodigoItemBox keeps its previous value.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276122324) & CStr(Val(ContaBox.Text)), rs, String.Empty, True, String.Empty, False) > 0 Then
            NomeFantasiaBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276645214)))
            PessoaJuridicaRadio.Checked = Val(rs.Value(StringResources.GetCachedString(1276682126))) = 1
            CpfCnpjBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276679439)))
            ' Setting CodigoItemBox raises its TextChanged handler, which refreshes the name shown
            ' for the item.
            CodigoItemBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276868179)))
        Else
            NomeFantasiaBox.Text = String.Empty
            PessoaJuridicaRadio.Checked = True
            CpfCnpjBox.Text = String.Empty
        End If
        PessoaFisicaRadio.Checked = Not PessoaJuridicaRadio.Checked
        rs = Nothing
    End Sub

    Private Sub QuantidadeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuantidadeBox.TextChanged
        ' Reads the description for the code in QuantidadeBox from the same table SaveRecord
        ' checks it against for status 1.
        CodigoBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & CStr(Val(QuantidadeBox.Text)), False)
    End Sub

    Private Sub QuickSearchCodigo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuickSearchCodigo.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643783), QuantidadeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub PedidoBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PedidoBox.TextChanged
        ' Every change of the amount recomputes the balance, including the change made by
        ' UpdatePedidoFromTotal.
        UpdateTotals()
    End Sub

    Private Function ClearDocumentLinks(ByVal numero As String, ByVal codigoAlvo As Integer, ByVal serie As String, ByVal codigoDoc As Integer) As Integer
        ' The first delete removes the item rows for this document key, the same rows SaveRecord
        ' writes again one per grid line.
        AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276706424), StringResources.GetCachedString(1276823411) & CStr(codigoAlvo) & StringResources.GetCachedString(1276505081) & SqlText(numero) & StringResources.GetCachedString(1276504870) & CStr(codigoDoc) & StringResources.GetCachedString(1276507167) & SqlText(serie) & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
        ' The link code is read before the delete below, which removes the rows this read targets;
        ' a missing row gives Val 0, so the result is 0 in that case.
        Dim resultado As Integer = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1277015593) & 7 & StringResources.GetCachedString(1276506367) & CStr(codigoAlvo) & StringResources.GetCachedString(1276506330) & SqlText(numero) & StringResources.GetCachedString(1276645316), False)))
        AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1277015593) & 7 & StringResources.GetCachedString(1276506367) & CStr(codigoAlvo) & StringResources.GetCachedString(1276506330) & SqlText(numero) & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
        ' A second set of linked rows, filtered by the whole key and a trailing 1, is removed as
        ' well.
        AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276506161) & CStr(codigoAlvo) & StringResources.GetCachedString(1276506137) & SqlText(numero) & StringResources.GetCachedString(1276506231) & CStr(codigoDoc) & StringResources.GetCachedString(1276506189) & SqlText(serie) & StringResources.GetCachedString(1276506537) & 1, False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
        Return resultado
    End Function

    Private Sub ItensGrid_ButtonClick(ByVal linha As Integer, ByVal coluna As Integer, ByRef cancelar As Boolean) Handles ItensGrid.ButtonClick
        ' Header clicks with a negative row are ignored; only the button in column 3 opens a
        ' lookup.
        If linha >= 0 Then
            Dim codigo, quantidade As NORRARA.Visual.ItemText
            Select Case coluna
                Case 3
                    codigo = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    quantidade = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    ' The lookup fills the code into column 0 and the quantity into column 2; when
                    ' it returns False the grid's edit is cancelled through the ByRef flag.
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643613), New NORRARA.Visual.ItemText() {codigo, quantidade}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        ItensGrid.TextMatrix(linha, 0) = codigo.Text
                        ItensGrid.TextMatrix(linha, 2) = quantidade.Text
                    Else
                        cancelar = True
                    End If
                    codigo = Nothing
                    quantidade = Nothing
            End Select
        End If
    End Sub

    Private Sub ItensGrid_Change(ByVal linha As Integer, ByVal coluna As Integer, ByVal alterado As Boolean) Handles ItensGrid.Change
        Dim rs As NORRARA.Dados.Recordset = Nothing
        ' A row and column of -1 together mean a change not tied to one cell, and only the totals
        ' are recomputed.
        If linha = -1 And coluna = -1 Then
            UpdateTotals()
        End If
        If linha >= 0 Then
            Select Case coluna
                ' Changing the code or the quantity looks that pair up, then fills columns 5 and 6
                ' and sets column 4 to the served amount; a failed lookup clears all three.
                Case 0, 2
                    Dim sql As String = StringResources.GetCachedString(1276506502) & SqlText(UCase(Trim(ItensGrid.TextMatrix(linha, 0)))) & StringResources.GetCachedString(1276870915) & NORRARA.Numeros.ValExStr(ItensGrid.TextMatrix(linha, 2), True)
                    If AppSession.GetDatabase().TBExecutaSql(sql, rs, String.Empty, True, String.Empty, False) > 0 Then
                        ItensGrid.TextMatrix(linha, 5) = CStr(NumerosLateCall((rs.Value(StringResources.GetCachedString(1276651479)))))
                        ' Column 6 is filled through a late-bound call to a shared member of
                        ' NORRARA.Formatacao with the day-month-year format.
                        ItensGrid.TextMatrix(linha, 6) = CStr(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {rs.Value(StringResources.GetCachedString(1276867942)), NORRARA.Formatacao.FormatoDatas.DiaMesAno}, Nothing, Nothing, Nothing))
                        ItensGrid.TextMatrix(linha, 4) = CStr(ValorAtendido(NORRARA.Numeros.ValExStr(ItensGrid.TextMatrix(linha, 2), True), UCase(Trim(ItensGrid.TextMatrix(linha, 0)))))
                    Else
                        ItensGrid.TextMatrix(linha, 5) = String.Empty
                        ItensGrid.TextMatrix(linha, 6) = String.Empty
                        ItensGrid.TextMatrix(linha, 4) = String.Empty
                    End If
                    rs = Nothing
                    ' Totals are recomputed because column 4 may have changed.
                    UpdateTotals()
                Case 4
                    UpdateTotals()
            End Select
        End If
    End Sub

    Private Sub ItensGrid_MenuClick(ByVal linha As Integer, ByVal coluna As Integer, ByVal menu As String) Handles ItensGrid.MenuClick
        Dim opcao As String = LCase(Trim(menu))
        ' The menu text is lower-cased and trimmed before it is compared, so a key only matches
        ' when its cached text is already lower case.
        If opcao = StringResources.GetCachedString(1277126930) Then
            ' The linked form is opened even for a negative row or column, but its boxes are
            ' filled and loaded only when both are zero or more.
            If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vnp, False, False, True, True, StringResources.GetCachedString(1276643613), DialogMode.None, System.Windows.Forms.DialogResult.None) AndAlso (linha >= 0 And coluna >= 0) Then
                AppHost.AppSession.vnp.GetProductCodeBox().Text = ItensGrid.TextMatrix(linha, 0)
                AppHost.AppSession.vnp.MainCodeBox.Text = ItensGrid.TextMatrix(linha, 2)
                AppHost.AppSession.vnp.LoadRecord()
            End If
        ElseIf opcao = StringResources.GetCachedString(1276507615) Then
            ' The other menu entry sets the amount to the current grid total.
            UpdatePedidoFromTotal()
        End If
    End Sub

    Private Sub UpdatePedidoFromTotal()
        ' Sets PedidoBox to the total kept in LabelTotal.Tag; PedidoBox_TextChanged then
        ' recomputes the balance, which becomes 0.
        PedidoBox.Text = ReportHelper.FormatTwoDecimals(CStr(NumerosLateCall(LabelTotal.Tag)), String.Empty)
    End Sub

    Public Sub AddItemRow(ByVal quantidade As String, ByVal codigo As String, ByVal valor As Double)
        ' Lets outside code add a line; the new row index is converted to Short.
        Dim linha As Short = CShort(ItensGrid.AddRow())
        ItensGrid.TextMatrix(linha, 0) = codigo
        ItensGrid.TextMatrix(linha, 2) = quantidade
        ItensGrid.TextMatrix(linha, 4) = CStr(valor)
        ' Totals are computed first so that UpdatePedidoFromTotal reads the new total; rows of 40
        ' and 20 leave PedidoBox at 60 and the balance at 0.
        UpdateTotals()
        UpdatePedidoFromTotal()
    End Sub

    Private Function ValorAtendido(ByVal quantidade As String, ByVal codigo As String) As Double
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim valor As Double
        ' The stored amount is read only when the saved header status is 1; this checks the
        ' database, not the combo, so an unsaved status change has no effect here.
        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276703186), StringResources.GetCachedString(1276823411) & CStr(Val(CodigoAlvoBox.Text)) & StringResources.GetCachedString(1276505081) & SqlText(NumeroBox.Text) & StringResources.GetCachedString(1276505036) & SqlText(SerieBox.Text) & StringResources.GetCachedString(1276507514) & CStr(Val(CodigoDocBox.Text)), False)) = 1 Then
            Dim sql As String = StringResources.GetCachedString(1276506564) & CStr(Val(CodigoAlvoBox.Text)) & StringResources.GetCachedString(1276505081) & SqlText(UCase(Trim(NumeroBox.Text))) & StringResources.GetCachedString(1276504870) & CStr(Val(CodigoDocBox.Text)) & StringResources.GetCachedString(1276507167) & SqlText(UCase(Trim(SerieBox.Text))) & StringResources.GetCachedString(1276507248) & NORRARA.Numeros.ValExStr(quantidade, True) & StringResources.GetCachedString(1276871736) & SqlText(UCase(Trim(codigo))) & StringResources.GetCachedString(1276645067) & CStr(Val(ContaBox.Text))
            If AppSession.GetDatabase().TBExecutaSql(sql, rs, String.Empty, True, String.Empty, False) > 0 Then
                ' Reads the amount stored on the item row with the same key that SaveRecord
                ' writes, so a row saved before is counted.
                valor = CDbl(NumerosLateCall((rs.Value(StringResources.GetCachedString(1276867912)))))
            Else
                valor = 0
            End If
        End If
        rs = Nothing
        ' The value from BillingCalculator is added to the stored amount, or to 0 when none was
        ' read; for 30 stored and 45 returned the result is 75.
        valor = BillingCalculator.LookupNumericValue(Trim(quantidade), UCase(Trim(codigo)), CInt(Val(ContaBox.Text)), True) + valor
        Return valor
    End Function

End Class
