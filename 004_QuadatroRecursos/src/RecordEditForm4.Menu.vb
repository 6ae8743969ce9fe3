' Implements part of a record-editing form: a per-row quantity check on the `msg` grid, a popup
' menu whose entries depend on session settings and database lookups, and two grid actions.
' `ShowContextMenu` builds the popup, shows it, lowercases the chosen key and dispatches it. It
' can call `ImportSelectedItems`, `ExportSummaryReport`, `PickAndImportItems` or `ApplySelection`,
' or open `RecordForm8` or `SelectionForm` with a number parsed from a submenu key. `ValidateRow`
' compares a typed quantity with a stored or computed one and can paint the cell. All of these
' read the same form state: the `msg` grid, the location code in `txtCodLocal`, the customer code
' in `txtCodCliente`, and the `IsLoaded` flag.
Imports System.Text
Imports NORRARA.Numeros
Imports NORRARA.Visual
Imports NORRARA.Visual.Telas
Imports NORRARA.Dados
Imports NORRARA.Visual.Forms

Partial Public NotInheritable Class RecordEditForm4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the row passes and False when a reference quantity exceeds the typed one;
    ''' column 7 is checked when `ColQtd` is set, otherwise column 6, and `PintarCelula` decides
    ''' whether the cell colour is updated.
    ''' </summary>
    Private Function ValidateRow(ByVal Linha As Integer, ByVal ColQtd As Boolean, ByVal PintarCelula As Boolean, ByVal RetornarNegativo As Boolean) As Boolean

        ' When this session setting is not 1, the check is off: the row always passes and no cell
        ' is repainted.
        If (Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276129219))) <> 1) Then
            Return True
        End If
        Dim Coluna As Integer
        If ColQtd Then
            Coluna = 7
        Else
            Coluna = 6
        End If

        Dim CodigoItem As String
        CodigoItem = msg.TextMatrix(Linha, 0)

        Dim MaiorQtd As Boolean = False
        ' A typed quantity of zero or less skips the comparison, so `MaiorQtd` stays False and the
        ' row passes (with a painted cell reset to the window colour).
        Dim QuantidadeDigitada As Double = ValEx(msg.TextMatrix(Linha, Coluna), CType(0, TiposNumerosValEx))

        If (QuantidadeDigitada > 0) Then

            'Calcula a quantidade formatada.
            Dim QProd As String = CodigoItem
            Dim Embalagens As Integer = CInt(Val(txtCodCliente.Text))
            Dim ExpDecUnidades As Boolean = EnableCheck.Checked
            Dim QuantidadeComplemento As Double
            Dim complemento As String = ItemData(cmbCpl, -1)
            ' The complement quantity is derived from the item code, the number in the customer
            ' box, the checkbox state and the complement combo's item data.
            QuantidadeComplemento = CDbl(AccountingRules.GetPriceValue(QProd, Embalagens, ExpDecUnidades, CInt(Val(complemento)), ResolveTypeLabel()))

            Dim QuantidadeExistente As Double = 0

            ' The stored quantity is only looked up when `RetornarNegativo` is set; otherwise it
            ' stays 0 and only the complement quantity takes part in the comparison.
            If (RetornarNegativo = True) Then

                ' The lookup key combines the location code, the row's 1-based position (`Linha +
                ' 1`) and the item code, with single quotes doubled so the code can sit inside a
                ' SQL string literal; `ColQtd` picks which field is read.
                QuantidadeExistente = ValEx(AppSession.GetDatabase().TBLerCampoTabela(If(ColQtd, StringResources.GetCachedString(1276854141), StringResources.GetCachedString(1276129247)), _
                                                   StringResources.GetCachedString(1276124438), StringResources.GetCachedString(1276823411) & Val(txtCodLocal.Text) & StringResources.GetCachedString(1276989803) & CStr(Linha + 1) & StringResources.GetCachedString(1276857679) & Replace(CodigoItem, "'", "''") & StringResources.GetCachedString(1276645316), False), CType(0, TiposNumerosValEx))

            End If

            ' A positive stored quantity takes precedence over the complement quantity. Example:
            ' stored 5, typed 3 gives True and the row fails; stored 0, complement 4, typed 6
            ' gives False and the row passes.
            MaiorQtd = ((QuantidadeExistente > 0 AndAlso QuantidadeExistente > QuantidadeDigitada) OrElse (QuantidadeExistente <= 0 AndAlso QuantidadeComplemento > 0 AndAlso QuantidadeComplemento > QuantidadeDigitada))

        End If

        If (PintarCelula = True) Then
            If (MaiorQtd = True) Then
                ' The colour is only assigned when it differs, so repeated validation of an
                ' unchanged row does not rewrite the cell.
                If (Not msg.CellBackColor(Linha, Coluna).Equals(Color.Yellow)) Then
                    msg.CellBackColor(Linha, Coluna) = Color.Yellow
                End If
            Else
                If (Not msg.CellBackColor(Linha, Coluna).Equals(SystemColors.Window)) Then
                    msg.CellBackColor(Linha, Coluna) = SystemColors.Window
                End If
            End If
        End If

        Return Not MaiorQtd

    End Function

    ''' <summary>
    ''' Shows the filter textbox only while it holds non-blank text; whitespace alone counts as
    ''' blank.
    ''' </summary>
    Private Sub UpdateButtonVisibility(ByVal Sender As Object, ByVal e As System.EventArgs)
        GetFilterTextBox.Visible = (Not Trim(GetFilterTextBox.Text).Equals(String.Empty))
    End Sub

    Private Sub EditSearchText(ByVal Sender As Object, ByVal e As System.EventArgs)

        FormStateHelpers.AppendLookupValue(GetObservationTextBox, False, True)

    End Sub

    ''' <summary>
    ''' Each `AddMenu` call passes a caption and a key. After the popup closes, the returned key is
    ''' trimmed, lowercased and matched below, so any key added here needs a matching case.
    ''' </summary>
    Private Sub ShowContextMenu(ByVal Sender As Object, ByVal e As System.EventArgs)

        Dim strEstoque As String = String.Empty

        ' The title suffix reflects the payment mode for the customer code; any mode other than
        ' the two listed leaves it empty.
        If AppSession.Session.FeatureFlags.UsesInstallments() Then

            Select Case InstallmentData.GetPaymentModeFor(CInt(Val(txtCodCliente.Text)))
                Case InstallmentData.PaymentMode.Cash
                    strEstoque = StringResources.GetCachedString(1276129072)
                Case InstallmentData.PaymentMode.Installment
                    strEstoque = StringResources.GetCachedString(1276129124)
            End Select

        End If

        Dim popup As PopUpMenu
        popup = New PopUpMenu
        popup.Title = StringResources.GetCachedString(1276121275) & strEstoque

        If AppSession.Session.Logger.IsActive() Then
            popup.AddMenu(StringResources.GetCachedString(1276129114), StringResources.GetCachedString(1276125942), False, False, True, True, Nothing)
        End If

        If AppSession.Session.FeatureFlags.UsesInstallments() Then

            popup.AddSep()

            ' The summary export entry is offered only for customers in cash mode.
            Select Case InstallmentData.GetPaymentModeFor(CInt(Val(txtCodCliente.Text)))
                Case InstallmentData.PaymentMode.Cash
                    popup.AddMenu(StringResources.GetCachedString(1276128391), StringResources.GetCachedString(1276128506), False, False, True, True, Nothing)
            End Select

        End If

        ' `Existe` gates everything from here on: the two import entries also need at least one
        ' grid row, and both submenus below are built only when the record exists.
        Dim Existe As Boolean = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276124616), StringResources.GetCachedString(1276823411) & Val(txtCodLocal.Text), True, StringResources.GetCachedString(1276682617))
        If (Existe = True) AndAlso (msg.Rows > 0) Then

            popup.AddSep()
            popup.AddMenu(StringResources.GetCachedString(1276121241), StringResources.GetCachedString(1276121331), False, False, True, True, Nothing)
            popup.AddMenu(StringResources.GetCachedString(1276121282), StringResources.GetCachedString(1276121130), False, False, True, True, Nothing)

        End If

        Dim RsApre As Recordset
        Dim SqlEx As String
        If (Existe = True) Then

            RsApre = Nothing
            ' This submenu is built only when the feature flag is on and this session setting
            ' equals 1.
            If AppSession.Session.FeatureFlags.IsEnabled(False, True) AndAlso Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276657206))) = 1 Then
                popup.AddSep()
                SqlEx = String.Empty
                ' A positive row count fills a submenu. Each entry's key is a fixed prefix
                ' followed by the number read from the row, while the parent entry uses the bare
                ' prefix. With no rows, a single entry mapped to `ImportSelectedItems` is added
                ' instead.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276128476) & Val(txtCodLocal.Text), RsApre, SqlEx, True, String.Empty, False) > 0 Then
                    Dim subCmds2 As New PopUpMenu
                    subCmds2.Title = StringResources.GetCachedString(1276128371)
                    Dim Apre As Integer
                    While (Not RsApre.EOF)
                        Apre = RsApre.ValueInteger(StringResources.GetCachedString(1276650624))
                        subCmds2.AddMenu(StringResources.GetCachedString(1276128337) & Apre, StringResources.GetCachedString(1276128693) & Apre, False, False, True, True, Nothing)
                        RsApre.MoveNext()
                    End While
                    popup.AddMenu(StringResources.GetCachedString(1276128654), StringResources.GetCachedString(1276128693), False, False, True, True, subCmds2)
                Else
                    popup.AddMenu(StringResources.GetCachedString(1276128758), StringResources.GetCachedString(1276128734), False, False, True, True, Nothing)
                End If
                ' The recordset variable is cleared so the next query below starts from `Nothing`.
                RsApre = Nothing
            End If

            popup.AddSep()
            SqlEx = String.Empty
            ' The same pattern is used for references: numbered keys under one prefix, or a
            ' fallback entry that dispatches to `ApplySelection`.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276128563) & Val(txtCodLocal.Text), RsApre, SqlEx, True, String.Empty, False) > 0 Then
                Dim subCmds As New PopUpMenu
                subCmds.Title = StringResources.GetCachedString(1276935757)
                Dim Ref As Integer
                While (Not RsApre.EOF)
                    Ref = RsApre.ValueInteger(StringResources.GetCachedString(1276650624))
                    subCmds.AddMenu(StringResources.GetCachedString(1276128633) & Ref, StringResources.GetCachedString(1276128593) & Ref, False, False, True, True, Nothing)
                    RsApre.MoveNext()
                End While
                popup.AddMenu(StringResources.GetCachedString(1276935757), StringResources.GetCachedString(1276128593), False, False, True, True, subCmds)
            Else
                popup.AddMenu(StringResources.GetCachedString(1276127908), StringResources.GetCachedString(1276127872), False, False, True, True, Nothing)
            End If
            RsApre = Nothing

        End If

        Dim Escolha As String = popup.ShowPopupMenu(GetCancelButton)
        ' The popup is released once its choice is read; an empty choice matches no case and does
        ' nothing.
        Dim Opcao As String = LCase(Trim(Escolha))
        popup = Nothing
        Select Case Opcao

            Case StringResources.GetCachedString(1276125942)
                ' The stored value is read as a number. When it matches this cached string, the
                ' prompt starts empty instead.
                Dim Valor As String = CStr(Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276653831), StringResources.GetCachedString(1276125942))))
                If Valor = StringResources.GetCachedString(1276648305) Then
                    Valor = String.Empty
                End If
                ' The prompt repeats until the value lies between 1 and 90 inclusive (0 or 91
                ' prompts again, 30 is accepted); cancelling `Digitar` leaves without saving.
                Do
                    If Not Digitar(StringResources.GetCachedString(1276127895), StringResources.GetCachedString(1276127944), Valor, 2, CType(1, TiposDados), False, String.Empty) Then
                        Exit Sub
                    End If
                Loop While Val(Valor) <= 0 OrElse Val(Valor) > 90
                AppSession.Session.FieldValues.WriteValue(StringResources.GetCachedString(1276653831), StringResources.GetCachedString(1276125942), CStr(Val(Valor)), True)

            Case StringResources.GetCachedString(1276128506)
                ExportSummaryReport()

            Case StringResources.GetCachedString(1276121331)
                PickAndImportItems(True)

            Case StringResources.GetCachedString(1276121130)
                PickAndImportItems(False)

            Case StringResources.GetCachedString(1276128734)
                ImportSelectedItems()

            Case StringResources.GetCachedString(1276127872)
                ApplySelection()

            ' Submenu keys are decoded by stripping their prefix and parsing the rest. The bare
            ' parent key parses to 0, so clicking the parent opens nothing.
            Case Else
                Dim dr As DialogResult
                If Opcao.StartsWith(StringResources.GetCachedString(1276128693)) Then
                    Dim Produto As Integer = CInt(Val(Opcao.Replace(StringResources.GetCachedString(1276128693), String.Empty)))
                    If Produto > 0 Then
                        dr = DialogResult.None
                        ' The number is written into the other form's box only when that form
                        ' could be shown or activated.
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm8, False, False, True, True, StringResources.GetCachedString(1276647273), DialogMode.Normal, dr) Then
                            My.Forms.RecordForm8.ProductBox.Text = CStr(Produto)
                        End If
                    End If
                ElseIf Opcao.StartsWith(StringResources.GetCachedString(1276128593)) Then
                    Dim Referencia As Integer = CInt(Val(Opcao.Replace(StringResources.GetCachedString(1276128593), String.Empty)))
                    If Referencia > 0 Then
                        dr = DialogResult.None
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), DialogMode.Normal, dr) Then
                            My.Forms.SelectionForm.GetReferenceTextBox.Text = CStr(Referencia)
                        End If
                    End If
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Copies the rows the user ticks in a selection dialog into a new record on `RecordForm8`,
    ''' together with this form's header fields, and then shows that form.
    ''' </summary>
    Private Sub ImportSelectedItems()

        Dim Selecao As frmSelecionar = Nothing
        Dim Linha As Integer
        Dim Tela As frmSelecionar

        Try
            If msg.Rows <= 0 Then
                Return
            End If
            If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276647189), StringResources.GetCachedString(1276644140), DialogMode.Normal, True, String.Empty, False) Then
                Return
            End If

            ' The refresh runs with `IsLoaded` set, and `CanSelect` is checked only after it, so
            ' the refresh can stop the import.
            IsLoaded = True
            RefreshRecords(btnAtualizar, New EventArgs())
            IsLoaded = False
            If Not CanSelect Then
                Return
            End If

            Selecao = New frmSelecionar
            Selecao.Hide()
            Dim Banco As BaseDadosX = AppSession.GetDatabase()
            Dim SqlOk As Boolean = Selecao.PassarSQL(Banco, StringResources.GetCachedString(1276128140) & Val(txtCodLocal.Text) & StringResources.GetCachedString(1276124954), False)
            ' Whatever database object `PassarSQL` leaves in `Banco` is stored back into the
            ' session.
            AppSession.SetDatabase(Banco)
            If Not SqlOk Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276127466), MsgBoxStyle.Exclamation, String.Empty)
                Selecao.Dispose()
                Selecao = Nothing
                Return
            End If

            Selecao.ConfiguraForm(StringResources.GetCachedString(1276127276), StringResources.GetCachedString(1276127334), False, True)
            ' Every row is pre-ticked before the dialog is shown; the user unticks what should not
            ' be copied.
            Selecao.cmdMarcarTodos_Click(Nothing, Nothing)
            Selecao.ShowDialog()
            If Not Selecao.Ok Then
                Selecao.Dispose()
                Selecao = Nothing
                Return
            End If

            ' The form is disabled and a wait cursor shown for the copy; the `Finally` block
            ' restores both and clears `IsLoaded`, even after an error.
            Me.Enabled = False
            NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
            Tela = Selecao

            ' `RecordForm8` is reset to a new record dated today before this form's customer,
            ' description, search and notes text is copied in.
            My.Forms.RecordForm8.Initialize(False)
            My.Forms.RecordForm8.OnNewClicked(Nothing, New EventArgs())
            My.Forms.RecordForm8.DatePicker.Value = Today
            My.Forms.RecordForm8.ClientBox.Text = txtCodCliente.Text
            My.Forms.RecordForm8.ClientNameBox.Text = txtNomeCliente.Text
            My.Forms.RecordForm8.ObservationBox.Text = DescriptionTextBox.Text
            My.Forms.RecordForm8.GetSearchBox.Text = txtPesquisa.Text
            My.Forms.RecordForm8.NotesBox.Text = txtObservacoes.Text

            For Linha = 0 To Tela.TotalLinhas - 1
                If Tela.LinhaMarcada(Linha) Then
                    ' Columns 2–4 pass as text, columns 5 and 6 as parsed numbers, then the
                    ' location code and column 1 as a `Short`. A value in column 1 above 32767
                    ' overflows `CShort` and ends in the `Catch` handler.
                    My.Forms.RecordForm8.AddGridRow(Tela.DadosSelecao(Linha, 2), Tela.DadosSelecao(Linha, 3), Tela.DadosSelecao(Linha, 4), ValEx(Tela.DadosSelecao(Linha, 5), CType(0, TiposNumerosValEx)), ValEx(Tela.DadosSelecao(Linha, 6), CType(0, TiposNumerosValEx)), CInt(Val(txtCodLocal.Text)), CShort(ValEx(Tela.DadosSelecao(Linha, 1), CType(0, TiposNumerosValEx))))
                End If
            Next

            ' Clearing `Selecao` after disposing it keeps the `Finally` block from disposing it a
            ' second time.
            Selecao.Dispose()
            Selecao = Nothing
            My.Forms.RecordForm8.RecalculateTotal()
            My.Forms.RecordForm8.MainTabs.SelectedIndex = 0

            Dim dr As DialogResult = DialogResult.None
            If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm8, False, False, True, True, String.Empty, DialogMode.Normal, dr) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276127736), MsgBoxStyle.Information, String.Empty)
            End If
            Tela = Nothing

        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        Finally
            If Selecao IsNot Nothing Then Selecao.Dispose()
            Selecao = Nothing
            IsLoaded = False
            NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
            Me.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Collapses approved grid rows into aggregated rows. Each approved item's record field gives a
    ''' key and a factor, and the quantity in column 5 times that factor is summed per key. Rows
    ''' whose code equals a key are then replaced by one row per key. Rows that cannot be mapped are
    ''' listed in a text file.
    ''' </summary>
    Private Sub ExportSummaryReport()

        Dim Linha As Integer
        Dim Totais As Dictionary(Of String, Decimal)
        Dim Erros As StringBuilder
        Dim Codigo As String
        Dim Campo As String
        Dim Chave As String
        Dim NovaLinha As Integer
        Dim Fator As Double
        Dim Arquivo As String
        Dim Quantidade As Decimal

        ' Runs only in installment mode, and only after the user confirms a question whose default
        ' button is the second one.
        If AppSession.Session.FeatureFlags.UsesInstallments() AndAlso NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276127592), MsgBoxStyle.DefaultButton2, String.Empty) Then

            Totais = New Dictionary(Of String, Decimal)
            Erros = New StringBuilder

            For Linha = 0 To msg.Rows - 1
                Codigo = msg.TextMatrix(Linha, 0)
                If InstallmentData.GetApprovalStatus(Codigo) = InstallmentData.ApprovalStatus.Approved Then
                    Campo = InstallmentData.ReadRecordField(Codigo)
                    If Campo = String.Empty Then
                        Erros.AppendLine(StringResources.GetCachedString(1276130952) & Codigo & StringResources.GetCachedString(1276130974) & CStr(Linha + 1) & StringResources.GetCachedString(1276131053))
                    Else
                        Fator = 0
                        ' `Fator` is reset before the call so a value from the previous row cannot
                        ' carry over when the parse does not set it.
                        Chave = InstallmentData.ReadCodeAndAmount(Campo, Fator)
                        If Chave = String.Empty Then
                            Erros.AppendLine(StringResources.GetCachedString(1276130952) & Codigo & StringResources.GetCachedString(1276130974) & CStr(Linha + 1) & StringResources.GetCachedString(1276130835) & Campo & StringResources.GetCachedString(1276130893))
                        ElseIf Fator <= 0 Then
                            Erros.AppendLine(StringResources.GetCachedString(1276130952) & Codigo & StringResources.GetCachedString(1276130974) & CStr(Linha + 1) & StringResources.GetCachedString(1276130835) & Campo & StringResources.GetCachedString(1276131209))
                        Else
                            Quantidade = CDec(ValEx(msg.TextMatrix(Linha, 5), CType(0, TiposNumerosValEx)))
                            If Not Totais.ContainsKey(Chave) Then
                                Totais.Add(Chave, Decimal.Zero)
                            End If
                            ' Example: two approved rows mapping to key K, with quantities 2 and 3
                            ' and factors 10 and 2, give K a total of 2×10 + 3×2 = 26.
                            Totais(Chave) = CDec(Totais(Chave) + Quantidade * Fator)
                        End If
                    End If
                End If
            Next

            If Totais.Count > 0 Then
                For Each Item As KeyValuePair(Of String, Decimal) In Totais
                    ' Only rows whose code equals a key are removed, compared case-insensitively.
                    ' The loop runs backwards so removing a row does not shift rows it has yet to
                    ' visit.
                    For NovaLinha = msg.Rows - 1 To 0 Step -1
                        If LCase(msg.TextMatrix(NovaLinha, 0)) = LCase(Item.Key) Then
                            msg.RemoveRow(NovaLinha)
                        End If
                    Next
                Next
                For Each Item As KeyValuePair(Of String, Decimal) In Totais
                    NovaLinha = msg.AddRow()
                    msg.TextMatrix(NovaLinha, 0) = Item.Key
                    ' The new row is filled from its code first, then the summed quantity is
                    ' written to column 5, and its percent is recalculated after that.
                    UpdateRowFromDatabase(NovaLinha, 0, False)
                    msg.TextMatrix(NovaLinha, 5) = CStr(Item.Value)
                    RecalculatePercent(NovaLinha)
                Next
                RecalculateTotals()
            End If
            Totais = Nothing

            ' Errors are written to a new temporary text file, which is then opened; without
            ' errors an information message is shown, even when no totals were produced.
            If Erros.Length > 0 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276131266), MsgBoxStyle.Exclamation, String.Empty)
                Arquivo = NORRARA.Arquivos.RetornaNovoArquivoTemp(StringResources.GetCachedString(1276874488), StringResources.GetCachedString(1276131142), False, String.Empty)
                If NORRARA.Arquivos.GravarArquivoTexto(Arquivo, Erros.ToString(), False, True, Nothing, String.Empty) Then
                    NORRARA.Geral.ExecutarCMD(Arquivo, String.Empty, False, True)
                End If
            Else
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276131149), MsgBoxStyle.Information, String.Empty)
            End If
            Erros = Nothing

        End If

    End Sub

End Class
