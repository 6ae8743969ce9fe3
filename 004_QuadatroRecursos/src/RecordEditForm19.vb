''' <summary>
''' Edits one record whose key is the number typed in CodeTextBox, plus that record's principal
''' address, which is kept in docEnd. When CodeTextBox changes, its timer event runs
''' Carregar_Registro, which either fills every control from the row or clears them to defaults, and
''' also loads or clears docEnd. The save handler runs a fixed chain of checks, then writes a column
''' list and a value list that match by position, then saves docEnd. The delete handler removes the
''' row and then the address. Initialize must run before use, and the Load event calls it. It
''' configures the controls, syncs the dependent labels, and ends with Btn_Novo so the form opens on
''' a fresh code. StatusFlag carries the New_/Changed/Saved state that each handler signals when it
''' finishes.
''' </summary>
Public NotInheritable Class RecordEditForm19

    ''' <summary>
    ''' Address of the current record. Carregar_Registro loads or clears it, OnAddressLinkClicked
    ''' edits it, the save handler writes it, and its UF is used to validate the state registration.
    ''' </summary>
    Private docEnd As NORRARA.Enderecos.DadosEndereco
    ''' <summary>
    ''' Guard for Initialize: once it is True, later calls do nothing unless forcar is passed.
    ''' </summary>
    Private inicializado As Boolean

    ''' <summary>
    ''' Forwards to the parameterless overload so that Initialize can sync the same UI without an
    ''' event.
    ''' </summary>
    Private Sub Alterou_Data_Nasc(ByVal sender As Object, ByVal e As System.EventArgs) Handles InactiveCheckBox.CheckedChanged
        Alterou_Data_Nasc()
    End Sub
    ''' <summary>
    ''' Keeps the inactive date picker in step with the check box. Unchecking parks the date at
    ''' 1/1/1753, and that is the value the save handler writes as the inactive date while the box
    ''' is clear.
    ''' </summary>
    Private Sub Alterou_Data_Nasc()
        If InactiveCheckBox.Checked = True Then
            InactiveCheckBox.Text = StringResources.GetCachedString(1275799169)
            InactiveDatePicker.Visible = True
            ' Each time the box becomes checked, the date resets to today, so a date picked
            ' earlier is lost if the box is unchecked and checked again.
            InactiveDatePicker.Value = Today
            InactiveCheckBox.ForeColor = Color.Red
        Else
            InactiveCheckBox.Text = StringResources.GetCachedString(1276905660)
            InactiveDatePicker.Visible = False
            InactiveDatePicker.Value = #1/1/1753#
            InactiveCheckBox.ForeColor = SystemColors.ControlText
        End If
    End Sub

    ''' <summary>
    ''' The popup's only item is added when the current code already exists in the table, so for a
    ''' new or unsaved code the menu is empty. ShowPopupMenu returns the chosen item's key, which is
    ''' trimmed and lowercased before it is matched.
    ''' </summary>
    Private Sub Foi_Clicado_Btn_Menu(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton.Click
        Dim popup1 As New NORRARA.Visual.PopUpMenu
        Dim resultado As String

        popup1.Title = StringResources.GetCachedString(1275799244)
        ' Val reads the leading number of the text, so empty or non-numeric text becomes 0 and the
        ' lookup targets code 0.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
            popup1.AddMenu(StringResources.GetCachedString(1275799081), StringResources.GetCachedString(1275799068), False, False, True, True, Nothing)
        End If
        resultado = popup1.ShowPopupMenu(MenuButton)
        Select Case LCase(Trim(resultado))
            Case StringResources.GetCachedString(1275799068)
                ' Initialize(True) forces the shared ListaConsulta form to reset, so filters or
                ' state from a previous use do not carry over before the new title, filter and
                ' query are set.
                My.Forms.ListaConsulta.Initialize(True)
                My.Forms.ListaConsulta.PermiteSelecao(False)
                My.Forms.ListaConsulta.DefineTitulo(StringResources.GetCachedString(1275799157) & FullNameTextBox.Text)
                My.Forms.ListaConsulta.DefineFiltro(String.Empty)
                My.Forms.ListaConsulta.ExecutaConsulta(StringResources.GetCachedString(1277035683) & Val(CodeTextBox.Text) & StringResources.GetCachedString(1276644595), StringResources.GetCachedString(1275799457) & Val(CodeTextBox.Text) & StringResources.GetCachedString(1276645201) & FullNameTextBox.Text)
                My.Forms.ListaConsulta.ShowDialog(Me)
        End Select
        popup1 = Nothing
    End Sub

    Private Sub Foi_Clicado_Btn_Apagar(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' The delete runs only if CheckAccess grants Delete mode. The form is disabled for the
        ' duration of the database calls so the user cannot edit or click again meanwhile.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645988), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            Me.Enabled = False

            Dim apagou As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            ' The address is deleted only after the row delete succeeds, so a failed delete leaves
            ' both the row and its address in place.
            If apagou = True Then
                AppSession.Session.FieldValues.Enderecos.DeleteEndereco(EnderecoService.TipoEntidade.Avalista, CInt(Val(CodeTextBox.Text)), EnderecoService.TipoRegistro.Principal)
                If AppSession.ActiveHandle IsNot Nothing Then
                    AppSession.ActiveHandle.AtualizarCodigo()
                End If
            End If

            Me.Enabled = True
            ' Worked cases: after a successful delete the flag becomes Changed, because the
            ' controls still show data that is no longer stored. After a failed delete it becomes
            ' New_ if the flag is gray, otherwise Saved.
            StatusFlag.Signal(If(apagou, NORRARA.Visual.InfoFlag.Flags.Changed, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.New_, NORRARA.Visual.InfoFlag.Flags.Saved)))
        End If
    End Sub

    Private Sub Foi_Clicado_Btn_Gravar(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' The save runs only if CheckAccess grants Save mode. Each blocking check below shows a
        ' message, focuses the offending control and exits before anything is written.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645988), StringResources.GetCachedString(1276644140), DialogMode.Save, True, String.Empty, False) Then
            Dim nomeCampos() As String = {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276954986)}
            Dim msg As String
            Dim resultado As Boolean
            Dim aviso As String

            If FormStateHelpers.ValidateRequiredFields(nomeCampos, New System.Windows.Forms.TextBox() {CodeTextBox, FullNameTextBox}, True) Then
                ' The code must be a positive number. Val("abc") and Val("") give 0 and Val("-5")
                ' gives -5, so all three are refused, while Val("12x") gives 12 and passes.
                If Val(CodeTextBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)
                    Exit Sub
                End If

                ' The document is checked only when it is non-empty. So_Numeros strips it to
                ' digits first, and the radio button decides whether the CNPJ or the CPF rule
                ' applies.
                If DocumentTextBox.Text <> String.Empty And CnpjRadioButton.Checked Then
                    If Not NORRARA.Validacoes.Verifica_CNPJ(NORRARA.Formatacao.So_Numeros(DocumentTextBox.Text, False)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276954999), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(DocumentTextBox, True, True)
                        Exit Sub
                    End If
                ElseIf DocumentTextBox.Text <> String.Empty And CpfRadioButton.Checked Then
                    If Not NORRARA.Validacoes.Verifica_CPF(NORRARA.Formatacao.So_Numeros(DocumentTextBox.Text, False)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276954968), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(DocumentTextBox, True, True)
                        Exit Sub
                    End If
                End If

                ' The state registration is checked only for the CNPJ person type, against the UF
                ' in docEnd. A failure only shows a message; the save continues.
                If StateRegistrationTextBox.Text <> String.Empty And CnpjRadioButton.Checked Then
                    If Not NORRARA.Validacoes.Verifica_InscEst(NORRARA.Formatacao.So_Numeros(StateRegistrationTextBox.Text, False), docEnd.UF) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276958407), MsgBoxStyle.Exclamation, String.Empty)
                    End If
                End If

                Dim email As String = EmailTextBox.Text
                aviso = String.Empty
                ' Verifica_Email receives aviso by reference; its result alone decides whether the
                ' save stops here.
                If Not NORRARA.Validacoes.Verifica_Email(email, aviso) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276171006), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(EmailTextBox, True, True)
                    Exit Sub
                End If

                ' The limit is parsed, formatted to two decimals with the same helper used when
                ' saving, and parsed again, so the check applies to the value that will be stored.
                ' The accepted range is 0 up to but not including 100: 99.5 passes, while 100 and
                ' -1 are refused.
                If NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(CreditLimitTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Duplo)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.Duplo) >= 100 Or NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(CreditLimitTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Duplo)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.Duplo) < 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276517196), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CreditLimitTextBox, True, True)
                    Exit Sub
                End If

                If InactiveCheckBox.Checked = True Then
                    ' An inactive record cannot have a registration date later than its inactive
                    ' date. Equal dates are allowed.
                    If RegistrationDatePicker.Value > InactiveDatePicker.Value Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275799425), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(InactiveDatePicker, True, True)
                        Exit Sub
                    End If
                End If

                ' A reference code of 0 or empty skips both checks. Otherwise the code must exist
                ' in the reference table. A second lookup in this form's table, with a criterion
                ' built from the reference and the current code, refuses the save if it finds a
                ' row.
                If Val(ReferenceCodeTextBox.Text) <> 0 Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(ReferenceCodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275799501), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(ReferenceCodeTextBox, True, True)
                        Exit Sub
                    End If
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276682519) & Val(ReferenceCodeTextBox.Text) & StringResources.GetCachedString(1275731212) & Val(CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275799302), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(ReferenceCodeTextBox, True, True)
                        Exit Sub
                    End If
                End If

                ' Both helpers get False, so neither shows its own box. Each returns empty text or
                ' a message, and the combined text is shown once as information only; it never
                ' stops the save.
                msg = PodeGravarlocalDuplicados(False)
                msg = msg & PodeGravarRelacionamentos(False)

                If msg <> String.Empty Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276170761) & msg, MsgBoxStyle.Information, String.Empty)
                End If

                Me.Enabled = False

                ' A gray flag with a code that is already stored means a new record would
                ' overwrite an existing one, so the record gets a fresh code. LockButton is
                ' checked around Btn_Novo because Carregar_Registro does nothing while it is
                ' checked, which keeps the typed fields from being replaced when the code changes.
                If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    LockButton.Checked = True
                    Btn_Novo(NewButton, New System.EventArgs)
                    LockButton.Checked = False
                End If

                ' The column names and the values are paired by index, with 20 entries in each
                ' array, so a field added or removed must change both arrays at the same position.
                ' The person type goes out as "1" for CPF and "0" otherwise, and numeric boxes
                ' pass through Val, so empty text is stored as "0".
                resultado = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276682506), _
                    New String() {StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1275799386), StringResources.GetCachedString(1276839507), StringResources.GetCachedString(1276682126), StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276679439), StringResources.GetCachedString(1276679450), StringResources.GetCachedString(1276679521), StringResources.GetCachedString(1276679533), StringResources.GetCachedString(1276681375), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276684804), StringResources.GetCachedString(1276681437), StringResources.GetCachedString(1276836121), StringResources.GetCachedString(1276682164), StringResources.GetCachedString(1276958633), StringResources.GetCachedString(1277124808), StringResources.GetCachedString(1276905660), StringResources.GetCachedString(1276836208)}, _
                    New String() {CStr(Val(ReferenceCodeTextBox.Text)), NameTextBox.Text, TradeNameTextBox.Text, CStr(If(CpfRadioButton.Checked, 1, 0)), CStr(Val(CodeTextBox.Text)), FullNameTextBox.Text, DocumentTextBox.Text, StateRegistrationTextBox.Text, PhoneTextBox.Text, FaxTextBox.Text, EmailTextBox.Text, NotesTextBox.Text, CityTextBox.Text, ComplementTextBox.Text, CStr(RegistrationDatePicker.Value), MobileTextBox.Text, CStr(Val(NumberTextBox.Text)), ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(CreditLimitTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Duplo)), String.Empty), CStr(InactiveCheckBox.Checked), CStr(InactiveDatePicker.Value)}, _
                    StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)

                ' The address is saved only when the row write succeeded, using docEnd exactly as
                ' it stands after loading or editing.
                If resultado = True Then
                    AppSession.Session.FieldValues.Enderecos.SaveEndereco(EnderecoService.TipoEntidade.Avalista, CInt(Val(CodeTextBox.Text)), docEnd, EnderecoService.TipoRegistro.Principal)
                    If AppSession.ActiveHandle IsNot Nothing Then
                        AppSession.ActiveHandle.AtualizarCodigo(CInt(Val(CodeTextBox.Text)), False)
                    End If
                End If

                Me.Enabled = True
                ' Worked cases: a successful save gives Saved. A failed save gives New_ if the
                ' flag is gray, otherwise Changed, so unsaved edits stay flagged.
                StatusFlag.Signal(If(resultado, NORRARA.Visual.InfoFlag.Flags.Saved, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.New_, NORRARA.Visual.InfoFlag.Flags.Changed)))
            End If
        End If
    End Sub

    Private Sub Foi_Clicado_Btn_Imprimir(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        ' Printing reuses the preview routine with OutputMode switched to the printer, then puts
        ' the mode back to the screen. This also happens when the preview exits early because the
        ' record does not exist.
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora
        Foi_Clicado_Btn_VisImprimir(PrintPreviewButton, New System.EventArgs)
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Tela
    End Sub

    Private Sub Btn_Primeiro(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        Btn_Mover(NORRARA.Dados.TiposMov.Primeiro)
    End Sub
    Private Sub Btn_Anterior(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        Btn_Mover(NORRARA.Dados.TiposMov.Anterior)
    End Sub
    Private Sub Btn_Proximo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Btn_Mover(NORRARA.Dados.TiposMov.Proximo)
    End Sub
    Private Sub Btn_Ultimo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastButton.Click
        Btn_Mover(NORRARA.Dados.TiposMov.Ultimo)
    End Sub
    ''' <summary>
    ''' All four navigation buttons end here. TBMovimenta receives the table, the current-key
    ''' criterion, the key column, the CodeTextBox control and the direction.
    ''' </summary>
    Private Sub Btn_Mover(ByVal movimento As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text), StringResources.GetCachedString(1276644844), CodeTextBox, movimento, String.Empty, False, String.Empty)
    End Sub

    Private Sub Btn_Novo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Initialize and the save handler also call this, so the fresh code, the focus change and
        ' the New_ signal happen in all three cases.
        CodeTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)
        StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.New_)
    End Sub

    Private Sub Foi_Clicado_Btn_Pesquisa(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeSearchButton.Click
        ' The lookup dialog writes the chosen key into CodeTextBox, and the record then loads
        ' through that box's timer event.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645988), CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub Foi_Clicado_Btn_VisImprimir(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewButton.Click
        ' Nothing can be printed for a code that is not stored, which includes unsaved edits under
        ' a new code.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275798699), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If
        Dim opcoes() As String = {StringResources.GetCachedString(1275798673), StringResources.GetCachedString(1275798723)}
        Dim relatorio As ReportBuilder2
        Dim tipoopcao As Integer

        ' The options dialog returns -1 to skip printing, or 1 for graphic or 2 for text output as
        ' handled below.
        tipoopcao = ReportHelper.ShowPrintOptions(opcoes, Nothing, Me.Name, 0, 0, String.Empty, False)
        If tipoopcao <> -1 Then
            relatorio = New ReportBuilder2
            Select Case tipoopcao
                Case 1
                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Grafico)
                    ' Graphic mode builds the report twice for the same code, differing only in
                    ' the second flag, and passes both results to one AddPage call.
                    My.Forms.PrintPreviewForm.AddPage(relatorio.BuildDetailedOrderReport(CInt(Val(CodeTextBox.Text)), False, False), relatorio.BuildDetailedOrderReport(CInt(Val(CodeTextBox.Text)), True, False), True, False)
                    relatorio = Nothing
                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Grafico, True, False, False, String.Empty, False)
                Case 2
                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Texto)
                    My.Forms.PrintPreviewForm.AddPage(relatorio.BuildDetailedOrderReport(CInt(Val(CodeTextBox.Text)), False, True), String.Empty, True, False)
                    relatorio = Nothing
                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Texto, True, False, False, String.Empty, False)
            End Select
            relatorio = Nothing
            Me.BringToFront()
            NORRARA.Visual.Forms.Foco(Me, True, True)
        End If
    End Sub

    Private Sub Foi_Formatado(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)

        ' The form registers itself in the main window list on load, and the FormClosed handler
        ' makes the same call on close.
        My.Forms.MainForm.AtualizaListaJanelas(Text, Me.Name, False)

        Initialize(False)
    End Sub

    Private Sub formulario_closed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.AtualizaListaJanelas(Text, Me.Name, False)

        ' The form disposes itself once it is closed, so any later use must go through a new
        ' instance.
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal forcar As Boolean = False)
        ' Passing forcar = True reruns the whole setup even after the first run.
        If forcar = True OrElse inicializado = False Then
            StatusFlag.Start(New System.Windows.Forms.Control() {CodeTextBox})
            PrintButton.PermiteImprimir(True)
            PrintPreviewButton.PermiteImprimir(True)
            CodeTextBox.Configura(NORRARA.Visual.TiposDados.Numero, CodeSearchButton, Nothing, 0, False)
            ' The 500 ms timer raises TextChangedTimer, which drives Carregar_Registro, so typing
            ' a code reloads the record after a pause rather than on every keystroke.
            CodeTextBox.AtivaTimer(500)
            DocumentTextBox.Configura(NORRARA.Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
            StateRegistrationTextBox.Configura(NORRARA.Visual.TiposDados.Alfanumerico, Nothing, Nothing, 0, False)
            NumberTextBox.Configura(NORRARA.Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
            CreditLimitTextBox.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ReferenceCodeTextBox.Configura(NORRARA.Visual.TiposDados.Numero, QuickSearchButton, ReferenceLinkLabel, 0, False)

            ' Both UI syncs run here because the radio and check box handlers only fire on a
            ' change. Without these calls the labels and the inactive date picker could start out
            ' of step with the controls' initial states.
            Call Alterou_cbxTpPessoa()
            Call Alterou_Data_Nasc()

            ' Under the logger's restriction 3, the credit limit cannot be edited here, though
            ' saving still writes whatever value the box holds.
            If AppSession.Session.Logger.TemRestricao(3) = True Then
                CreditLimitTextBox.ReadOnly = True
                CreditLimitTextBox.BackColor = System.Drawing.SystemColors.Control
            End If

            ' Btn_Novo runs last, once CodeTextBox and its timer are configured, and inicializado
            ' is set only after the whole setup has finished.
            Call Btn_Novo(Nothing, Nothing)
            inicializado = True
        End If
    End Sub

    Private Sub Carregar_Registro() Handles CodeTextBox.TextChangedTimer
        ' While LockButton is checked, code changes do not load anything; the save handler relies
        ' on this when it assigns a new code.
        If Not LockButton.Checked Then
            StatusFlag.Disabled = True
            Dim rs As NORRARA.Dados.Recordset = Nothing
            ' Any positive row count means a row was found; the first row then fills the controls.
            ' Zero means no record exists, and the Else branch resets everything for a new record.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276835940) & Val(CodeTextBox.Text), rs, String.Empty, True, String.Empty, False) > 0 Then
                ' The stored person type is read as a boolean: true selects CPF and false selects
                ' CNPJ. The radio change also updates the labels through Alterou_cbxTpPessoa.
                If rs.ValueBoolean(StringResources.GetCachedString(1276682126)) Then
                    CpfRadioButton.Checked = True
                Else
                    CnpjRadioButton.Checked = True
                End If
                RegistrationDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1276836121))
                ' Order matters: setting Checked can fire Alterou_Data_Nasc, which resets the
                ' inactive date to today or to 1/1/1753, so the stored date must be assigned after
                ' it, as the next line does.
                InactiveCheckBox.Checked = rs.ValueBoolean(StringResources.GetCachedString(1276905660))
                InactiveDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1276836208))
                FullNameTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1276645214))
                DocumentTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1276679439))
                StateRegistrationTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1276679450))
                PhoneTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1276679521))
                FaxTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1276679533))
                MobileTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1276682164))
                EmailTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1276681375))
                NumberTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1276958633))
                ' The credit limit is shown through the same two-decimal formatting that the save
                ' handler applies.
                CreditLimitTextBox.Text = ReportHelper.FormatTwoDecimalsMasked(CStr(rs.ValueDouble(StringResources.GetCachedString(1277124808), 9)), String.Empty)
                ReferenceCodeTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1276682548))
                ' The address is loaded separately by entity type and code, and AddressTextBox
                ' shows its formatted text.
                docEnd = AppSession.Session.FieldValues.Enderecos.LoadEndereco(EnderecoService.TipoEntidade.Avalista, CInt(Val(CodeTextBox.Text)), EnderecoService.TipoRegistro.Principal)
                AddressTextBox.Text = NORRARA.Enderecos.MontaEnderecoTelas(docEnd, String.Empty, String.Empty, False)
                NotesTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1276644303))
                NameTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1275799386))
                CityTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1276684804))
                ComplementTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1276680702))
                TradeNameTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1276839507))
                ' A found row leaves the flag at Saved, and a missing one, in the Else branch, at
                ' Changed.
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Saved)
            Else
                ' Defaults for a code with no row: CPF, registration today, active, and all text
                ' fields empty.
                CpfRadioButton.Checked = True
                RegistrationDatePicker.Value = Today
                ' The date is set first, so the value stays 1/1/1753 whether or not clearing the
                ' check box fires the handler.
                InactiveDatePicker.Value = #1/1/1753#
                InactiveCheckBox.Checked = False
                FullNameTextBox.Text = String.Empty
                DocumentTextBox.Text = String.Empty
                StateRegistrationTextBox.Text = String.Empty
                PhoneTextBox.Text = String.Empty
                FaxTextBox.Text = String.Empty
                MobileTextBox.Text = String.Empty
                EmailTextBox.Text = String.Empty
                NumberTextBox.Text = String.Empty
                CreditLimitTextBox.Text = String.Empty
                ReferenceCodeTextBox.Text = String.Empty
                ' docEnd is reset as well, so the previous record's address cannot be saved under
                ' the new code.
                docEnd = NORRARA.Enderecos.LimpaEndereco()
                AddressTextBox.Text = NORRARA.Enderecos.MontaEnderecoTelas(docEnd, String.Empty, String.Empty, False)
                NotesTextBox.Text = String.Empty
                NameTextBox.Text = String.Empty
                CityTextBox.Text = String.Empty
                ComplementTextBox.Text = String.Empty
                TradeNameTextBox.Text = String.Empty
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Changed)
            End If
            rs = Nothing
            StatusFlag.Disabled = False
        End If
    End Sub

    Public Sub OnAddressLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AddressLinkLabel.LinkClicked
        ' The address dialog is loaded from docEnd. Confirmed values are copied back into docEnd
        ' only; nothing is written until the next save.
        My.Forms.ClientRecord.Initialize(False)
        My.Forms.ClientRecord.CarregaEndereco(docEnd.Rua, docEnd.Numero, docEnd.Complemento, docEnd.Bairro, docEnd.Cidade, docEnd.CEP, docEnd.UF, docEnd.Pais, docEnd.Obs, docEnd.CodigoIBGE, StringResources.GetCachedString(1276939663))
        My.Forms.ClientRecord.ShowDialog(Me)
        If My.Forms.ClientRecord.Confirmou Then
            docEnd.Rua = My.Forms.ClientRecord.RetRua
            docEnd.Numero = My.Forms.ClientRecord.RetNumero
            docEnd.Complemento = My.Forms.ClientRecord.RetComplemento
            docEnd.Bairro = My.Forms.ClientRecord.RetBairro
            docEnd.Cidade = My.Forms.ClientRecord.RetCidade
            docEnd.CEP = My.Forms.ClientRecord.RetCEP
            docEnd.UF = My.Forms.ClientRecord.RetUF
            docEnd.Pais = My.Forms.ClientRecord.RetPais
            docEnd.Obs = My.Forms.ClientRecord.RetObs
            AddressTextBox.Text = NORRARA.Enderecos.MontaEnderecoTelas(docEnd, String.Empty, String.Empty, False)
            docEnd.CodigoIBGE = My.Forms.ClientRecord.RetCodigoIBGE
        End If
        ' Setting the default instance to Nothing makes the next use of My.Forms.ClientRecord
        ' create a fresh dialog rather than reuse this one.
        My.Forms.ClientRecord = Nothing
    End Sub

    Public Sub OnEmailLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles EmailLinkLabel.LinkClicked
        ' The command text is a resource prefix followed by the e-mail text as typed; nothing runs
        ' if that text is empty.
        NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1276957884) & EmailTextBox.Text, String.Empty, False, True)
    End Sub

    Private Sub TpPessoaFisica_Alterou_Valor(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CpfRadioButton.CheckedChanged
        Alterou_cbxTpPessoa()
    End Sub
    Private Sub TpPessoaJuridica_Alterou_Valor(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CnpjRadioButton.CheckedChanged
        Alterou_cbxTpPessoa()
    End Sub
    ''' <summary>
    ''' CNPJ chooses one set of label texts and every other state chooses the other.
    ''' CompanyNameLabel's text is later reused to build the duplicates message.
    ''' </summary>
    Private Sub Alterou_cbxTpPessoa()
        If CnpjRadioButton.Checked = True Then
            FullNameLabel.Text = StringResources.GetCachedString(1276957838)
            CompanyNameLabel.Text = StringResources.GetCachedString(1276955079)
            StateRegistrationLabel.Text = StringResources.GetCachedString(1276955037)
        Else
            FullNameLabel.Text = StringResources.GetCachedString(1276645214)
            CompanyNameLabel.Text = StringResources.GetCachedString(1277100227)
            StateRegistrationLabel.Text = StringResources.GetCachedString(1277100256)
        End If
    End Sub

    Public Sub OnWebsiteLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles WebsiteLinkLabel.LinkClicked
        ' The site address is read from ComplementTextBox. If the prefix is absent anywhere in the
        ' text (compared case-insensitively), it is prepended and written back into the box, so
        ' the field that gets saved changes too.
        If Trim(ComplementTextBox.Text) <> String.Empty Then
            If InStr(1, ComplementTextBox.Text, StringResources.GetCachedString(1276957874), CompareMethod.Text) <= 0 Then
                ComplementTextBox.Text = StringResources.GetCachedString(1276957874) & ComplementTextBox.Text
            End If
            NORRARA.Geral.ExecutarCMD(ComplementTextBox.Text, String.Empty, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string when the document is blank or no other row matches. Otherwise it
    ''' returns a message listing each matching row as code and name, and shows it only when
    ''' exibirMensagem is True.
    ''' </summary>
    Private Function PodeGravarlocalDuplicados(ByRef exibirMensagem As Boolean) As String
        Dim SqlRecordset As String
        Dim msgIF As String
        Dim RSRApoio As NORRARA.Dados.Recordset = Nothing

        SqlRecordset = String.Empty
        If Trim(DocumentTextBox.Text) = String.Empty Then
            PodeGravarlocalDuplicados = String.Empty
        Else
            ' Each apostrophe in the document text is doubled, as a quoted SQL literal requires,
            ' before the text is placed into the query with the current code.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275798572) & Replace(DocumentTextBox.Text, "'", "''") & StringResources.GetCachedString(1276171222) & Val(CodeTextBox.Text), RSRApoio, String.Empty, True, String.Empty, False) > 0 Then
                While Not RSRApoio.EOF
                    SqlRecordset = SqlRecordset & StringResources.GetCachedString(1276171051) & RSRApoio.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645201) & RSRApoio.Value(StringResources.GetCachedString(1276645214))
                    RSRApoio.MoveNext()
                End While
            End If

            ' Several resource substrings are removed from the person-type label text so that what
            ' remains can name the document type inside the message.
            msgIF = Replace(CompanyNameLabel.Text, StringResources.GetCachedString(1276171062), String.Empty)
            msgIF = Replace(msgIF, StringResources.GetCachedString(1276644207), String.Empty)
            msgIF = Replace(msgIF, StringResources.GetCachedString(1276171062), String.Empty)
            msgIF = Replace(msgIF, StringResources.GetCachedString(1276171070), String.Empty)
            msgIF = StringResources.GetCachedString(1276171014) & msgIF & StringResources.GetCachedString(1275798626) & SqlRecordset

            ' The message is returned only when at least one row was listed; otherwise the result
            ' is empty text.
            If SqlRecordset <> String.Empty Then
                If exibirMensagem = True Then NORRARA.Geral.MsgBox(msgIF, MsgBoxStyle.Exclamation, String.Empty)
                PodeGravarlocalDuplicados = msgIF
            Else
                PodeGravarlocalDuplicados = String.Empty
            End If
        End If
    End Function

    ''' <summary>
    ''' Works like PodeGravarlocalDuplicados but matches on the full name. A non-empty result starts
    ''' with its own resource prefix so that it reads as a separate section when the save handler
    ''' appends it to the duplicates text.
    ''' </summary>
    Private Function PodeGravarRelacionamentos(ByRef exibirMensagem As Boolean) As String
        Dim SqlRecordset As String
        Dim msgIF As String
        Dim RSRApoio As NORRARA.Dados.Recordset = Nothing

        SqlRecordset = String.Empty
        If Trim(FullNameTextBox.Text) = String.Empty Then
            PodeGravarRelacionamentos = String.Empty
        Else
            ' Apostrophes in the name are doubled before the text is placed into the query
            ' alongside the current code.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275798620) & Replace(FullNameTextBox.Text, "'", "''") & StringResources.GetCachedString(1276171222) & Val(CodeTextBox.Text), RSRApoio, String.Empty, True, String.Empty, False) > 0 Then
                While Not RSRApoio.EOF
                    SqlRecordset = SqlRecordset & StringResources.GetCachedString(1276171051) & RSRApoio.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645201) & RSRApoio.Value(StringResources.GetCachedString(1276645214))
                    RSRApoio.MoveNext()
                End While
            End If

            msgIF = StringResources.GetCachedString(1275798930) & SqlRecordset

            If SqlRecordset <> String.Empty Then
                If exibirMensagem = True Then NORRARA.Geral.MsgBox(msgIF, MsgBoxStyle.Exclamation, String.Empty)
                PodeGravarRelacionamentos = StringResources.GetCachedString(1276644990) & msgIF
            Else
                PodeGravarRelacionamentos = String.Empty
            End If
        End If
    End Function

    Private Sub AddressTextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AddressTextBox.KeyDown
        ' F4 in the address box opens the same dialog as the address link.
        If e.KeyCode = Keys.F4 Then OnAddressLinkClicked(Nothing, Nothing)
    End Sub

    Private Sub Foi_Clicado_Btn_PesqReferencia(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        ' The chosen key goes into ReferenceCodeTextBox, whose TextChanged handler then refreshes
        ' the description.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), ReferenceCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub ReferenceCodeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReferenceCodeTextBox.TextChanged
        ' The lookup runs on every text change, not on the 500 ms timer. Val turns empty text into
        ' 0, which points the lookup at code 0.
        DescriptionTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(ReferenceCodeTextBox.Text), False)
    End Sub

    Public Sub OnReferenceLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ReferenceLinkLabel.LinkClicked
        ' The reference code is copied into CustomerForm2's CodeTextBox only when
        ' ShowOrActivateForm returns True.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            My.Forms.CustomerForm2.CodeTextBox.Text = ReferenceCodeTextBox.Text
        End If
    End Sub
End Class
