' Edits one row of CADASTROIMPRESSORAS, keyed by the integer in CodeTextBox. Each change to that
' code runs CodeTextBox_TextChanged, which fills every control from the row or clears them, and
' StatusFlag shows green for a found row and red for a missing one; New requests a fresh code and
' marks the form gray. Save writes the controls into columns through two parallel arrays, and
' Delete removes the row by the same CODIGO criterion. Picking a type in TypeComboBox switches the
' unit controls on or off through SetUnitMode, and any UnitTextBox change looks up a name in
' FORNECEDORES.
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA.Geral
Imports NORRARA.Formatacao
Imports sql=NORRARA.Dados.MontaSQL
Imports cl=QUAVOTRA.Classes

Partial Public NotInheritable Class RecordEditForm8
    ''' <summary>
    ''' Guards Initialize so that the combo items and field setup are built once, unless a caller
    ''' forces a rebuild.
    ''' </summary>
    Private isInitialized As Boolean

#Region "Métodos Privados"
    ''' <summary>
    ''' True makes QuantityTextBox read-only, gives it DetailTextBox's back colour and shows the
    ''' unit lookup controls. False restores TitleTextBox's colour, hides those controls and clears
    ''' the unit.
    ''' </summary>
    Private Sub SetUnitMode(ByVal ao As Boolean)
        If (ao) Then
            Me.QuantityTextBox.ReadOnly = True
            Me.QuantityTextBox.BackColor = Me.DetailTextBox.BackColor
            Me.UnitTextBox.Visible = True
            Me.EditLinkLabel.Visible = True
            Me.UnitSearchButton.Visible = True
            Me.DetailTextBox.Visible = True
            ' Setting the text raises UnitTextBox_TextChanged, so DetailTextBox is refreshed from
            ' FORNECEDORES at once.
            Me.UnitTextBox.Text = CStr(BillingCalculator.GetPendingCount(True, 0))
        Else
            Me.QuantityTextBox.ReadOnly = False
            Me.QuantityTextBox.BackColor = Me.TitleTextBox.BackColor
            Me.UnitTextBox.Visible = False
            Me.EditLinkLabel.Visible = False
            Me.UnitSearchButton.Visible = False
            Me.DetailTextBox.Visible = False
            Me.UnitTextBox.Text = String.Empty
        End If
    End Sub

#End Region

#Region "Eventos Privados"
    ''' <summary>
    ''' DetailGroup is hidden first and shown again only by the branches that ask for it. Every
    ''' listed code except 999 shows it, while 999 turns on unit mode with the group still hidden.
    ''' Any other value, including 0 from "0 - SELECIONE...", clears the quantity and turns unit
    ''' mode off.
    ''' </summary>
    Private Sub TypeComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TypeComboBox.SelectedIndexChanged
        Me.DetailGroup.Visible = False
        ' Val reads only the leading number of an item, so "104 - Direção" gives 104.
        Dim vhy As Double = Val(TypeComboBox.Text)
        If vhy = 748 Then
            Me.QuantityTextBox.Text = 748
            Me.DetailGroup.Visible = True
            Me.SetUnitMode(True)
        ElseIf vhy = 104 Then
            Me.QuantityTextBox.Text = 104
            Me.DetailGroup.Visible = True
            Me.SetUnitMode(True)
        ElseIf vhy = 1 Then
            Me.QuantityTextBox.Text = 1
            Me.DetailGroup.Visible = True
            Me.SetUnitMode(True)
        ElseIf vhy = 41 Then
            Me.QuantityTextBox.Text = 41
            Me.DetailGroup.Visible = True
            Me.SetUnitMode(True)
        ElseIf vhy = 237 Then
            Me.QuantityTextBox.Text = 237
            Me.DetailGroup.Visible = True
            Me.SetUnitMode(True)
        ElseIf vhy = 33 Then
            Me.QuantityTextBox.Text = 33
            Me.DetailGroup.Visible = True
            Me.SetUnitMode(True)
        ElseIf vhy = 422 Then
            Me.QuantityTextBox.Text = 422
            Me.DetailGroup.Visible = True
            Me.SetUnitMode(True)
        ElseIf vhy = 341 Then
            Me.QuantityTextBox.Text = 341
            Me.DetailGroup.Visible = True
            Me.SetUnitMode(True)
        ElseIf vhy = 999 Then
            Me.QuantityTextBox.Text = 999
            Me.SetUnitMode(True)
        Else
            Me.QuantityTextBox.Text = String.Empty
            Me.SetUnitMode(False)
        End If
    End Sub

    ''' <summary>
    ''' Opens the shared lookup dialog titled "Máquinas", with UnitTextBox as its target control.
    ''' </summary>
    Private Sub bLocaModelo(ByVal sender As Object, ByVal e As EventArgs) Handles UnitSearchButton.Click
        FormStateHelpers.ShowLookupDialog("Máquinas", Me.UnitTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Legal, String.Empty)
    End Sub

    ''' <summary>
    ''' Nothing is deleted unless CheckAccess returns True after showing its warning. The form is
    ''' disabled for the length of the database call.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If AccessControl.CheckAccess("Impressoras", "A alteração pode resetar outros campos inseridos no cadastro!", DialogMode.Exclamacao, True, String.Empty, False) Then
            Me.Enabled = False
            ' Val gives 0 for blank or non-numeric text, so the criterion becomes CODIGO = 0.
            Dim vxs As Boolean = AppSession.GetDatabase().TBApagaRegistro("CADASTROIMPRESSORAS", "CODIGO = " & Val(Me.CodeTextBox.Text), True, True, False, "MODIFICATIVO", String.Empty, String.Empty)
            Me.Enabled = True
            ' A successful delete shows red, as the row no longer exists. A failed one leaves a
            ' gray form gray and shows green otherwise.
            Me.StatusFlag.Signal(If(vxs, InfoFlag.Flags.Vermelho, If(Me.StatusFlag.IsGray, InfoFlag.Flags.Cinza, InfoFlag.Flags.Verde)))
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If AccessControl.CheckAccess("Impressoras", "A alteração pode resetar outros campos inseridos no cadastro!", DialogMode.Informacao, True, String.Empty, False) Then
            ' CodeTextBox and TitleTextBox must both be filled before anything else is checked.
            If FormStateHelpers.ValidateRequiredFields(New String() {"", ""}, New System.Windows.Forms.TextBox() {Me.CodeTextBox, Me.TitleTextBox}, True) Then
                ' Text such as "0" passes the required check, but Val gives 0, so the save is
                ' refused and focus returns to the code.
                If (Val(Me.CodeTextBox.Text) <= 0) Then
                    NORRARA.Geral.MsgBox("Modelo deve ser informado para gravação!", MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(Me.CodeTextBox, True, True)
                    Return
                End If
                Me.Enabled = False
                ' A gray flag means the code came from NewButton and was never saved, so if a row
                ' with that code now exists, a new code is requested. LockButton is checked around
                ' the call so CodeTextBox_TextChanged does not reload or clear the typed fields
                ' when the code changes. And evaluates both operands, so the existence query runs
                ' even when the flag is not gray.
                If Me.StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste("CADASTROIMPRESSORAS", "CODIGO = " & Val(Me.CodeTextBox.Text), True, String.Empty) Then
                    Me.LockButton.Checked = True
                    NewButton_Click(Me.NewButton, New EventArgs)
                    Me.LockButton.Checked = False
                End If
                Dim vt As String = "CADASTROIMPRESSORAS"
                ' Column names, which pair index by index with the values in vw, so any added
                ' column must go at the same position in both arrays.
                Dim vu As String() =
                {
                 "DESABILITADO",
                 "CODIGOPESSOA",
                 "MODELO",
                 "SERIE",
                 "DEFEITOS",
                 "CODIGOLEITURA",
                 "LEITURA",
                 "NF",
                 "REVENDA",
                 "MODELOUNIDADE",
                 "MARCAUNIDADE",
                 "TELEFONEUNIDADE",
                 "TELEFONECONTATO",
                 "SALTOPAGINAS"
                }
                ' TypeComboBox.Text is stored twice, as CODIGOLEITURA (its numeric prefix through
                ' Val) and as LEITURA (the full item text). DefaultCheckBox goes to DESABILITADO
                ' and ActiveCheckBox to SALTOPAGINAS, and both phone-like fields pass through
                ' So_Numeros first.
                Dim vw As Object() =
                {
                 Me.DefaultCheckBox.Checked,
                 Val(Me.UnitTextBox.Text),
                 Val(Me.CodeTextBox.Text),
                 Me.TitleTextBox.Text,
                 Me.NotesTextBox.Text,
                 Val(Me.TypeComboBox.Text),
                 Me.TypeComboBox.Text,
                 Val(Me.NumberTextBox.Text),
                 Val(Me.FiscalCodeTextBox.Text),
                 Me.QuantityTextBox.Text,
                 Me.ReferenceTextBox.Text,
                 So_Numeros(Me.PhoneTextBox.Text, False),
                 So_Numeros(Me.TaxIdTextBox.Text, False),
                 Me.ActiveCheckBox.Checked
                }
                Dim vs As String = String.Empty
                ' Inserts or updates by the same CODIGO criterion, and the returned flag decides
                ' the status colour below.
                Dim vx As Boolean = AppSession.GetDatabase().TBGravaRegistro(vt, vu, vw, "CODIGO = " & Val(Me.CodeTextBox.Text), True, True, "MODIFICATIVO", String.Empty, True, False, False, String.Empty, vs)
                ' PRIVADO is written only after a successful save with DefaultCheckBox ticked. If
                ' that write fails, the user gets a warning but vx and the green status are
                ' unchanged.
                If (vx AndAlso Me.DefaultCheckBox.Checked) Then
                    If Not (AppSession.GetDatabase().TBAlteraRegistro("CADASTROIMPRESSORAS", "PRIVADO", "CODIGO = " & Val(Me.CodeTextBox.Text), True, String.Empty)) Then
                        NORRARA.Geral.MsgBox("OBS: Problemas ao gravar o campo privado!", MsgBoxStyle.Exclamation, String.Empty)
                    End If
                End If
                Me.Enabled = True
                ' Green on success. On failure, a gray form stays gray and any other goes red.
                Me.StatusFlag.Signal(If(vx, InfoFlag.Flags.Verde, If(Me.StatusFlag.IsGray, InfoFlag.Flags.Cinza, InfoFlag.Flags.Vermelho)))
            End If
        End If
    End Sub

    Private Sub FirstButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        MoveRecord(TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        MoveRecord(TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        MoveRecord(TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastButton.Click
        MoveRecord(TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' Passes the table, the current code criterion, the MODELO column, CodeTextBox as target and
    ''' the direction. Any code written into CodeTextBox loads its row through
    ''' CodeTextBox_TextChanged.
    ''' </summary>
    Private Sub MoveRecord(ByVal vC As TiposMov)
        AppSession.GetDatabase().TBMovimenta("CADASTROIMPRESSORAS", "CODIGO = " & Val(Me.CodeTextBox.Text), "MODELO", Me.CodeTextBox, vC, String.Empty, False, String.Empty)
    End Sub

    ''' <summary>
    ''' The new code is taken from the MODELO column. Setting it raises CodeTextBox_TextChanged,
    ''' which clears the fields and signals red unless LockButton is checked, and the gray signal
    ''' then replaces that red. Save reads the gray flag as meaning the record is new.
    ''' </summary>
    Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        Dim vz As NORRARA.Visual.TextBox = Me.CodeTextBox
        vz.Text = AppSession.GetDatabase().TBNovoCodigo("CADASTROIMPRESSORAS", "MODELO", String.Empty, False, True, False, String.Empty, String.Empty)
        Forms.Foco(Me.CodeTextBox, True, True)
        Me.StatusFlag.Signal(InfoFlag.Flags.Cinza)
    End Sub

    Private Sub CodeSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeSearchButton.Click
        FormStateHelpers.ShowLookupDialog("Impressoras", Me.CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Legal, String.Empty)
    End Sub

    ''' <summary>
    ''' Reports to MainForm with the same arguments used in Load, then disposes the form.
    ''' </summary>
    Private Sub RecordEditForm8_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.RegisterOpenWindow(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub
#End Region

#Region "Métodos Públicos"
    ''' <summary>
    ''' Sets the icon, registers the window with MainForm and runs the one-time setup.
    ''' </summary>
    Private Sub Formularios_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon("EXE_ICONE", 0)
        My.Forms.MainForm.RegisterOpenWindow(Text, Me.Name, False)
        Me.Initialize()
    End Sub

    ''' <summary>
    ''' Passing True rebuilds the combo and field setup even after a first run.
    ''' </summary>
    Public Sub Initialize(Optional aI As Boolean = False)
        If (aI OrElse (Not Me.isInitialized)) Then
            Me.StatusFlag.Start(New Control() {Me.CodeTextBox})
            Me.TypeComboBox.Items.Clear()
            Me.TypeComboBox.Items.Add("0 - SELECIONE...")
            Me.TypeComboBox.Items.Add(1 & " - Apresentação")
            Me.TypeComboBox.Items.Add(33 & " - Call Center")
            Me.TypeComboBox.Items.Add(41 & " - Comercial")
            Me.TypeComboBox.Items.Add(104 & " - Direção")
            Me.TypeComboBox.Items.Add(237 & " - Logistica/Manutenção")
            ' Only the label of item 341 depends on IsSpecialBankCode, and its numeric prefix is
            ' the same either way.
            If (BankSlipLayout.IsSpecialBankCode()) Then
                Me.TypeComboBox.Items.Add(341 & " - Painel")
            Else
                Me.TypeComboBox.Items.Add(341 & " - Graça")
            End If
            Me.TypeComboBox.Items.Add(422 & " - Presidência")
            Me.TypeComboBox.Items.Add(999 & " - Outros")
            ' Raises TypeComboBox_SelectedIndexChanged with Val = 0, so the form starts with unit
            ' mode off.
            Me.TypeComboBox.SelectedIndex = 0
            Me.CodeTextBox.Configura(TiposDados.ApenasInteiros, Me.CodeSearchButton, Nothing, 0, False)
            Me.NumberTextBox.Configura(TiposDados.ApenasInteiros, Nothing, Nothing, 0, False)
            Me.FiscalCodeTextBox.Configura(TiposDados.ApenasInteiros, Nothing, Nothing, 0, False)
            Me.QuantityTextBox.Configura(TiposDados.Inteiro64bits, Nothing, Nothing, 0, False)
            Me.ReferenceTextBox.Configura(TiposDados.ApenasInteiros, Nothing, Nothing, 0, False)
            Me.PhoneTextBox.Configura(TiposDados.ApenasInteiros, Nothing, Nothing, 0, False)
            Me.TaxIdTextBox.Configura(TiposDados.ApenasInteiros, Nothing, Nothing, 0, False)
            Me.UnitTextBox.Configura(TiposDados.ApenasInteiros, Me.UnitSearchButton, Me.EditLinkLabel, 0, False)
            ' When the feature-flag checks fail, DataGroup is hidden and NotesTextBox grows by its
            ' height to fill the space.
            If Not AppSession.Session.FeatureFlags.HasAccess(True, False) OrElse Not AppSession.Session.FeatureFlags.IsEnabled() Then
                Me.DataGroup.Visible = False
                Me.NotesTextBox.Height = Me.NotesTextBox.Height + Me.DataGroup.Height
            End If
            ' The form opens on a freshly issued code with a gray flag. Sender and e are not read
            ' by the handler, so Nothing is accepted.
            Me.NewButton_Click(Nothing, Nothing)
            Me.isInitialized = True
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Opens or activates the ControlHandle form, and only when that call returns True copies the
    ''' current unit code into its CodeTextBox.
    ''' </summary>
    Public Sub OnEditLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles EditLinkLabel.LinkClicked
        Dim ms As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.ControlHandle, False, False, True, True, "Máquinas", DialogMode.Nenhum, DialogResult.None)
        If (ms) Then
            My.Forms.ControlHandle.CodeTextBox.Text = Me.UnitTextBox.Text
        End If
    End Sub

    Private Sub CodeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeTextBox.TextChanged
        Dim va As Recordset = Nothing
        ' LockButton checked means Save is replacing the code, so the loaded fields are kept as
        ' they are.
        If Not (Me.LockButton.Checked) Then
            Me.StatusFlag.Disabled = True
            ' Any positive row count counts as found, and the values are read from the recordset
            ' va.
            If (AppSession.GetDatabase().TBExecutaSql("SELECT * FROM CADASTROIMPRESSORAS WHERE CODIGO = " & Val(Me.CodeTextBox.Text), va, String.Empty, True, String.Empty, False) > 0) Then
                Me.TitleTextBox.Text = va.Value("SERIE")
                Me.NotesTextBox.Text = va.Value("DEFEITOS")
                ' Setting SelectedIndex runs the type handler, which can write QuantityTextBox and
                ' UnitTextBox. MODELOUNIDADE and CODIGOPESSOA are assigned afterwards so the
                ' stored values win, and moving these lines above this one would let the handler
                ' overwrite them.
                Me.TypeComboBox.SelectedIndex = Forms.LocalizaItemCombo(Me.TypeComboBox, Val(va.Value("CODIGOLEITURA")), True, True, -1)
                Me.NumberTextBox.Text = va.Value("NF")
                Me.FiscalCodeTextBox.Text = va.Value("REVENDA")
                Me.QuantityTextBox.Text = va.Value("MODELOUNIDADE")
                Me.ReferenceTextBox.Text = va.Value("MARCAUNIDADE")
                Me.PhoneTextBox.Text = va.Value("TELEFONEUNIDADE")
                Me.TaxIdTextBox.Text = va.Value("TELEFONECONTATO")
                Me.UnitTextBox.Text = va.Value("CODIGOPESSOA")
                ' Any nonzero stored value ticks the box. For example "1" ticks it, while "0" or
                ' an empty value (Val gives 0) leaves it clear.
                Me.ActiveCheckBox.Checked = Not (Val(va.Value("SALTOPAGINAS")) = 0)
                Me.DefaultCheckBox.Checked = Not (Val(va.Value("DESABILITADO")) = 0)
                Me.StatusFlag.Signal(InfoFlag.Flags.Verde)
            Else
                Me.TitleTextBox.Text = String.Empty
                Me.NotesTextBox.Text = String.Empty
                Me.NumberTextBox.Text = String.Empty
                Me.FiscalCodeTextBox.Text = String.Empty
                ' Resetting to index 0 runs the type handler's default branch, which turns unit
                ' mode off and clears the quantity.
                Me.TypeComboBox.SelectedIndex = 0
                Me.UnitTextBox.Text = String.Empty
                Me.QuantityTextBox.Text = String.Empty
                Me.ReferenceTextBox.Text = String.Empty
                Me.PhoneTextBox.Text = String.Empty
                Me.TaxIdTextBox.Text = String.Empty
                ' A code with no row starts with ActiveCheckBox ticked and DefaultCheckBox clear,
                ' so those are the values a new record is saved with.
                Me.ActiveCheckBox.Checked = True
                Me.DefaultCheckBox.Checked = False
                Me.StatusFlag.Signal(InfoFlag.Flags.Vermelho)
            End If
            va = Nothing
            Me.StatusFlag.Disabled = False
        End If
    End Sub

    Private Sub UnitTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnitTextBox.TextChanged
        ' Runs on every edit and every assignment, including the clears above. A blank unit looks
        ' up CODIGO = 0.
        Me.DetailTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela("FORNECEDORES", "NOME", "CODIGO = " & Val(Me.UnitTextBox.Text), False)
    End Sub
End Class
