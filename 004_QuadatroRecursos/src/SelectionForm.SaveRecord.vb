' Validates an order form in a fixed sequence and then stores it. The sequence checks the header
' fields, the linked customer, company, contact and attendant records, each grid row, and the
' price and authorization rules. Any failed check shows a message, moves focus (often to a tab and
' a grid cell) and leaves through Exit Sub with IsConfirmed still False. If all checks pass, the
' form is disabled and the header record is written first, then the address and optional history
' text. The stored row records are then cleared and every grid line is written again. The closing
' calls re-enable the form and set IsConfirmed True. Locals such as needsAuthorization,
' isAuthorized and historyText are carried from the validation stages into the login prompts and
' the history write.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual

Partial Public NotInheritable Class SelectionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recebe as informações dos Forms e armazena no Banco de Dados
    ''' </summary>
    ''' <OBS>Feito o controle de Auto Salvamento</OBS>
    Public Sub SaveRecord(ByVal forceDefaults As Boolean, ByVal autoSave As Boolean, _
                          ByVal showProgress As Boolean, ByVal skipHistoryCheck As Boolean)
        'Verifica se chegou pela Tabela Directory ou pela rotina de Auto-Save
        If autoSave OrElse AccessControl.CheckAccess(StringResources.GetCachedString(1276647189), StringResources.GetCachedString(1276644140), DialogMode.Diretorio, True, String.Empty, False) Then
            'Atualiza a Variavel que valida se a tela foi salva ou ficou alguma pendencia

            IsConfirmed = False

            ' ValidateRequiredFields receives parallel arrays of labels and text boxes, and only
            ' the reference text box is passed here. A False result ends the routine before
            ' anything is read from the database, so IsConfirmed stays False, as it was just set.
            If Not FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276823421)}, New NORRARA.Visual.TextBox() {GetReferenceTextBox}, True) Then Exit Sub

            'Verificar Cabeçalho
            With GetReferenceTextBox
                ' Val reads only the leading numeric part of the text, so blank or "abc" gives 0
                ' and "12x" gives 12. A reference that is not a positive number is refused here
                ' because every later lookup and write uses Val of this box as its key.
                If Val(.Text) <= 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation)
                    Forms.Foco(GetReferenceTextBox)
                    Exit Sub
                End If
            End With

            ' An empty grid (Rows = 0) stops the save. Without this check the row loops further
            ' down would run zero times and the header would be stored with no rows.
            If GetResultsGrid.Rows <= 0 Then
                Geral.MsgBox(StringResources.GetCachedString(1276142384), MsgBoxStyle.Exclamation)
                Forms.Foco(GetResultsGrid)
                Exit Sub
            End If

            ' The duplicate check runs only when the trimmed name is neither blank nor the cached
            ' placeholder text. The filter joins the name, with single quotes doubled so an
            ' apostrophe cannot break the quoted value, the numeric complement value and the
            ' numeric reference. Because it uses And rather than AndAlso, both comparisons are
            ' always evaluated, which has no side effect here.
            If Trim(GetNameTextBox.Text) <> String.Empty And Trim(GetNameTextBox.Text) <> StringResources.GetCachedString(1276648305) Then
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276936124), _
                                                             StringResources.GetCachedString(1276119913) + GetNameTextBox.Text.Replace("'", "''") + StringResources.GetCachedString(1276645067) +
                                                             Val(GetComplementTextBox.Text).ToString + StringResources.GetCachedString(1276119873) +
                                                             Val(GetReferenceTextBox.Text).ToString, True, StringResources.GetCachedString(1276682617)) Then
                    ' A matching record only asks for confirmation. A No answer cancels, and a Yes
                    ' answer lets validation go on, so a duplicate can be saved once the user
                    ' accepts it.
                    If Not Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276142446)) Then Exit Sub
                End If
            End If

            'Validação De Datas
            With GetExpectedDatePicker
                ' The test is strictly less-than, so an expected date equal to the end date
                ' passes. An expected date one day before the end date is rejected, and focus goes
                ' to the expected-date picker.
                If .Value < GetEndDatePicker.Value Then
                    Geral.MsgBox(StringResources.GetCachedString(1276119248), MsgBoxStyle.Exclamation)
                    Forms.Foco(GetExpectedDatePicker)
                    Exit Sub
                End If
            End With

            'Verificar Cliente Contido Lista
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940),
                                                             StringResources.GetCachedString(1276644309) + Val(GetComplementTextBox.Text).ToString, True, StringResources.GetCachedString(1276682617)) Then
                ' Reached when the customer lookup keyed by Val of the complement box finds
                ' nothing. Since Val turns blank input into 0, an empty box is looked up with key
                ' 0 rather than being skipped.
                Geral.MsgBox(StringResources.GetCachedString(1276825518), MsgBoxStyle.Exclamation)
                Forms.Foco(GetComplementTextBox)
                Exit Sub
            End If

            ' No message is shown on this failure path, only focus moves to the city box. Any text
            ' the user sees has to come from ValidateRecordStatus, which also receives the cached
            ' label as its last argument.
            If Not AccountingRules.ValidateRecordStatus(CInt(Val(GetCityTextBox.Text)), False, True, TriState.UseDefault, StringResources.GetCachedString(1276825204)) Then
                Forms.Foco(GetCityTextBox)
                Exit Sub
            End If

            'Analisa se existe o atendente

            Dim attendantKey As String = Forms.ItemData(GetFilterComboBox)

            ' attendantId stays 0 when ItemData is blank or non-numeric. A 0 skips the existence
            ' check below and is written as "0" into the header record later.
            Dim attendantId As Integer = 0

            ' ItemData is read once into attendantKey for this test and read again for the
            ' conversion. Both reads return the same value because nothing in between changes the
            ' combo's selection.
            If Val(attendantKey) <> 0 Then
                'Cria Variavel Dim para verificar se tem usuário
                'Le a informação dessa variavel e grava na tabela
                attendantId = CInt(Val(Forms.ItemData(GetFilterComboBox)))
            End If

            ' Only a nonzero attendant is checked against its table. The message places the
            ' numeric id between two cached fragments so the user sees which id was not found.
            If attendantId <> 0 Then
                'Checa existencia do Atendente selecionado
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276684334),
                                                                 StringResources.GetCachedString(1276823411) + attendantId.ToString, True, StringResources.GetCachedString(1276682617)) Then
                    ' Focus returns to the filter combo, the same control whose ItemData supplied
                    ' the missing id.
                    Geral.MsgBox(StringResources.GetCachedString(1277114157) + attendantId.ToString() + StringResources.GetCachedString(1277114126), MsgBoxStyle.Exclamation)
                    Forms.Foco(GetFilterComboBox)
                    Exit Sub
                End If
            End If

            'Analisar Número de Série

            If Val(SecondEditedTextBox.Text) Then
                ' The enclosing If converts the Double from Val to Boolean. Any nonzero value
                ' counts as True, including negatives or fractions such as 0.5, and triggers this
                ' lookup. A value of 0, including a blank box, skips the whole block.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698553),
                                                                 StringResources.GetCachedString(1276644309) + Val(SecondEditedTextBox.Text).ToString, True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1277112829), MsgBoxStyle.Exclamation)
                    Forms.Foco(SecondEditedTextBox)
                    Exit Sub
                Else
                    ' CheckUserPermissions receives six Booleans, each True when Val of the
                    ' combo's text equals 3, 4, 5, 6, 7 or 8 in that order, so at most one of them
                    ' is True. For example, text "5" makes only the third argument True, and a
                    ' value outside 3 to 8 passes all six as False. The combo's displayed text is
                    ' used here, not its ItemData.
                    If Not _
                        AccountingRules.CheckUserPermissions(CInt(Val(SecondEditedTextBox.Text)), Val(GetFilterComboBox.Text) = 3,
                                                             Val(GetFilterComboBox.Text) = 4, Val(GetFilterComboBox.Text) = 5,
                                                             Val(GetFilterComboBox.Text) = 6, Val(GetFilterComboBox.Text) = 7,
                                                             Val(GetFilterComboBox.Text) = 8, True) Then
                        ' Like the other AccountingRules checks, this path shows no message of its
                        ' own before moving focus and leaving.
                        Forms.Foco(GetFilterComboBox)
                        Exit Sub
                    End If
                End If
            End If

            ' The kind arguments are fixed to ModalityKind.Nenhum and OutputKind.OrdemServico. On
            ' failure, the tab at index 1 is selected only when that page is visible, and then
            ' focus moves to the district box.
            If Not AccountingRules.ValidateRecordWithKind(CInt(Val(GetDistrictTextBox.Text)), False, True, TriState.UseDefault, StringResources.GetCachedString(1277115851),
                                                          FiscalTextWriter.ModalityKind.Nenhum, OutputKind.OrdemServico) Then
                'Seleciona o Tab Serviço
                If MainTabControl.TabPages(1).Visible Then MainTabControl.SelectedIndex = 1

                Forms.Foco(GetDistrictTextBox)
                Exit Sub
            End If

            'Validação do Contato
            If Val(GetRemarksTextBox.Text) > 0 AndAlso AppSession.Session.FeatureFlags.IsContactControlEnabled(False, True) Then
                'Verifica Tabela de Contatos
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277083632),
                                                                 StringResources.GetCachedString(1276823411) + Val(GetRemarksTextBox.Text).ToString, True, StringResources.GetCachedString(1276682617)) Then
                    ' The contact checks run only when the contact value is positive and
                    ' IsContactControlEnabled(False, True) returns True. AndAlso means the feature
                    ' flag is never queried when the value is 0 or blank. The contact must first
                    ' exist in its table.
                    Geral.MsgBox(StringResources.GetCachedString(1276141801), MsgBoxStyle.Exclamation)
                    Forms.Foco(GetRemarksTextBox)
                    Exit Sub
                End If

                'Verificar Contato é do Cliente
                If Val(GetComplementTextBox.Text) <> Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1277083632),
                                                                                                   StringResources.GetCachedString(1276823411) +
                                                                                                   Val(GetRemarksTextBox.Text).ToString, False)) Then
                    ' The contact's customer field is read with TBLerCampoTabela and compared
                    ' numerically with the complement box, so "007" and "7" count as equal. A
                    ' blank field reads as 0 and fails unless the box also holds 0.
                    Geral.MsgBox(StringResources.GetCachedString(1276141615), MsgBoxStyle.Exclamation)
                    Forms.Foco(GetCompanyTextBox)
                    Exit Sub
                End If

                If Val(GetCompanyTextBox.Text) <> Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1277083632),
                                                                                                StringResources.GetCachedString(1276823411) +
                                                                                                Val(GetRemarksTextBox.Text).ToString, False)) Then
                    ' A second field of the same contact record must equal the company box. The
                    ' contact is accepted only when both the customer field and this field match.
                    Geral.MsgBox(StringResources.GetCachedString(1276141676), MsgBoxStyle.Exclamation)
                    Forms.Foco(GetCompanyTextBox)
                    Exit Sub
                End If
            End If

            ' The company status is validated by number. As with the city check, failure only
            ' moves focus, with no message from this routine.
            If Not AccountingRules.ValidateRecordStatusByTable(CInt(Val(GetCompanyTextBox.Text)), False, True, TriState.UseDefault, StringResources.GetCachedString(1276908546)) Then
                Forms.Foco(GetCompanyTextBox)
                Exit Sub
            End If

            ' companyId comes from the stored header when the reference already exists, and
            ' otherwise from the company box. For example, if the stored header holds company 4
            ' and the box shows 5, companyId becomes 4, and the unlocked branch below rejects the
            ' difference.
            Dim companyId As Integer = 0

            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276936124),
                                                         StringResources.GetCachedString(1276823411) + Val(GetReferenceTextBox.Text).ToString, True, StringResources.GetCachedString(1276682617)) Then
                ' The stored field is read as text and passed through Val and CInt, so a blank
                ' field gives 0.
                companyId =
                    CInt(Val(
                        AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) + Val(GetReferenceTextBox.Text).ToString, False)))
            Else
                companyId = CInt(Val(GetCompanyTextBox.Text))
            End If

            'Valida Empresa
            Dim rights As ValidationFlags = AccessControl.GetRecordRights(companyId)

            ' The rights come from GetRecordRights for the derived companyId. When HasWarnings is
            ' False, the tab at index 2 is shown and AccessControl.ShowInfo is used instead of
            ' Geral.MsgBox before the routine exits.
            If Not rights.HasWarnings Then
                MainTabControl.SelectedIndex = 2

                AccessControl.ShowInfo(StringResources.GetCachedString(1276142007))
                Forms.Foco(GetCompanyTextBox)
                Exit Sub
            End If

            ' The two company-consistency checks run only when IsLocked is False. When IsLocked is
            ' True, both are skipped, and a company box that differs from the stored header is
            ' accepted.
            If Not rights.IsLocked Then
                ' This compares the header's stored company (or the box itself for a new
                ' reference) with the box. For a new reference companyId was taken from the box,
                ' so this check can only fail for an existing header.
                If companyId <> Val(GetCompanyTextBox.Text) Then
                    MainTabControl.SelectedIndex = 2

                    AccessControl.ShowInfo(StringResources.GetCachedString(1276142019))
                    Forms.Foco(GetCompanyTextBox)
                    Exit Sub
                End If

                ' The customer's company field, read from the customer table keyed by the
                ' complement value, must equal the company box. A blank field reads as 0 and fails
                ' unless the box is also 0.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276671940),
                                                                 StringResources.GetCachedString(1276644309) + Val(GetComplementTextBox.Text).ToString, False)) <>
                    Val(GetCompanyTextBox.Text) Then
                    MainTabControl.SelectedIndex = 2

                    AccessControl.ShowInfo(StringResources.GetCachedString(1276141835))
                    Forms.Foco(GetCompanyTextBox)
                    Exit Sub
                End If
            End If

            'Verifica se o Horimetro é > 100
            If Numeros.ValEx(TwelfthEditedTextBox.Text) > 100 Then
                ' ValEx is compared strictly greater than 100, so exactly 100 passes and 100.01 is
                ' rejected. The tab at index 4 is selected before focus moves to the value box.
                Geral.MsgBox(StringResources.GetCachedString(1276145330), MsgBoxStyle.Exclamation)
                MainTabControl.SelectedIndex = 4
                Forms.Foco(TwelfthEditedTextBox)
                Exit Sub
            End If

            'Ela será ativada quando que tiver que esperar Peça Chegar
            If AccountingRules.IsFeatureEnabled2() Then
                ' flag becomes True at the first row whose column 0 code satisfies IsActiveRecord.
                ' Exit For stops the loop there, so later rows are not queried.
                Dim flag As Boolean = False
                For i As Integer = 0 To GetResultsGrid.Rows - 1
                    If AccountingRules.IsActiveRecord(GetResultsGrid.TextMatrix(i, 0)) Then
                        flag = True
                        Exit For
                    End If
                Next

                If flag Then
                    ' Once such a row exists, the notice number must be positive, must exist in
                    ' its table, and its stored field must not read 1. Each failure leaves with
                    ' focus on the notice box.
                    If Val(GetNoticeTextBox.Text) <= 0 Then
                        Geral.MsgBox(StringResources.GetCachedString(1276145360), MsgBoxStyle.Exclamation)
                        Forms.Foco(GetNoticeTextBox)
                        Exit Sub
                    End If

                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646155),
                                                                     StringResources.GetCachedString(1277005263) + Val(GetNoticeTextBox.Text).ToString, True, StringResources.GetCachedString(1276682617)) Then
                        Geral.MsgBox(StringResources.GetCachedString(1277016820),
                                     MsgBoxStyle.Exclamation)
                        Forms.Foco(GetNoticeTextBox)
                        Exit Sub
                    End If

                    ' Only a stored value of exactly 1 rejects the save. Any other value,
                    ' including a blank field that Val turns into 0, passes.
                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277016626),
                                                                     StringResources.GetCachedString(1276646155),
                                                                     StringResources.GetCachedString(1277005263) +
                                                                     Val(GetNoticeTextBox.Text).ToString, False)) = 1 Then
                        Geral.MsgBox(StringResources.GetCachedString(1277016636), MsgBoxStyle.Exclamation)
                        Forms.Foco(GetNoticeTextBox)
                        Exit Sub
                    End If
                End If
            End If

            ' needsAuthorization is set by the price and quantity checks in the row loop and never
            ' stops the loop itself; it only triggers a login request later. paymentMode remains
            ' unset unless warranty control is on.
            Dim needsAuthorization As Boolean = False
            ' Assigning Nothing to an enum variable stores its zero value. The later paymentMode
            ' <> Nothing test is therefore a comparison against 0.
            Dim paymentMode As InstallmentData.PaymentMode = Nothing
            ' hasWarrantyItem and hasHistoryItem are filled only for rows handled outside the
            ' Interno branch. They are checked together after the loop.
            Dim hasWarrantyItem As Boolean = False
            Dim hasHistoryItem As Boolean = False

            If AppSession.Session.FeatureFlags.IsWarrantyControlEnabled() Then
                ' The payment mode is looked up for the customer number in the complement box. It
                ' decides which of the configured limit and count rules applies below.
                paymentMode = InstallmentData.GetPaymentModeFor(CInt(Val(GetComplementTextBox.Text)))

                Dim configuredLimit As Integer = InstallmentData.GetConfiguredLimit()

                With GetFilterComboBox
                    ' With a positive configured limit and mode Externo, the numeric text of the
                    ' filter combo must equal the limit. For example, a limit of 5 and combo text
                    ' "3" produce a message built around 5 and stop the save. A limit of 0 or less
                    ' imposes nothing.
                    If configuredLimit > 0 Then
                        If paymentMode = InstallmentData.PaymentMode.Externo Then
                            If CInt(Val(.Text)) <> configuredLimit Then
                                Geral.MsgBox(StringResources.GetCachedString(1276123290) + configuredLimit.ToString() + StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation)
                                Forms.Foco(GetFilterComboBox)
                                Exit Sub
                            End If
                        End If
                    End If

                    Dim configuredCount As Integer = InstallmentData.GetConfiguredCount()

                    ' This is the same rule for the configured count in mode Interno. A positive
                    ' count must equal CInt(Val) of the combo text, otherwise the save stops with
                    ' the count shown in the message.
                    If configuredCount > 0 Then
                        If paymentMode = InstallmentData.PaymentMode.Interno Then
                            If CInt(Val(.Text)) <> configuredCount Then
                                Geral.MsgBox(StringResources.GetCachedString(1276123193) + configuredCount.ToString() + StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation)
                                Forms.Foco(GetFilterComboBox)
                                Exit Sub
                            End If
                        End If
                    End If
                End With
            End If

            'Verificação das informações
            For i As Integer = 0 To GetResultsGrid.Rows - 1
                ' Once needsAuthorization is True, the price checks are skipped for the remaining
                ' rows. ValidateRowPrice runs first with its second argument False, and again with
                ' it True only if the first call passed. Either failure marks authorization as
                ' needed without stopping the save.
                If Not needsAuthorization Then
                    If Not ValidateRowPrice(i, False, False, True) Then
                        needsAuthorization = True
                    ElseIf Not ValidateRowPrice(i, True, False, True) Then
                        needsAuthorization = True
                    End If
                End If

                If AppSession.Session.FeatureFlags.IsWarrantyControlEnabled() Then
                    ' A blank or zero column 27 is filled from the stored row record keyed by the
                    ' reference and the 1-based row number. For example, grid index 0 reads row 1.
                    ' A row not yet stored reads blank, so the column stays 0.
                    If Val(GetResultsGrid.TextMatrix(i, 27)) = 0 Then GetResultsGrid.SetValue(i, 27, Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276145274), StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) + Val(GetReferenceTextBox.Text).ToString + StringResources.GetCachedString(1276989803) + (i + 1).ToString, False)))

                    ' Column 24 decides which table validates a nonzero column 27: value 1 uses
                    ' one table and value 2 another. A failed lookup clears column 27 to an empty
                    ' string instead of stopping the save. Any other column 24 value leaves it
                    ' untouched.
                    If Val(GetResultsGrid.TextMatrix(i, 27)) <> 0 Then
                        If Val(GetResultsGrid.TextMatrix(i, 24)) = 1 Then
                            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) + Val(GetResultsGrid.TextMatrix(i, 27)).ToString, True, StringResources.GetCachedString(1276682617)) Then
                                GetResultsGrid.SetValue(i, 27, String.Empty)
                            End If
                        ElseIf Val(GetResultsGrid.TextMatrix(i, 24)) = 2 Then
                            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276768803), StringResources.GetCachedString(1276823411) + Val(GetResultsGrid.TextMatrix(i, 27)).ToString, True, StringResources.GetCachedString(1276682617)) Then
                                GetResultsGrid.SetValue(i, 27, String.Empty)
                            End If
                        End If
                    End If
                End If

                '****VALIDAR PECA****
                If GetResultsGrid.TextMatrix(i, 0) <> StringResources.GetCachedString(1277117186) And GetResultsGrid.TextMatrix(i, 0) <> StringResources.GetCachedString(1277117206) Then

                    ' Rows whose column 0 differs from both cached codes are validated as
                    ' catalogue items here. Rows equal to either code take the Else branch, which
                    ' requires a name in column 2 and a known code in column 4 instead.
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106),
                                                                     StringResources.GetCachedString(1276648071) + GetResultsGrid.TextMatrix(i, 0).Replace("'", "''") + StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                        ' The message always includes the 1-based row number and adds the code
                        ' between two fragments only when column 0 is non-empty. The grid's
                        ' current cell is then set to column 0 of that row before focus and tab 0
                        ' are applied.
                        Geral.MsgBox(StringResources.GetCachedString(1277117290) + (i + 1).ToString +
                                     If(GetResultsGrid.TextMatrix(i, 0) = String.Empty, String.Empty,
                                        StringResources.GetCachedString(1276641359) + GetResultsGrid.TextMatrix(i, 0) + StringResources.GetCachedString(1276644587)) +
                                     StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation)
                        GetResultsGrid.Row = i
                        GetResultsGrid.Col = 0
                        Forms.Foco(GetResultsGrid)
                        MainTabControl.SelectedIndex = 0
                        Exit Sub
                    Else
                        ' An item whose stored field reads 1 is refused, and the message names the
                        ' code and the row. This branch and the next one select the cell and focus
                        ' the grid without changing the tab.
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) + GetResultsGrid.TextMatrix(i, 0).Replace("'", "''") + StringResources.GetCachedString(1276645316), False)) = 1 Then
                            Geral.MsgBox(StringResources.GetCachedString(1276145230) + GetResultsGrid.TextMatrix(i, 0) + StringResources.GetCachedString(1276145581) +
                                         (i + 1).ToString + StringResources.GetCachedString(1276119474), MsgBoxStyle.Exclamation)
                            GetResultsGrid.Row = i
                            GetResultsGrid.Col = 0
                            Forms.Foco(GetResultsGrid)
                            Exit Sub
                        End If

                        ' This second lookup uses another table keyed by the complement value and
                        ' the item code together. A stored 1 there refuses the item for this
                        ' customer even though it passed the general check just above.
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276645091),
                                                                         StringResources.GetCachedString(1277005198) + Val(GetComplementTextBox.Text).ToString +
                                                                         StringResources.GetCachedString(1276857679) + GetResultsGrid.TextMatrix(i, 0).Replace("'", "''") +
                                                                         StringResources.GetCachedString(1276645316), False)) = 1 Then
                            Geral.MsgBox(StringResources.GetCachedString(1277116578) + (i + 1).ToString + StringResources.GetCachedString(1276145539) +
                                         GetResultsGrid.TextMatrix(i, 0) + StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation)
                            GetResultsGrid.Row = i
                            GetResultsGrid.Col = 0
                            Forms.Foco(GetResultsGrid)
                            Exit Sub
                        End If
                    End If

                Else
                    '****NOME DA PECA****
                    If Trim(GetResultsGrid.TextMatrix(i, 2)) = String.Empty Then
                        ' Rows with one of the two cached codes have no catalogue entry, so their
                        ' name in column 2 must not be blank after trimming.
                        Geral.MsgBox(StringResources.GetCachedString(1276123559) + (i + 1).ToString + StringResources.GetCachedString(1276641359) + GetResultsGrid.TextMatrix(i, 0) + StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation)
                        GetResultsGrid.Row = i
                        GetResultsGrid.Col = 2
                        Forms.Foco(GetResultsGrid)
                        MainTabControl.SelectedIndex = 0
                        Exit Sub
                    End If

                    '****VALIDAR COD SERVICO****
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685091),
                                                                     StringResources.GetCachedString(1276648071) + GetResultsGrid.TextMatrix(i, 4).Replace("'", "''") +
                                                                     StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                        ' For the same rows, the code in column 4, with quotes doubled, must exist
                        ' in its table. On failure the cell at column 4 is selected.
                        Geral.MsgBox(StringResources.GetCachedString(1276123623) + (i + 1).ToString + StringResources.GetCachedString(1276641359) + GetResultsGrid.TextMatrix(i, 0) + StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation)
                        GetResultsGrid.Row = i
                        GetResultsGrid.Col = 4
                        Forms.Foco(GetResultsGrid)
                        MainTabControl.SelectedIndex = 0
                        Exit Sub
                    End If
                End If

                '****VALIDAR QUANTIDADE****
                If Numeros.ValEx(GetResultsGrid.TextMatrix(i, 5)) <= 0 Then
                    ' ValEx parses the quantity in column 5, and zero, negative or unparsable
                    ' values are refused. This check applies to every row, whichever branch
                    ' validated its code.
                    Geral.MsgBox(StringResources.GetCachedString(1277120103) + (i + 1).ToString + StringResources.GetCachedString(1276145662) + GetResultsGrid.TextMatrix(i, 0) + StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation)
                    GetResultsGrid.Row = i
                    GetResultsGrid.Col = 5
                    MainTabControl.SelectedIndex = 0
                    Forms.Foco(GetResultsGrid)
                    Exit Sub
                End If

                '****VALIDAR COD TECNICO****
                If Numeros.ValEx(GetResultsGrid.TextMatrix(i, 6)) <= 0 Then
                    ' Column 6 must also be positive. The message adds the row, the item code and
                    ' the filter combo's text.
                    Geral.MsgBox(StringResources.GetCachedString(1277120077) + (i + 1).ToString + StringResources.GetCachedString(1276145604) + GetResultsGrid.TextMatrix(i, 0) + StringResources.GetCachedString(1276145622) + GetFilterComboBox.Text + StringResources.GetCachedString(1276145455), MsgBoxStyle.Exclamation)
                    MainTabControl.SelectedIndex = 0
                    GetResultsGrid.Row = i
                    GetResultsGrid.Col = 6
                    Forms.Foco(GetResultsGrid)
                    Exit Sub
                End If

                '****VALIDAR COD SERVICO****
                If GetResultsGrid.TextMatrix(i, 17) <> String.Empty Then
                    ' Column 17 is optional and is checked only when it is not exactly empty. A
                    ' value made only of spaces is not empty, so it is still looked up and will be
                    ' reported if not found.
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276692697),
                                                                     StringResources.GetCachedString(1276648071) + GetResultsGrid.TextMatrix(i, 17).Replace("'", "''") +
                                                                     StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                        Geral.MsgBox(StringResources.GetCachedString(1276119502) + (i + 1).ToString + StringResources.GetCachedString(1276641359) + GetResultsGrid.TextMatrix(i, 0) +
                                     StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation)
                        GetResultsGrid.Row = i
                        GetResultsGrid.Col = 17
                        Forms.Foco(GetResultsGrid)
                        MainTabControl.SelectedIndex = 0
                        Exit Sub

                    End If
                End If

                ' With warranty level 3 or more and the cached setting equal to 1, column 37 is
                ' capped at the value of column 33 without a message. For example, 12 in column 37
                ' against 10 in column 33 becomes "10". Values at or below the cap are left as
                ' they are.
                If AppSession.Session.FeatureFlags.GetWarrantyLevel() >= 3 Then
                    'Verifica Garantia de Maquina
                    If Val(AppSession.Session.FieldValues.ReadSetting(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276135964))) = 1 Then
                        If Numeros.ValEx(GetResultsGrid.TextMatrix(i, 37)) > Numeros.ValEx(GetResultsGrid.TextMatrix(i, 33)) Then

                            GetResultsGrid.TextMatrix(i, 37) = CStr(Numeros.ValEx(GetResultsGrid.TextMatrix(i, 33)))
                        End If
                    End If
                End If

                '****VALIDAR COMBINAÇÂO****
                If Not AccountingRules.ValidateQuantity(GetResultsGrid.TextMatrix(i, 0), Numeros.ValEx(GetResultsGrid.TextMatrix(i, 5)),
                                                        Numeros.ValEx(GetResultsGrid.TextMatrix(i, 9))) Then
                    ' When ValidateQuantity fails and IsSettingTwoEnabled is False, the save stops
                    ' with focus on column 0 and no message from this routine. Tab 0 is selected
                    ' only when the items page is present. When the setting is True, the failure
                    ' is not fatal.
                    If Not AccountingRules.IsSettingTwoEnabled() Then
                        GetResultsGrid.Row = i
                        GetResultsGrid.Col = 0
                        Forms.Foco(GetResultsGrid)
                        If MainTabControl.TabPages.Contains(GetItemsTabPage) Then _
                            MainTabControl.SelectedIndex = 0
                        Exit Sub
                    Else
                        ' RecordMatchesValues compares the stored row, keyed by reference, 1-based
                        ' row number and quoted item code, with the quantity in column 5 and the
                        ' value in column 7. A mismatch only sets needsAuthorization, so a changed
                        ' quantity or price can still be saved after a login.
                        If _
                            Not _
                            AccountingRules.RecordMatchesValues(StringResources.GetCachedString(1276145460),
                                                                StringResources.GetCachedString(1277011569) + Val(GetReferenceTextBox.Text).ToString +
                                                                StringResources.GetCachedString(1277122220) + (i + 1).ToString + StringResources.GetCachedString(1277079279) +
                                                                GetResultsGrid.TextMatrix(i, 0).Replace("'", "''") + StringResources.GetCachedString(1276645316),
                                                                CDec(Numeros.ValEx(GetResultsGrid.TextMatrix(i, 5))), CDec(Numeros.ValEx(GetResultsGrid.TextMatrix(i, 7)))) Then
                            needsAuthorization = True
                        End If
                    End If
                End If

                '****VALIDAR HISTORICO****
                If Val(GetResultsGrid.TextMatrix(i, 19)) > 0 Then
                    ' A positive column 19 must exist together with column 21 in its table. If it
                    ' does, the stored field must not read 1, and the record's customer field must
                    ' equal the complement box. These are three separate failures, each selecting
                    ' column 19.
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276713356),
                                                                     StringResources.GetCachedString(1276823411) + Val(GetResultsGrid.TextMatrix(i, 19)).ToString +
                                                                     StringResources.GetCachedString(1276989803) + Val(GetResultsGrid.TextMatrix(i, 21)).ToString, True, StringResources.GetCachedString(1276682617)) Then
                        Geral.MsgBox(StringResources.GetCachedString(1276145425) + (i + 1).ToString + StringResources.GetCachedString(1276145533), MsgBoxStyle.Exclamation)
                        MainTabControl.SelectedIndex = 0
                        GetResultsGrid.Row = i
                        GetResultsGrid.Col = 19
                        Forms.Foco(GetResultsGrid)
                        Exit Sub
                    Else
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276122800),
                                                                         StringResources.GetCachedString(1276713356),
                                                                         StringResources.GetCachedString(1276823411) +
                                                                         Val(GetResultsGrid.TextMatrix(i, 19)).ToString +
                                                                         StringResources.GetCachedString(1276989803) + Val(GetResultsGrid.TextMatrix(i, 21)).ToString,
                                                                         False)) = 1 Then
                            Geral.MsgBox(StringResources.GetCachedString(1276144779) + (i + 1).ToString + StringResources.GetCachedString(1276133286), MsgBoxStyle.Exclamation)
                            MainTabControl.SelectedIndex = 0
                            GetResultsGrid.Row = i
                            GetResultsGrid.Col = 19
                            Forms.Foco(GetResultsGrid)
                            Exit Sub
                        Else
                            ' The customer read from this table is compared with Val of the
                            ' complement box, so a record that belongs to another customer stops
                            ' the save.
                            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264),
                                                                             StringResources.GetCachedString(1276124616),
                                                                             StringResources.GetCachedString(1276823411) +
                                                                             Val(GetResultsGrid.TextMatrix(i, 19)).ToString, False)) <>
                                Val(GetComplementTextBox.Text) Then
                                Geral.MsgBox(StringResources.GetCachedString(1276133072) + (i + 1).ToString + StringResources.GetCachedString(1276133305), MsgBoxStyle.Exclamation)
                                MainTabControl.SelectedIndex = 0
                                GetResultsGrid.Row = i
                                GetResultsGrid.Col = 19
                                Forms.Foco(GetResultsGrid)
                                Exit Sub
                            End If
                        End If
                    End If
                End If

                ' If column 34 is positive or column 35 or 36 holds non-blank text, the header
                ' name box becomes mandatory. The first such row with a blank name stops the save.
                If Val(GetResultsGrid.TextMatrix(i, 34)) > 0 OrElse Trim(GetResultsGrid.TextMatrix(i, 35)) <> String.Empty OrElse Trim(GetResultsGrid.TextMatrix(i, 36)) <> String.Empty Then
                    If Trim(GetNameTextBox.Text) = String.Empty Then
                        Geral.MsgBox(StringResources.GetCachedString(1276144895), MsgBoxStyle.Exclamation)
                        Forms.Foco(GetNameTextBox)
                        Exit Sub
                    End If
                End If

                If AppSession.Session.FeatureFlags.IsWarrantyControlEnabled() Then
                    ' Column 24 chooses among three validations for the nonzero number in column
                    ' 25. Values 3 and 1 require the record to exist and to belong to the
                    ' customer; value 2 requires only existence. Each case passes a different
                    ' fixed code to IsAllowedForMode, and other column 24 values skip the block.
                    Select Case Val(GetResultsGrid.TextMatrix(i, 24))
                        Case 3
                            'Configurar Historico para beneficiamento
                            If Val(GetResultsGrid.TextMatrix(i, 25)) <> 0 Then
                                If Not _
                                    AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276653497),
                                                                              StringResources.GetCachedString(1276823411) + Val(GetResultsGrid.TextMatrix(i, 25)).ToString,
                                                                              True, StringResources.GetCachedString(1276682617)) Then
                                    Geral.MsgBox(StringResources.GetCachedString(1276144732) + (i + 1).ToString + StringResources.GetCachedString(1276145047), MsgBoxStyle.Exclamation)
                                    GetResultsGrid.Row = i
                                    GetResultsGrid.Col = 25
                                    Forms.Foco(GetResultsGrid)
                                    MainTabControl.SelectedIndex = 0
                                    Exit Sub
                                End If

                                If _
                                    Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264),
                                                                                  StringResources.GetCachedString(1276653497),
                                                                                  StringResources.GetCachedString(1276823411) +
                                                                                  Val(GetResultsGrid.TextMatrix(i, 25)).ToString, False)) <>
                                    Val(GetComplementTextBox.Text) Then
                                    Geral.MsgBox(StringResources.GetCachedString(1276144732) + (i + 1).ToString + StringResources.GetCachedString(1276145139), MsgBoxStyle.Exclamation)
                                    GetResultsGrid.Row = i
                                    GetResultsGrid.Col = 25
                                    Forms.Foco(GetResultsGrid)
                                    MainTabControl.SelectedIndex = 0
                                    Exit Sub
                                ElseIf Not InstallmentData.IsAllowedForMode(GetResultsGrid.TextMatrix(i, 0), 82) Then
                                    ' The branch depends on the parameterless GetPaymentMode call,
                                    ' not on the paymentMode local. It only chooses between two
                                    ' message texts; both branches then select column 25 and exit.
                                    If InstallmentData.GetPaymentMode() = InstallmentData.PaymentMode.Externo Then
                                        Geral.MsgBox(StringResources.GetCachedString(1276145109) + (i + 1).ToString + StringResources.GetCachedString(1276144899),
                                                     MsgBoxStyle.Exclamation)
                                    Else
                                        Geral.MsgBox(StringResources.GetCachedString(1276145109) + (i + 1).ToString + StringResources.GetCachedString(1276144989),
                                                     MsgBoxStyle.Exclamation)
                                    End If
                                    GetResultsGrid.Row = i
                                    GetResultsGrid.Col = 25
                                    Forms.Foco(GetResultsGrid)
                                    MainTabControl.SelectedIndex = 0
                                    Exit Sub
                                End If
                            End If
                        Case 2
                            'Configuração do Servico de Relaioamento
                            If Val(GetResultsGrid.TextMatrix(i, 25)) <> 0 Then
                                If _
                                    Not _
                                    AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276768803),
                                                                              StringResources.GetCachedString(1276823411) + Val(GetResultsGrid.TextMatrix(i, 25)).ToString,
                                                                              True, StringResources.GetCachedString(1276682617)) Then
                                    Geral.MsgBox(StringResources.GetCachedString(1276144383) + (i + 1).ToString + StringResources.GetCachedString(1276145047), MsgBoxStyle.Exclamation)
                                    GetResultsGrid.Row = i
                                    GetResultsGrid.Col = 25
                                    Forms.Foco(GetResultsGrid)
                                    MainTabControl.SelectedIndex = 0
                                    Exit Sub
                                ElseIf Not InstallmentData.IsAllowedForMode(GetResultsGrid.TextMatrix(i, 0), 81) Then
                                    If InstallmentData.GetPaymentMode() = InstallmentData.PaymentMode.Externo Then
                                        Geral.MsgBox(StringResources.GetCachedString(1276145109) + (i + 1).ToString + StringResources.GetCachedString(1276144181),
                                                     MsgBoxStyle.Exclamation)
                                    Else
                                        Geral.MsgBox(StringResources.GetCachedString(1276145109) + (i + 1).ToString + StringResources.GetCachedString(1276144204),
                                                     MsgBoxStyle.Exclamation)
                                    End If
                                    GetResultsGrid.Row = i
                                    GetResultsGrid.Col = 25
                                    Forms.Foco(GetResultsGrid)
                                    MainTabControl.SelectedIndex = 0
                                    Exit Sub
                                End If

                            End If

                        Case 1
                            'Configurar Garantia
                            'Verificar se o Cliente Deve Pertencer a ListaGrid
                            If Val(GetResultsGrid.TextMatrix(i, 25)) <> 0 Then
                                If _
                                    Not _
                                    AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276653497),
                                                                              StringResources.GetCachedString(1276823411) + Val(GetResultsGrid.TextMatrix(i, 25)).ToString,
                                                                              True, StringResources.GetCachedString(1276682617)) Then
                                    Geral.MsgBox(StringResources.GetCachedString(1276144615) + (i + 1).ToString + StringResources.GetCachedString(1276145047), MsgBoxStyle.Exclamation)
                                    GetResultsGrid.Row = i
                                    GetResultsGrid.Col = 25

                                    Forms.Foco(GetResultsGrid)
                                    MainTabControl.SelectedIndex = 0
                                    Exit Sub
                                End If

                                If _
                                    Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264),
                                                                                  StringResources.GetCachedString(1276653497),
                                                                                  StringResources.GetCachedString(1276823411) +
                                                                                  Val(GetResultsGrid.TextMatrix(i, 25)).ToString, False)) <>
                                    Val(GetComplementTextBox.Text) Then
                                    Geral.MsgBox(StringResources.GetCachedString(1276144615) + (i + 1).ToString + StringResources.GetCachedString(1276145139),
                                                 MsgBoxStyle.Exclamation)

                                    GetResultsGrid.Row = i
                                    GetResultsGrid.Col = 25

                                    Forms.Foco(GetResultsGrid)
                                    MainTabControl.SelectedIndex = 0
                                    Exit Sub
                                ElseIf Not InstallmentData.IsAllowedForMode(GetResultsGrid.TextMatrix(i, 0), 80) Then
                                    If InstallmentData.GetPaymentMode() = InstallmentData.PaymentMode.Externo Then
                                        Geral.MsgBox(StringResources.GetCachedString(1276145109) + (i + 1).ToString + StringResources.GetCachedString(1276144421),
                                                     MsgBoxStyle.Exclamation)
                                    Else
                                        Geral.MsgBox(StringResources.GetCachedString(1276145109) + (i + 1).ToString + StringResources.GetCachedString(1276144455),
                                                     MsgBoxStyle.Exclamation)
                                    End If
                                    GetResultsGrid.Row = i
                                    GetResultsGrid.Col = 25
                                    Forms.Foco(GetResultsGrid)
                                    MainTabControl.SelectedIndex = 0
                                    Exit Sub
                                End If
                            End If
                    End Select

                    'Configuração do Servico de Garantia
                    If Val(GetResultsGrid.TextMatrix(i, 25)) <> 0 Then
                        ' A nonzero column 25 is looked up in the row table together with the
                        ' reference and the column 24 type, where type 3 is searched as 1. For
                        ' example, a row with type 3 and number 40 matches stored records with
                        ' type 1 and number 40. A match reads the linked order and reports it.
                        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277014104),
                                                                     StringResources.GetCachedString(1277072852) + Val(GetReferenceTextBox.Text).ToString +
                                                                     StringResources.GetCachedString(1276143841) + Val(GetResultsGrid.TextMatrix(i, 25)).ToString +
                                                                     StringResources.GetCachedString(1276143810) +
                                                                     CStr(If(Val(GetResultsGrid.TextMatrix(i, 24)) = 3, 1, Val(GetResultsGrid.TextMatrix(i, 24)))),
                                                                     True, StringResources.GetCachedString(1276682617)) Then

                            ' The same filter is rebuilt to read the order field. The text is
                            ' inserted into the message without Val, so it appears exactly as
                            ' stored.
                            Dim warrantyOrder As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1277072852) + Val(GetReferenceTextBox.Text).ToString +
                                                                                                    StringResources.GetCachedString(1276143841) + Val(GetResultsGrid.TextMatrix(i, 25)).ToString +
                                                                                                    StringResources.GetCachedString(1276143810) +
                                                                                                    CStr(If(Val(GetResultsGrid.TextMatrix(i, 24)) = 3, 1, Val(GetResultsGrid.TextMatrix(i, 24)))), False)

                            Geral.MsgBox(StringResources.GetCachedString(1276143660) + (i + 1).ToString + StringResources.GetCachedString(1276143712) + warrantyOrder + StringResources.GetCachedString(1276686285), MsgBoxStyle.Exclamation)
                            GetResultsGrid.Row = i
                            GetResultsGrid.Col = 25
                            Forms.Foco(GetResultsGrid)
                            MainTabControl.SelectedIndex = 0
                            Exit Sub
                        End If
                    End If

                    ' A positive column 25 may not equal column 27 on the same row. For example,
                    ' 40 in both columns stops the save, while 0 in both passes because of the
                    ' greater-than-zero test.
                    If Val(GetResultsGrid.TextMatrix(i, 25)) > 0 AndAlso Val(GetResultsGrid.TextMatrix(i, 25)) = Val(GetResultsGrid.TextMatrix(i, 27)) Then
                        Geral.MsgBox(StringResources.GetCachedString(1276143689) + (i + 1).ToString + StringResources.GetCachedString(1276144010), MsgBoxStyle.Exclamation)
                        GetResultsGrid.Row = i
                        GetResultsGrid.Col = 25
                        Forms.Foco(GetResultsGrid)
                        MainTabControl.SelectedIndex = 0
                        Exit Sub
                    End If

                    '**Historico
                    'Verifica quais Pecas foram Adicionadas
                    If Not skipHistoryCheck AndAlso paymentMode <> Nothing Then
                        'Pecas Novas
                        If paymentMode = InstallmentData.PaymentMode.Interno Then
                            ' This block is skipped when skipHistoryCheck is True or paymentMode
                            ' holds the zero value. In mode Interno, a row whose item code is
                            ' found in the cached table stops the save at once.
                            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646888), StringResources.GetCachedString(1277075578) + GetResultsGrid.TextMatrix(i, 0).Replace("'", "''") + StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                                Geral.MsgBox(StringResources.GetCachedString(1276144088) + (i + 1).ToString + StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation)
                                GetResultsGrid.Row = i
                                GetResultsGrid.Col = 0
                                Forms.Foco(GetResultsGrid)
                                If MainTabControl.TabPages.Contains(GetItemsTabPage) Then _
                                    MainTabControl.SelectedIndex = 0
                                Exit Sub
                            End If
                        Else
                            ' In other modes the flags only accumulate. hasWarrantyItem turns True
                            ' once any row has ApprovalStatus.Garantia, and the If Not guard stops
                            ' further GetApprovalStatus calls after that.
                            If Not hasWarrantyItem Then _
                                hasWarrantyItem = InstallmentData.GetApprovalStatus(GetResultsGrid.TextMatrix(i, 0)) = InstallmentData.ApprovalStatus.Garantia

                            ' hasHistoryItem works the same way and records whether any row's code
                            ' exists in the same table the Interno branch checks. After the first
                            ' hit, the lookup is not repeated for later rows.
                            If Not hasHistoryItem Then _
                                hasHistoryItem = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646888), StringResources.GetCachedString(1277075578) + GetResultsGrid.TextMatrix(i, 0).Replace("'", "''") + _
                                                                                           StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617))
                        End If
                    End If
                End If
            Next

            If AppSession.Session.FeatureFlags.IsWarrantyControlEnabled() Then
                ' After all rows, mode Externo with at least one warranty item but no history item
                ' blocks the save. skipHistoryCheck disables this check as well as the per-row
                ' checks.
                If Not skipHistoryCheck AndAlso paymentMode = InstallmentData.PaymentMode.Externo AndAlso hasWarrantyItem AndAlso Not hasHistoryItem Then
                    Geral.MsgBox(StringResources.GetCachedString(1276147352), MsgBoxStyle.Exclamation)
                    Forms.Foco(GetResultsGrid)
                    If MainTabControl.TabPages.Contains(GetItemsTabPage) Then
                        MainTabControl.SelectedIndex = 0
                    End If
                    Exit Sub
                End If
            End If

            For i As Integer = 0 To GetResultsGrid.Rows - 1
                ' A row enters this loop when its trimmed column 29 is non-blank or its Val is
                ' positive. Since a positive Val needs non-blank text, this is in effect a
                ' non-blank test. The code must exist, must not read 1 in the first field, and
                ' must not read 0 in the second.
                If Trim(GetResultsGrid.TextMatrix(i, 29)) <> String.Empty Or Val(GetResultsGrid.TextMatrix(i, 29)) > 0 Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106),
                                                                     StringResources.GetCachedString(1276648071) + GetResultsGrid.TextMatrix(i, 29).Replace("'", "''") +
                                                                     StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                        Geral.MsgBox(StringResources.GetCachedString(1276147643) + (i + 1).ToString + StringResources.GetCachedString(1276147690) +
                                     GetResultsGrid.TextMatrix(i, 0) + StringResources.GetCachedString(1276147650) +
                                     GetResultsGrid.TextMatrix(i, 29) + StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation)
                        GetResultsGrid.Row = i
                        GetResultsGrid.Col = 29
                        Forms.Foco(GetResultsGrid)
                        MainTabControl.SelectedIndex = 0
                        Exit Sub
                    Else
                        ' Both reads use the same quoted filter on the code in column 29. A blank
                        ' second field counts as 0 under Val and is refused in the ElseIf below.
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) + GetResultsGrid.TextMatrix(i, 29).Replace("'", "''") + StringResources.GetCachedString(1276645316), False)) = 1 Then
                            Geral.MsgBox(StringResources.GetCachedString(1276147664) + (i + 1).ToString + StringResources.GetCachedString(1276147510) + GetResultsGrid.TextMatrix(i, 0) + _
                                         StringResources.GetCachedString(1276147650) + GetResultsGrid.TextMatrix(i, 29) + StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation)

                            GetResultsGrid.Row = i
                            GetResultsGrid.Col = 29
                            Forms.Foco(GetResultsGrid)
                            MainTabControl.SelectedIndex = 0
                            Exit Sub
                        ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842031), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) + GetResultsGrid.TextMatrix(i, 29).Replace("'", "''") + StringResources.GetCachedString(1276645316), False)) = 0 Then
                            Geral.MsgBox(StringResources.GetCachedString(1276147566) + (i + 1).ToString + StringResources.GetCachedString(1276147546) + GetResultsGrid.TextMatrix(i, 0) + _
                                         StringResources.GetCachedString(1276147650) + GetResultsGrid.TextMatrix(i, 29) + StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation)

                            GetResultsGrid.Row = i
                            GetResultsGrid.Col = 29
                            Forms.Foco(GetResultsGrid)
                            MainTabControl.SelectedIndex = 0
                            Exit Sub
                        End If

                        ' When column 29 holds a valid code, column 33 must also be positive. The
                        ' cell at column 33 is selected and tab 0 is shown before focus moves.
                        If Val(GetResultsGrid.TextMatrix(i, 33)) <= 0 Then
                            Geral.MsgBox(StringResources.GetCachedString(1276146823) + (i + 1).ToString + StringResources.GetCachedString(1276146942) + GetResultsGrid.TextMatrix(i, 0) + _
                                         StringResources.GetCachedString(1276147650) + GetResultsGrid.TextMatrix(i, 29) + StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation)

                            GetResultsGrid.Row = i
                            GetResultsGrid.Col = 33
                            MainTabControl.SelectedIndex = 0
                            Forms.Foco(GetResultsGrid)
                            Exit Sub
                        End If
                    End If
                End If
            Next

            ' The Boolean result of IsFlagMissing is not used. The call runs only for whatever it
            ' does itself, and it cannot stop the save from here.
            AccountingRules.IsFlagMissing(CInt(Val(GetComplementTextBox.Text)), StringResources.GetCachedString(1276829666), StringResources.GetCachedString(1276146903), True, True)

            ' A forced close is offered only when InfoFlag is not gray, the header already exists
            ' for this reference, and HasForcedAccess(8) returns True. AndAlso stops at the first
            ' False condition, so the database is not queried when the flag is gray.
            Dim canForceClose As Boolean = Not InfoFlag.IsGray AndAlso _
                AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) + Val(GetReferenceTextBox.Text).ToString, True, StringResources.GetCachedString(1276682617)) AndAlso _
                AppSession.Session.Logger.HasForcedAccess(8)

            ' isAuthorized and historyText start empty. The later login prompts and the history
            ' write depend on their values after the alert call below.
            Dim isAuthorized As Boolean = False, historyText As String = String.Empty

            ' One PriceQuote is built per grid row in grid order, so entry i matches row i.
            Dim quotes As New List(Of PriceQuote)

            For i As Integer = 0 To GetResultsGrid.Rows - 1
                ' Code comes from column 0, Name from column 4 and Price from column 7. Discount
                ' is read from the stored row keyed by the reference and the 1-based row number,
                ' so a row not yet stored reads blank and becomes 0.
                quotes.Add(New PriceQuote _
                           With {.Code = GetResultsGrid.TextMatrix(i, 0), _
                                 .Name = GetResultsGrid.TextMatrix(i, 4), _
                                 .Price = Numeros.ValEx(GetResultsGrid.TextMatrix(i, 7)), .Discount = _
                                 Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277118839), StringResources.GetCachedString(1276145460), StringResources.GetCachedString(1277011569) + Val(GetReferenceTextBox.Text).ToString _
                                     + StringResources.GetCachedString(1277122220) + (i + 1).ToString, False))})
            Next

            ' A False result from SendUnmatchedAlert stops the save with a message. After the
            ' call, the code reads isAuthorized and historyText to decide whether more logins are
            ' needed.
            If Not AccountingRules.SendUnmatchedAlert(quotes, StringResources.GetCachedString(1276647189), CInt(Val(GetReferenceTextBox.Text)), String.Empty, _
                                                      isAuthorized, historyText, canForceClose) Then
                Geral.MsgBox(StringResources.GetCachedString(1277122238), MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' Roles Mestre, Revenda, Suporte, Coordenador and Dba match Case branches with empty
            ' bodies, so they skip the login. Any other role must pass TryLogin or the save stops.
            ' The login prompt also appears only when a price or quantity check set
            ' needsAuthorization and isAuthorized is still False.
            If needsAuthorization AndAlso Not isAuthorized Then
                Select Case AppSession.Session.Logger.GetUserRole()
                    Case UserRole.Mestre
                    Case UserRole.Revenda
                    Case UserRole.Suporte
                    Case UserRole.Coordenador
                    Case UserRole.Dba
                    Case Else
                        Dim authorizedUser As String = String.Empty

                        If Not AccessControl.TryLogin(StringResources.GetCachedString(1276127016), StringResources.GetCachedString(1276146735),
                                                      authorizedUser) Then
                            Geral.MsgBox(StringResources.GetCachedString(1277122238), MsgBoxStyle.Exclamation)
                            Exit Sub
                        Else
                            'Configuração de Historico
                            historyText += (If(historyText.Length > 0, StringResources.GetCachedString(1276641789), String.Empty)) + StringResources.GetCachedString(1276126328) + authorizedUser + StringResources.GetCachedString(1276126293) +
                                Date.Now.ToString

                            AppSession.Session.Logger.WriteLog(StringResources.GetCachedString(1276653847), StringResources.GetCachedString(1276147041) + Val(GetReferenceTextBox.Text).ToString + StringResources.GetCachedString(1276126690) + authorizedUser +
                                                               StringResources.GetCachedString(1276126711),
                                                               TiposLog.Alteracao, String.Empty)
                            ' Setting isAuthorized here means the forced-close prompt below is not
                            ' shown again to the same user.
                            isAuthorized = True
                        End If
                End Select
            End If

            ' The forced-close login runs only if no earlier step authorized the save. Its history
            ' entry uses a different cached fragment from the price authorization entry, and a
            ' failed login stops the save.
            If canForceClose AndAlso Not isAuthorized Then
                Dim authorizedUser As String = String.Empty

                If Not AccessControl.TryLogin(StringResources.GetCachedString(1276127016), StringResources.GetCachedString(1276147009), authorizedUser) Then
                    Geral.MsgBox(StringResources.GetCachedString(1277122238), MsgBoxStyle.Exclamation)
                    Exit Sub
                Else
                    'Configuração de Historico
                    historyText += (If(historyText.Length > 0, StringResources.GetCachedString(1276641789), String.Empty)) + StringResources.GetCachedString(1276126328) + authorizedUser + StringResources.GetCachedString(1276146234) + Date.Now.ToString
                    AppSession.Session.Logger.WriteLog(StringResources.GetCachedString(1276653847), StringResources.GetCachedString(1276146275) + Val(GetReferenceTextBox.Text).ToString + StringResources.GetCachedString(1276126690) + authorizedUser, TiposLog.Alteracao, String.Empty)
                    isAuthorized = True
                End If
            End If

            ' When IsSettingOneEnabled is True and the by-name radio is checked, the change
            ' handler is run once with Nothing for sender and arguments before the form is
            ' disabled.
            If AccountingRules.IsSettingOneEnabled() AndAlso GetByNameRadio.Checked Then ByNameOption_Changed(Nothing, Nothing)


            'Desabilitar a Tela
            Me.Enabled = False

            ' The form was disabled just above, before any write. For a gray InfoFlag with an
            ' existing header, BlockButton is checked, a click on NewButton is simulated, and
            ' BlockButton is unchecked again. DirectCast throws InvalidCastException if
            ' BlockButton is not a CheckBox.
            If InfoFlag.IsGray AndAlso _
                AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) + Val(GetReferenceTextBox.Text).ToString, True, StringResources.GetCachedString(1276682617)) Then

                DirectCast(BlockButton, System.Windows.Forms.CheckBox).Checked = True

                ToolbarButton_Click(NewButton, New EventArgs)

                DirectCast(BlockButton, System.Windows.Forms.CheckBox).Checked = False
            End If

            ' The rate is read from the city table keyed by the city box. It is formatted with
            ' FormatTwoDecimalsMasked for the last-but-one header value.
            Dim cityRate As Double = Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277124808), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) + Val(GetCityTextBox.Text).ToString, _
                                                                                             False))

            ' logMessage is passed to the header write and reused as the message argument in the
            ' row logging below.
            Dim logMessage As String = String.Empty

            ' The header is written with a names array and a values array that are matched by
            ' position, so a new field needs an entry at the same index in both. Numeric boxes go
            ' through Val or ValEx before formatting, so blank input is stored as 0 or 0.00. Not
            ' IsNewRecord is passed along with the reference filter.
            If Not AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276936124), New String() {StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276146252), _
                                                            StringResources.GetCachedString(1276146269), StringResources.GetCachedString(1276146612), StringResources.GetCachedString(1277121350), _
                                                            StringResources.GetCachedString(1277121366), StringResources.GetCachedString(1276684334), StringResources.GetCachedString(1276848566), _
                                                            StringResources.GetCachedString(1276852153), StringResources.GetCachedString(1276146576), StringResources.GetCachedString(1276684804), _
                                                            StringResources.GetCachedString(1276146662), StringResources.GetCachedString(1276848371), StringResources.GetCachedString(1276647699), _
                                                            StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1277141651), StringResources.GetCachedString(1276893796), _
                                                            StringResources.GetCachedString(1276822729), StringResources.GetCachedString(1276133367), StringResources.GetCachedString(1276146676), _
                                                            StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1276685597), _
                                                            StringResources.GetCachedString(1277100764), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276682506), _
                                                            StringResources.GetCachedString(1276852110), StringResources.GetCachedString(1277124150), StringResources.GetCachedString(1276119412), _
                                                            StringResources.GetCachedString(1276119368), StringResources.GetCachedString(1276119388), StringResources.GetCachedString(1277124201), _
                                                            StringResources.GetCachedString(1276146632), StringResources.GetCachedString(1276146464), StringResources.GetCachedString(1276146485), _
                                                            StringResources.GetCachedString(1277120643), StringResources.GetCachedString(1277120663), StringResources.GetCachedString(1276852194), _
                                                            StringResources.GetCachedString(1277124291), StringResources.GetCachedString(1277124307), StringResources.GetCachedString(1276146449), _
                                                            StringResources.GetCachedString(1276146531), StringResources.GetCachedString(1276944956)},
                    New String() {Val(GetNoticeTextBox.Text).ToString, GetNameTextBox2.Text, GetDescriptionTextBox.Text, ReportHelper.FormatTwoDecimals(TenthTextBox.Text, String.Empty), GetModelTextBox.Text,
                                  Math.Round(Numeros.ValEx(TwelfthEditedTextBox.Text), 2).ToString, attendantId.ToString, CInt(Val(GetEditionCombo.Text)).ToString,
                                  ReportHelper.FormatTwoDecimals(Numeros.ValEx(GetPartsValueTextBox.Text).ToString, String.Empty),
                                  ReportHelper.FormatTwoDecimals(Numeros.ValEx(GetServicesValueTextBox.Text).ToString, String.Empty), GetCountryTextBox.Text, GetDefectTextBox.Text, GetNameTextBox.Text,
                                  Val(GetReferenceTextBox.Text).ToString, SeventeenthTextBox.Text, GetCodeTextBox.Text,
                                  ReportHelper.FormatTwoDecimals(EleventhTextBox.Text, String.Empty), GetEndDatePicker.Value.ToString, GetExpectedDatePicker.Value.ToString, GetIssueDatePicker.Value.ToString,
                                  Val(GetComplementTextBox.Text).ToString, Val(GetCityTextBox.Text).ToString, Val(GetDistrictTextBox.Text).ToString, Trim(GetIbgeCodeTextBox.Text),
                                  Val(SecondEditedTextBox.Text).ToString, Val(GetCompanyTextBox.Text).ToString,
                                  ReportHelper.FormatTwoDecimals(Numeros.ValEx(GetDiscountTextBox.Text).ToString, String.Empty),
                                  ReportHelper.FormatTwoDecimals(Numeros.ValEx(SixthTextBox.Text).ToString, String.Empty),
                                  ReportHelper.FormatTwoDecimals(Numeros.ValEx(SeventhTextBox.Text).ToString, String.Empty),
                                  ReportHelper.FormatTwoDecimals(Numeros.ValEx(FifthTextBox.Text).ToString, String.Empty),
                                  ReportHelper.FormatTwoDecimals(Numeros.ValEx(EighthTextBox.Text).ToString, String.Empty),
                                  ReportHelper.FormatTwoDecimals(Numeros.ValEx(GetFreightTextBox.Text).ToString, String.Empty),
                                  ReportHelper.FormatTwoDecimals(Numeros.ValEx(GetQuickSearchBox.Text).ToString, String.Empty),
                                  ReportHelper.FormatTwoDecimals(Numeros.ValEx(GetFileTextBox.Text).ToString, String.Empty),
                                  CStr(If(GetByNameRadio.Checked, 1, 0)), GetActiveCheckBox.Checked.ToString(),
                                  Val(GetFilterComboBox.Text).ToString, ReportHelper.FormatTwoDecimals(Numeros.ValEx(ThirdEditedTextBox.Text).ToString, String.Empty),
                                  Math.Round(Numeros.ValEx(GetContactTextBox.Text), 3).ToString(),
                                  Math.Round(Numeros.ValEx(GetWebsiteTextBox.Text), 3).ToString(),
                                  Math.Round(Numeros.ValEx(GetWeightTextBox.Text), 3).ToString(), ReportHelper.FormatTwoDecimalsMasked(cityRate.ToString(), String.Empty),
                                  Val(GetRemarksTextBox.Text).ToString()},
                    StringResources.GetCachedString(1276823411) + Val(GetReferenceTextBox.Text).ToString, Not IsNewRecord, True, StringResources.GetCachedString(1276648086), _
                    StringResources.GetCachedString(1276648177), True, False, False, logMessage) Then
                'Habilitar a tela
                Me.Enabled = True
                ' A failed header write is the only Exit Sub between disabling the form and the
                ' end, so the form is re-enabled just before it. IsConfirmed stays False.
                Exit Sub
            End If

            ' The address held in _address is saved as the delivery address of this order number,
            ' after the header exists.
            AppSession.Session.FieldValues.GetAddressService().SaveEndereco(EnderecoService.TipoEntidade.OrdemServico, CInt(Val(GetReferenceTextBox.Text)), _address, EnderecoService.TipoRegistro.Entrega)

            'Grava Historico
            If (needsAuthorization OrElse canForceClose) AndAlso Trim(historyText) <> String.Empty Then
                ' History is written when needsAuthorization was set or a forced close applies, so
                ' text added by the forced-close login alone is also stored here. It goes into the
                ' header in a second write after the main one.
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276936124), New String() {StringResources.GetCachedString(1276126527)}, New String() {historyText}, StringResources.GetCachedString(1276823411) + Val(GetReferenceTextBox.Text).ToString,
                                                         False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty)
            End If

            ' Progress is shown only while the form is visible. For a hidden form the flag is
            ' cleared, so the Update and Hide calls inside and after the loop are skipped as well.
            If showProgress AndAlso Not Visible Then showProgress = False

            ' The popup is opened with a maximum of twice the row count. The loop below calls
            ' Update once per row.
            If showProgress Then _
                AppSession.ProgressPopup.Show(GetResultsGrid.Rows * 2, String.Empty, String.Empty, True, True)

            ' ApplyChangesForChildren is called with True before the stored rows for this
            ' reference are deleted, and with False after all rows are rewritten. Keep that
            ' bracket around the delete and the loop. Because the rows are deleted by reference
            ' first, lines removed from the grid are not written back.
            AccountingRules.ApplyChangesForChildren(CInt(Val(GetReferenceTextBox.Text)), True)
            AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) + Val(GetReferenceTextBox.Text).ToString,
                                                     False, True, True, StringResources.GetCachedString(1276647978), String.Empty)

            ' SetStateOne runs after the delete and before the rows are written again.
            AccountingRules.SetStateOne(CInt(Val(GetReferenceTextBox.Text)), True)


            'Configuração das Pecas
            For i As Integer = 0 To GetResultsGrid.Rows - 1
                Dim itemCode As String = GetResultsGrid.TextMatrix(i, 0)

                ' Each row is written with a key of the reference, the quoted item code and the
                ' 1-based row number, for example row index 0 becomes 1. With forceDefaults the
                ' two column 12 fields become 0 and 1. Otherwise the first is 1 only when Val of
                ' column 12 equals 3, and the second is 1 when column 12 contains the cached text,
                ' compared without regard to case.
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1277014104), New String() {StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276989734), StringResources.GetCachedString(1276146558), _
                                                                                                                   StringResources.GetCachedString(1276146500), StringResources.GetCachedString(1276146519), _
                                                                                                                   StringResources.GetCachedString(1276648922), StringResources.GetCachedString(1276842564), StringResources.GetCachedString(1276684478), _
                                                                                                                   StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276650351), _
                                                                                                                   StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276848496), StringResources.GetCachedString(1276847112), _
                                                                                                                   StringResources.GetCachedString(1276849739), _
                                                                                                                   StringResources.GetCachedString(1276848453), StringResources.GetCachedString(1276848477), StringResources.GetCachedString(1276145829), _
                                                                                                                   StringResources.GetCachedString(1277121350), StringResources.GetCachedString(1276854141), _
                                                                                                                   StringResources.GetCachedString(1277124808), StringResources.GetCachedString(1276122800), StringResources.GetCachedString(1277158681), _
                                                                                                                   StringResources.GetCachedString(1276145851), StringResources.GetCachedString(1276145806), _
                                                                                                                   StringResources.GetCachedString(1276145274), StringResources.GetCachedString(1276145889), StringResources.GetCachedString(1276145905), _
                                                                                                                   StringResources.GetCachedString(1276145870), _
                                                                                                                   StringResources.GetCachedString(1276145697), StringResources.GetCachedString(1276145727)},
                                                         New Object() {GetResultsGrid.TextMatrix(i, 22), i + 1, _
                                                                       Val(GetResultsGrid.TextMatrix(i, 34)), _
                                                                       Trim(GetResultsGrid.TextMatrix(i, 35)), _
                                                                       Trim(GetResultsGrid.TextMatrix(i, 36)), GetResultsGrid.TextMatrix(i, 3), _
                                                                       GetResultsGrid.TextMatrix(i, 17),
                                                                       itemCode, Val(GetReferenceTextBox.Text), GetResultsGrid.TextMatrix(i, 2), _
                                                                       GetResultsGrid.TextMatrix(i, 4), ReportHelper.FormatQuantityCell(GetResultsGrid.TextMatrix(i, 6), String.Empty, True), _
                                                                       ReportHelper.FormatUnitCell(GetResultsGrid.TextMatrix(i, 5), String.Empty, True), ReportHelper.FormatTwoDecimals(GetResultsGrid.TextMatrix(i, 8), String.Empty), _
                                                                       ReportHelper.FormatFourDecimals(GetResultsGrid.TextMatrix(i, 9), String.Empty), _
                                                                       Val(GetResultsGrid.TextMatrix(i, 19)), Val(GetResultsGrid.TextMatrix(i, 21)), _
                                                                       Trim(GetResultsGrid.TextMatrix(i, 10)), ReportHelper.FormatQuantityCell(GetResultsGrid.TextMatrix(i, 7), String.Empty, True), _
                                                                       Math.Round(Numeros.ValEx(GetResultsGrid.TextMatrix(i, 11)), 2), _
                                                                       If(forceDefaults, 0, If(Val(GetResultsGrid.TextMatrix(i, 12)) = 3, 1, 0)), _
                                                                       If(forceDefaults, 1, If(InStr(1, GetResultsGrid.TextMatrix(i, 12), StringResources.GetCachedString(1276133333), CompareMethod.Text) > 0, 1, 0)), _
                                                                       Val(GetResultsGrid.TextMatrix(i, 24)), Val(GetResultsGrid.TextMatrix(i, 25)), _
                                                                       Val(GetResultsGrid.TextMatrix(i, 27)), GetResultsGrid.TextMatrix(i, 29), _
                                                                       GetResultsGrid.TextMatrix(i, 31), GetResultsGrid.TextMatrix(i, 32), _
                                                                       Val(GetResultsGrid.TextMatrix(i, 33)), ReportHelper.FormatUnitCell(GetResultsGrid.TextMatrix(i, 37), String.Empty, True)},
                                                         StringResources.GetCachedString(1276823411) + Val(GetReferenceTextBox.Text).ToString + StringResources.GetCachedString(1276857679) + itemCode.Replace("'", "''") + StringResources.GetCachedString(1277074578) + _
                                                         (i + 1).ToString, False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty)

                'Grava Descricao OS
                If AppSession.Session.FeatureFlags.IsWarrantyControlEnabled() Then _
                    AppSession.Session.Logger.WriteLog(StringResources.GetCachedString(1276715897), StringResources.GetCachedString(1276145684) + Val(GetResultsGrid.TextMatrix(i, 27)).ToString _
                                                       + StringResources.GetCachedString(1276145774) + Val(GetResultsGrid.TextMatrix(i, 25)).ToString + StringResources.GetCachedString(1276145732) + _
                                                       GetResultsGrid.TextMatrix(i, 28) + StringResources.GetCachedString(1276145759) + Val(GetReferenceTextBox.Text).ToString + _
                                                       StringResources.GetCachedString(1276146095) + itemCode + StringResources.GetCachedString(1276146108) + (i + 1).ToString, TiposLog.Alteracao, String.Empty)

                ' logMessage is cleared before each row's log call so text from the header write
                ' or an earlier row is not carried into this entry.
                logMessage = String.Empty

                ' Each row gets an informational log entry with the reference, item code, row
                ' number and the formatted column 7 value. When warranty control is on, an
                ' alteration entry is logged just before it.
                AppSession.Session.Logger.WriteLog(StringResources.GetCachedString(1276715897), StringResources.GetCachedString(1276823411) + Val(GetReferenceTextBox.Text).ToString _
                                                   + StringResources.GetCachedString(1276146095) + itemCode + StringResources.GetCachedString(1276146108) + (i + 1).ToString + StringResources.GetCachedString(1276146059) + ReportHelper.FormatQuantityCell(GetResultsGrid.TextMatrix(i, 7), String.Empty, True), TiposLog.Informacao, logMessage)

                If showProgress Then _
                    AppSession.ProgressPopup.Update(-1, String.Empty, False)
            Next
            ' The popup is hidden only if it was shown, using the same showProgress flag that
            ' controlled Show.
            If showProgress Then AppSession.ProgressPopup.Hide(True)

            ' Post-processing runs in this order: close the child-change bracket, process dated
            ' items with the notice number, then rebuild the entry log for the reference.
            AccountingRules.ApplyChangesForChildren(CInt(Val(GetReferenceTextBox.Text)), False)
            AccountingRules.ProcessDatedItems(CInt(Val(GetReferenceTextBox.Text)), False, CInt(Val(GetNoticeTextBox.Text)))

            AccountingRules.RebuildEntryLog(CInt(Val(GetReferenceTextBox.Text)), String.Empty, 0)

            'Desativa variavel de nao salvamento da tela
            IsConfirmed = True

            'Habilitar a tela
            Me.Enabled = True

            ' IsConfirmed was set True just above, so the expression resolves to Flags.Normal on
            ' this path.
            InfoFlag.Signal(If(IsConfirmed, NORRARA.Visual.InfoFlag.Flags.Normal, If(InfoFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray,
                            NORRARA.Visual.InfoFlag.Flags.Red)))

            ' The customer data is reloaded after all writes, while the form is enabled again.
            LoadCustomerData()

            ' Focus returns to the form itself as the last step of a completed save.
            Forms.Foco(Me, True)
        End If
    End Sub

End Class
