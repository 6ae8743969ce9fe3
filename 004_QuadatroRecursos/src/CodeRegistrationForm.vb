' Lets the user pick a record by a numeric lookup code plus two text codes, shows what each code
' currently resolves to, and on save swaps the stored values between the two records. The three
' inputs are debounced through TextChangedTimer, and each handler refreshes its display boxes.
' Both refresh paths end in TBCodigoSiglaNovaEmpresaEspera, which decides whether GetNewNameBox
' can be edited. MudarEmpresa validates the inputs and asks for confirmation, then changes stored
' values and saves through a hidden RecordEditForm2 instance. If a save fails, it writes the
' captured values back before the form is enabled again.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual

Public NotInheritable Class CodeRegistrationForm
#Region "EventosdoFormulário"
    ''' <summary>
    ''' Sets the icon, applies permissions keyed by the form's Text and Name, then calls
    ''' Initialize(False), which configures the inputs only on the first load.
    ''' </summary>
    Private Sub ctr_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        My.Forms.MainForm.ConfiguraPermissoes(Me.Text, Me.Name, False)
        Call Initialize(False)
    End Sub
    ''' <summary>
    ''' Repeats the same permissions call on close and then calls the base Dispose directly.
    ''' </summary>
    Private Sub MudaEmpresa_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.ConfiguraPermissoes(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Stays False until Initialize has configured the inputs once, then stays True, so later
    ''' Initialize(False) calls do nothing.
    ''' </summary>
    Private FirstExecucao As Boolean
    ''' <summary>
    ''' Configures only when ResetaTudo is True or on the first call. Calling Initialize(False)
    ''' twice configures once, while Initialize(True) always reconfigures.
    ''' </summary>
    Public Sub Initialize(Optional ByVal ResetaTudo As Boolean = False)
        If ResetaTudo = True OrElse FirstExecucao = False Then

            ' Only the lookup input is tied to the quick-search button and the help link. The two
            ' code inputs are alphanumeric and get no helper controls.
            GetLookupCodeInput.Configura(TiposDados.String, GetQuickSearchButton, GetHelpLinkLabel, 0, False)

            GetCodeInput.Configura(TiposDados.Alfanumerico, Nothing, Nothing, 0, False)
            GetNewCodeInput.Configura(TiposDados.Alfanumerico, Nothing, Nothing, 0, False)

            ' Each input gets a 500 timer value, and the TextChangedTimer handlers below depend on
            ' this activation.
            GetLookupCodeInput.AtivaTimer(500)
            GetCodeInput.AtivaTimer(500)
            GetNewCodeInput.AtivaTimer(500)

            FirstExecucao = True

        End If
    End Sub
    ''' <summary>
    ''' Copies the lookup code into the editor's database code box only when showing or activating
    ''' RecordEditorForm5 returns True.
    ''' </summary>
    Public Sub OnHelpLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles GetHelpLinkLabel.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, DialogResult.None) = True Then
            My.Forms.RecordEditorForm5.GetDatabaseCodeBox.Text = GetLookupCodeInput.Text
        End If
    End Sub

    ''' <summary>
    ''' A change to the new code refreshes only the new-code side; the current-code display is left
    ''' untouched.
    ''' </summary>
    Private Sub TBDeEmpresaNova_TextChangedTimer() Handles GetNewCodeInput.TextChangedTimer
        Call TBCodigoSiglaEspera()
    End Sub

    Private Sub TBCodigoEmpresa_TextChangedTimer() Handles GetCodeInput.TextChangedTimer
        Call TBCodigoEmpresaEspera()
    End Sub
    ''' <summary>
    ''' Fires on every raw TextChanged, not the debounced event. Val turns "12abc" into 12 and empty
    ''' text into 0 before the number is appended to the criterion.
    ''' </summary>
    Private Sub TBEmpresaBaseDadosDestinoEspera(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetLookupCodeInput.TextChanged
        GetLookupNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(GetLookupCodeInput.Text), False)
    End Sub
    ''' <summary>
    ''' Passes GetLookupCodeInput as the dialog's target control, with every other option empty or
    ''' None.
    ''' </summary>
    Private Sub BTPesqEmpresa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetQuickSearchButton.Click

        Dim tmpTexto As String = StringResources.GetCachedString(1276646232)

        FormStateHelpers.ShowLookupDialog(tmpTexto, GetLookupCodeInput, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub
    ''' <summary>
    ''' Resolves the current code within the chosen lookup to an id and a name, then looks for that
    ''' id in EMPRESASALTERNATIVOS. The result fills GetCurrentCodeBox and sets the status image, or
    ''' shows "Nova Empresa" when no row is found. Ends by re-evaluating whether the new name can be
    ''' edited.
    ''' </summary>
    Private Sub TBCodigoEmpresaEspera()
        Dim tmpCodigoeNome As String = String.Empty
        ' CInt(Val(...)) rounds, so a lookup text of "7.6" becomes 8. The name is read back from
        ' tmpCodigoeNome after the call.
        Dim tmpCodigo As Integer = InstallmentData.LookupNameAndId(CInt(Val(GetLookupCodeInput.Text)), Trim(GetCodeInput.Text), tmpCodigoeNome)

        Me.GetCurrentNameBox.Text = tmpCodigoeNome
        Dim RS As Recordset = Nothing

        ' The id is concatenated straight into the SQL text, and a returned count of 0 or less
        ' takes the Else branch.
        If AppSession.GetDatabase().TBExecutaSql("SELECT CODIGOSIGLA, RAZAOSOCIAL FROM [EMPRESASALTERNATIVOS] WHERE CODIGO=" & tmpCodigo, RS, String.Empty, True, String.Empty, False) > 0 Then
            GetCurrentCodeBox.Text = RS.ValueStr("CODIGOSIGLA")
            ' Only a value that Val turns into exactly 1 chooses the valid image and tooltip.
            ' Anything else, including empty text (Val gives 0), chooses the other image.
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277003910), StringResources.GetCachedString(1276765666), StringResources.GetCachedString(1276648071) & RS.ValueStr(StringResources.GetCachedString(1276895543)) & StringResources.GetCachedString(1276645316), False)) = 1 Then
                Me.GetStatusPictureBox.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276646811), 0)
                HelpTooltip.SetToolTip(Me.GetStatusPictureBox, "Sigla válida.")
            Else
                Me.GetStatusPictureBox.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276646869), 0)
                HelpTooltip.SetToolTip(Me.GetStatusPictureBox, StringResources.GetCachedString(1277004166))
            End If
            Me.GetStatusPictureBox.Visible = True
        Else
            Me.GetCurrentCodeBox.Text = "Nova Empresa"
            Me.GetStatusPictureBox.Visible = False
        End If
        ' The recordset is dropped before the editability refresh, which does not need it.
        RS = Nothing
        TBCodigoSiglaNovaEmpresaEspera()
    End Sub
    ''' <summary>
    ''' Same resolution as TBCodigoSiglaEspera's sibling but for the new code. GetExistingNameBox
    ''' gets the resolved name and GetNewNameBox gets a value read for the resolved id.
    ''' </summary>
    Private Sub TBCodigoSiglaEspera()
        Dim tmpCodigo As Integer
        Dim tmpCodigoeNome As String = String.Empty
        tmpCodigo = InstallmentData.LookupNameAndId(CInt(Val(GetLookupCodeInput.Text)), Trim(GetNewCodeInput.Text), tmpCodigoeNome)

        Me.GetExistingNameBox.Text = tmpCodigoeNome
        ' Trimmed and uppercased, so " abc " shows as "ABC". This overwrites any manual edit in
        ' GetNewNameBox each time the method runs.
        Me.GetNewNameBox.Text = UCase(Trim(AppSession.GetDatabase().TBLerCampoTabela("EMPRESASALTERNATIVOS", StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & tmpCodigo, False)))
        TBCodigoSiglaNovaEmpresaEspera()
    End Sub

    ''' <summary>
    ''' Compares the two codes ignoring case and surrounding spaces. "Abc " and "abc" count as
    ''' equal, and so do two empty boxes, which locks GetNewNameBox with the control colour and
    ''' removes it from the tab order.
    ''' </summary>
    Private Sub TBCodigoSiglaNovaEmpresaEspera()
        If Trim(LCase(GetNewCodeInput.Text)) <> Trim(LCase(GetCodeInput.Text)) Then
            GetNewNameBox.ReadOnly = False
            GetNewNameBox.BackColor = SystemColors.Window
            GetNewNameBox.TabStop = True
        Else
            GetNewNameBox.ReadOnly = True
            GetNewNameBox.BackColor = SystemColors.Control
            GetNewNameBox.TabStop = False
        End If
    End Sub

    ''' <summary>
    ''' Both sides are refreshed because both resolutions take the lookup code as their first
    ''' argument.
    ''' </summary>
    Private Sub LookupCodeInput_TextChangedTimer() Handles GetLookupCodeInput.TextChangedTimer
        Call TBCodigoEmpresaEspera()
        Call TBCodigoSiglaEspera()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetSaveButton.Click
        Call MudarEmpresa()
    End Sub

    'Rotina de mudança de empresa
    Private Sub MudarEmpresa()
        ' All of the work depends on this access check; when it returns False, the method ends
        ' without any message.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646869), "PERMISSAO", DialogMode.Modal, True, "Alterar dados da Empresa", False) = True Then
            Dim TmpCadastro As RecordEditForm2
            ' Checks run in this order: current code, new code, new name. Each failure shows a
            ' message, focuses the field and exits before any database write.
            If Trim(Me.GetCodeInput.Text) = String.Empty Then
                Geral.MsgBox("É Necessário Informar Uma Sigla para a Nova Empresa!", MsgBoxStyle.Exclamation, String.Empty)
                Forms.Foco(Me.GetCodeInput, True, True)
                Exit Sub
            End If
            If Trim(Me.GetNewCodeInput.Text) = String.Empty Then
                Geral.MsgBox("É Necessário Informar Uma Sigla para Replicar o Nome da Nova Empresa!", MsgBoxStyle.Exclamation, String.Empty)
                Forms.Foco(Me.GetNewCodeInput, True, True)
                Exit Sub
            End If
            If Trim(Me.GetNewNameBox.Text) = String.Empty Then
                Geral.MsgBox("É Necessário Informar Um Codigo para Nova Empresa!", MsgBoxStyle.Exclamation, String.Empty)
                Forms.Foco(Me.GetNewNameBox, True, True)
                Exit Sub
            End If

            ' Rejects the swap only when both pairs match. For example, codes "abc" and "ABC"
            ' together with code box "X1" and name box "x1" are refused.
            If Trim(LCase(GetCurrentCodeBox.Text)) = Trim(LCase(GetNewNameBox.Text)) AndAlso Trim(LCase(GetCodeInput.Text)) = Trim(LCase(GetNewCodeInput.Text)) Then
                Geral.MsgBox("Base de dados da Empresa, Sigla, Código são as mesmas, isso não é possível!", MsgBoxStyle.Exclamation, String.Empty)
                Forms.Foco(Me.GetNewCodeInput, True, True)
                Exit Sub
            End If
            Dim tmpCodigoeNomeEmpresa As String = String.Empty
            ' Resolves again at save time instead of relying on the display, and rejects an id of
            ' 0 or less.
            Dim tmpCodigoEmpresa As Integer = InstallmentData.LookupNameAndId(CInt(Val(GetLookupCodeInput.Text)), Trim(GetCodeInput.Text), tmpCodigoeNomeEmpresa)
            If tmpCodigoEmpresa <= 0 Then
                Geral.MsgBox("O Código " & Trim(GetCodeInput.Text) & " é inválido, portanto, não é possível continuar!", MsgBoxStyle.Exclamation, String.Empty)
                Forms.Foco(Me.GetCodeInput, True, True)
                Exit Sub
            End If

            ' The name resolved now must equal the one shown by the last refresh, so a display
            ' that no longer matches the data blocks the save.
            If Trim(LCase(tmpCodigoeNomeEmpresa)) <> Trim(LCase(GetCurrentNameBox.Text)) Then
                Geral.MsgBox("Na empresa informada o registro da Sigla não coincide com o Código.", MsgBoxStyle.Exclamation, String.Empty)
                Forms.Foco(Me.GetCodeInput, True, True)
                Exit Sub
            End If

            Dim tmpCodigoeNomeNovaEmpresa As String = String.Empty
            ' An id of 0 or less means no target record exists, and the user must confirm before
            ' continuing. Otherwise the target's name must match GetExistingNameBox, and the
            ' confirmation asked depends on whether both codes resolve to the same id.
            Dim tmpCodigoNovaEmpresa As Integer = InstallmentData.LookupNameAndId(CInt(Val(GetLookupCodeInput.Text)), Trim(GetNewCodeInput.Text), tmpCodigoeNomeNovaEmpresa)

            If tmpCodigoNovaEmpresa <= 0 Then
                If Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277077821) & Trim(Me.GetNewCodeInput.Text) & StringResources.GetCachedString(1277077881) & Trim(Me.GetCodeInput.Text) & StringResources.GetCachedString(1277081218), MsgBoxStyle.DefaultButton2, String.Empty) = False Then
                    Exit Sub
                End If
            Else
                If Trim(LCase(tmpCodigoeNomeNovaEmpresa)) <> Trim(LCase(GetExistingNameBox.Text)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1277081321), MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(Me.GetNewCodeInput, True, True)
                    Exit Sub
                End If
                If tmpCodigoNovaEmpresa = tmpCodigoEmpresa Then
                    If Geral.MsgBox_Pergunta("Para mudar o nome da Empresa 2x existe uma opção nisto que é alterar o nome,  assim." & vbCrLf & _
                                             "O QUE DESEJA FAZER?", MsgBoxStyle.DefaultButton2, String.Empty) = False Then
                        Exit Sub
                    End If
                Else
                    If Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277081526) & Trim(GetNewCodeInput.Text) & StringResources.GetCachedString(1277081587) & tmpCodigoeNomeNovaEmpresa & StringResources.GetCachedString(1277081552), MsgBoxStyle.DefaultButton2, String.Empty) = False Then
                        Exit Sub
                    End If
                End If
            End If

            ' Coloca o Cursor em faze de processamento
            Me.Enabled = False
            ' The form, cursor and save button are locked here. Every exit after this point (both
            ' failed-save returns and the normal end) restores all three.
            Dim TmpCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursors.WaitCursor

            Forms.Cursor(TmpCursor)
            Me.GetSaveButton.Enabled = False

            ' The attempt is logged before anything is changed.
            AppSession.Session.Logger.Write("Mudança de EMPRESA", StringResources.GetCachedString(1277081374) & Trim(GetCodeInput.Text) & StringResources.GetCachedString(1276641789) & GetCurrentCodeBox.Text & StringResources.GetCachedString(1277081410) & Trim(GetNewCodeInput.Text) & StringResources.GetCachedString(1276641789) & GetNewNameBox.Text & StringResources.GetCachedString(1276641373), 0, String.Empty)
            ' A hidden editor instance marked dirty is used only to run the saves; it is closed on
            ' every path.
            TmpCadastro = New RecordEditForm2

            TmpCadastro.Initialize(False)
            TmpCadastro.Visible = False
            TmpCadastro.IsDirty = True


            ' Captures the source record's value before it is overwritten. This is the value that
            ' both rollbacks write back.
            Dim Empresa_TmpCodigoVelho As Integer = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & tmpCodigoEmpresa, False)))

            AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277081435) & tmpCodigoEmpresa, True, 0, False, String.Empty, String.Empty)

            Dim Empresa_TmpCodigoBase As Integer = 0

            ' The target record is captured and changed only when it exists and differs from the
            ' source; otherwise Empresa_TmpCodigoBase stays 0.
            If tmpCodigoNovaEmpresa > 0 AndAlso tmpCodigoNovaEmpresa <> tmpCodigoEmpresa Then
                Empresa_TmpCodigoBase = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & tmpCodigoNovaEmpresa, False)))

                AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277081435) & tmpCodigoNovaEmpresa, True, 0, False, String.Empty, String.Empty)

            End If

            ' The integer id becomes the editor's search text through implicit conversion.
            TmpCadastro.GetQuickSearchTextBox.Text = tmpCodigoEmpresa

            ' DoEvents lets pending UI messages run between steps, so the editor handles the
            ' search text before the lock toggle and NewRecord.
            Application.DoEvents()

            TmpCadastro.GetLockButton.Checked = True

            TmpCadastro.NewRecord(Nothing, Nothing)

            Application.DoEvents()
            TmpCadastro.GetLockButton.Checked = False
            TmpCadastro.GetNonExactSearchOption.Checked = False

            Application.DoEvents()

            ' Fills the editor from this form. The combo is selected by text search, complement
            ' gets the new code, street gets the new name, and the grid, neighborhood and zip are
            ' cleared.
            TmpCadastro.GetCityComboBox.SelectedIndex = Forms.LocalizaItemCombo(TmpCadastro.GetCityComboBox, "EMPRESA DE CASTIGADA", True, True, -1)
            TmpCadastro.GetComplementTextBox.Text = GetNewCodeInput.Text
            TmpCadastro.GetStreetTextBox.Text = GetNewNameBox.Text
            TmpCadastro.GetItemsGrid.ClearRows()
            TmpCadastro.GetNeighborhoodTextBox.Text = String.Empty
            TmpCadastro.GetZipCodeTextBox.Text = String.Empty
            Application.DoEvents()
            ' IsBusy is reset before saving, and OnSaveClick leaving it False is treated as a
            ' failed save.
            TmpCadastro.IsBusy = False
            TmpCadastro.OnSaveClick(Nothing, Nothing)

            If TmpCadastro.IsBusy = False Then
                ' First save failed: the source value is restored, and the target value too when
                ' a separate target record was changed above.
                AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277080717) & Empresa_TmpCodigoVelho & StringResources.GetCachedString(1277018682) & tmpCodigoEmpresa, True, 0, False, String.Empty, String.Empty)
                If tmpCodigoNovaEmpresa > 0 AndAlso tmpCodigoNovaEmpresa <> tmpCodigoEmpresa Then
                    AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277080717) & Empresa_TmpCodigoBase & StringResources.GetCachedString(1277018682) & tmpCodigoNovaEmpresa, True, 0, False, String.Empty, String.Empty)
                End If
                ' Clearing IsDirty before Close keeps the editor from treating its content as
                ' unsaved.
                TmpCadastro.IsDirty = False
                TmpCadastro.Close()

                Forms.Cursor(Nothing)
                Me.Enabled = True
                Me.GetSaveButton.Enabled = True
                Geral.MsgBox(StringResources.GetCachedString(1277080823), MsgBoxStyle.Critical, String.Empty)
                Exit Sub

            End If

            ' After a successful first save, the editor's search box is read as the id of the
            ' record just saved; a second-pass failure deletes that record.
            Dim Empresa_cliente_TmpCodigo As Integer = CInt(Val(TmpCadastro.GetQuickSearchTextBox.Text))

            ' Mirrors the first pass with the roles swapped: complement gets the current code and
            ' street gets GetCurrentCodeBox. Using And instead of AndAlso only evaluates both
            ' cheap comparisons.
            If tmpCodigoNovaEmpresa > 0 And Not (tmpCodigoNovaEmpresa = tmpCodigoEmpresa) Then
                TmpCadastro.GetQuickSearchTextBox.Text = tmpCodigoNovaEmpresa
                Application.DoEvents()
                TmpCadastro.GetLockButton.Checked = True
                TmpCadastro.NewRecord(Nothing, Nothing)
                Application.DoEvents()
                TmpCadastro.GetLockButton.Checked = False
                TmpCadastro.GetNonExactSearchOption.Checked = False
                Application.DoEvents()
                TmpCadastro.GetCityComboBox.SelectedIndex = Forms.LocalizaItemCombo(TmpCadastro.GetCityComboBox, "EMPRESA DE CASTIGADA", True, True, -1)
                TmpCadastro.GetComplementTextBox.Text = GetCodeInput.Text
                TmpCadastro.GetStreetTextBox.Text = GetCurrentCodeBox.Text
                TmpCadastro.GetItemsGrid.ClearRows()
                TmpCadastro.GetNeighborhoodTextBox.Text = String.Empty
                TmpCadastro.GetZipCodeTextBox.Text = String.Empty
                Application.DoEvents()
                TmpCadastro.IsBusy = False
                TmpCadastro.OnSaveClick(Nothing, Nothing)

                '--- ABORTA O PROCESSO E VOLTA os CÓDIGOS
                If TmpCadastro.IsBusy = False Then
                    ' Undoes everything from the first pass: deletes the record it saved, then
                    ' restores the captured values of both source and target.
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & Empresa_cliente_TmpCodigo, False, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                    AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277080717) & Empresa_TmpCodigoVelho & StringResources.GetCachedString(1277018682) & tmpCodigoEmpresa, True, 0, False, String.Empty, String.Empty)
                    ' This branch only runs when a separate target exists, so
                    ' Empresa_TmpCodigoBase holds a captured value here.
                    AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277080717) & Empresa_TmpCodigoBase & StringResources.GetCachedString(1277018682) & tmpCodigoNovaEmpresa, True, 0, False, String.Empty, String.Empty)
                    TmpCadastro.IsDirty = False
                    TmpCadastro.Close()
                    Forms.Cursor(Nothing)
                    Me.Enabled = True
                    Me.GetSaveButton.Enabled = True
                    Geral.MsgBox(StringResources.GetCachedString(1277080823), MsgBoxStyle.Critical, String.Empty)
                    Exit Sub

                End If
            End If

            ' Success path: the editor is released without further saves.
            TmpCadastro.IsDirty = False
            TmpCadastro.Close()

            TmpCadastro = Nothing
            ' Success means the names were swapped. With A resolving to "North" and B to "South"
            ' before, the check passes when B now resolves to "North" and A, if it still resolves,
            ' to "South".
            Dim tmpPermitirNovaConexao As Boolean = False
            Dim tmpCodigoNovaEmpresaTemp As String = String.Empty

            If InstallmentData.LookupNameAndId(CInt(Val(GetLookupCodeInput.Text)), Trim(GetNewCodeInput.Text), tmpCodigoNovaEmpresaTemp) > 0 Then
                If Trim(LCase(tmpCodigoeNomeEmpresa)) = Trim(LCase(tmpCodigoNovaEmpresaTemp)) Then
                    tmpPermitirNovaConexao = True

                    If InstallmentData.LookupNameAndId(CInt(Val(GetLookupCodeInput.Text)), Trim(GetCodeInput.Text), tmpCodigoNovaEmpresaTemp) > 0 Then
                        If Trim(LCase(tmpCodigoeNomeNovaEmpresa)) <> Trim(LCase(tmpCodigoNovaEmpresaTemp)) Then
                            tmpPermitirNovaConexao = False
                        End If
                    End If

                End If

            End If

            Me.GetSaveButton.Enabled = True
            Me.Enabled = True
            ' Libera o cursor
            Forms.Cursor(Nothing)
            ' Both outcomes are logged and reported; only the message and the log suffix differ.
            If tmpPermitirNovaConexao = True Then
                AppSession.Session.Logger.Write("Mudança de EMPRESA", StringResources.GetCachedString(1277080794) & Trim(GetCodeInput.Text) & StringResources.GetCachedString(1276641789) & GetCurrentCodeBox.Text & StringResources.GetCachedString(1277081410) & Trim(GetNewCodeInput.Text) & StringResources.GetCachedString(1276641789) & GetNewNameBox.Text & StringResources.GetCachedString(1277080633), 0, String.Empty)
                Geral.MsgBox("Agora você entrou em modo operação no setor/empresa escolhida." & vbCrLf & _
                       "Todas as rotinas operacionais do sistema tratarão neste ponto em diante com dados aqui setados." & vbCrLf & _
                       "Boa sorte , Administrador, com a sua nova missão setorial no banco de dados.", MsgBoxStyle.Information, String.Empty)
                Forms.Foco(Me.GetCodeInput, True, True)

            Else
                Geral.MsgBox(StringResources.GetCachedString(1277080678), MsgBoxStyle.Exclamation, String.Empty)
                AppSession.Session.Logger.Write("Mudança de EMPRESA", StringResources.GetCachedString(1277080794) & Trim(GetCodeInput.Text) & StringResources.GetCachedString(1276641789) & GetCurrentCodeBox.Text & StringResources.GetCachedString(1277081410) & Trim(GetNewCodeInput.Text) & StringResources.GetCachedString(1276641789) & GetNewNameBox.Text & StringResources.GetCachedString(1277081008), 0, String.Empty)
            End If

            ' When both codes resolved to the same id, only the current side is refreshed and the
            ' new code is cleared; otherwise both sides are refreshed.
            If tmpCodigoNovaEmpresa = tmpCodigoEmpresa Then
                Call TBCodigoEmpresa_TextChangedTimer()
                Me.GetNewCodeInput.Text = String.Empty
            Else
                Call TBCodigoEmpresa_TextChangedTimer()
                Call TBDeEmpresaNova_TextChangedTimer()
            End If
        End If
    End Sub

#End Region

End Class
