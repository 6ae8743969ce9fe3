Partial Public NotInheritable Class AccountForm

#Region "Comboboxes"

    ''' <summary>
    ''' Rebuilds the address-type list, because its allowed entries depend on the person-type combo
    ''' and the DDD combo. Val reads the leading number of the combo text, so text with no leading
    ''' digits gives 0. When the person type is 1, two entries are offered. Otherwise the DDD value
    ''' decides: 2 gets its own single entry, while 1 and every other value, including 0, get the
    ''' same single entry.
    ''' </summary>
    Private Sub Cb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbClientesEnderecosFoneDDD.SelectedIndexChanged
        Dim vClientesEnderecosTipo As String

        ' Keeps the current text before Items.Clear wipes the list, so the same choice can be
        ' found again in the rebuilt list.
        vClientesEnderecosTipo = cbClientesEnderecosTipo.Text
        cbClientesEnderecosTipo.Items.Clear()
        If Val(cbClientesEnderecosTipoPessoaFisicaJuridica.Text) = 1 Then
            cbClientesEnderecosTipo.Items.Add(StringResources.GetCachedString(1277029425))
            cbClientesEnderecosTipo.Items.Add(StringResources.GetCachedString(1277029439))
        Else
            Select Case Val(cbClientesEnderecosFoneDDD.Text)
                Case 2
                    cbClientesEnderecosTipo.Items.Add(StringResources.GetCachedString(1277029381))
                Case 1
                    cbClientesEnderecosTipo.Items.Add(StringResources.GetCachedString(1277029394))
                Case Else
                    cbClientesEnderecosTipo.Items.Add(StringResources.GetCachedString(1277029394))
            End Select
        End If
        ' Reselects the saved text in the new list. This is why a DDD change keeps the address
        ' type when the old value is still offered.
        cbClientesEnderecosTipo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(cbClientesEnderecosTipo, vClientesEnderecosTipo, False, False, -1)
    End Sub

    ''' <summary>
    ''' Shows or hides the location, CEP and DDD controls by person type and resizes the complement
    ''' box to fill the freed space. It is also called directly from Initialize and
    ''' TbDoc_TextChanged, so the layout follows a selection made in code.
    ''' </summary>
    Private Sub CbPessoaFisicaJuridica_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbClientesEnderecosTipoPessoaFisicaJuridica.SelectedIndexChanged
        If Val(cbClientesEnderecosTipoPessoaFisicaJuridica.Text) = 1 Then
            lbClientesEnderecosTipoPessoa.Visible = False
            cbClientesEnderecosFoneDDD.Visible = False
            ' Resetting the DDD combo raises its SelectedIndexChanged when the index changes, and
            ' clearing the location text raises tbClientesEnderecosLocal_TextChanged, which
            ' refreshes the CEP box.
            cbClientesEnderecosFoneDDD.SelectedIndex = 0
            tbClientesEnderecosLocal.Text = String.Empty
            tbClientesEnderecosLocal.Visible = False
            llClientesEnderecosLocalPesquisar.Visible = False
            btClientesEnderecosLocalPesquisar.Visible = False
            tbClientesEnderecosCEP.Visible = False
            ' If Panel3 sits above the location box, the complement box stretches to the bottom of
            ' the client area; otherwise it stops above Panel3. Both leave a 3-pixel margin, e.g.
            ' Panel3.Top 300 and complement Top 200 give a height of 97.
            If Panel3.Top < tbClientesEnderecosLocal.Top Then
                tbClientesEnderecosComplemento.Height = ClientRectangle.Height - tbClientesEnderecosComplemento.Top - 3
            Else
                tbClientesEnderecosComplemento.Height = Panel3.Top - tbClientesEnderecosComplemento.Top - 3
            End If
        Else
            lbClientesEnderecosTipoPessoa.Visible = True
            cbClientesEnderecosFoneDDD.Visible = True
            tbClientesEnderecosLocal.Visible = True
            llClientesEnderecosLocalPesquisar.Visible = True
            btClientesEnderecosLocalPesquisar.Visible = True
            tbClientesEnderecosCEP.Visible = True
            ' Same sizing rule as the hidden case, so the complement box height is recalculated
            ' whichever way the person type switches.
            If Panel3.Top < tbClientesEnderecosLocal.Top Then
                tbClientesEnderecosComplemento.Height = ClientRectangle.Height - tbClientesEnderecosComplemento.Top - 3
            Else
                tbClientesEnderecosComplemento.Height = Panel3.Top - tbClientesEnderecosComplemento.Top - 3
            End If
        End If
        ' The address-type list depends on the person type, so it is rebuilt after every
        ' person-type change, not only on DDD changes.
        Cb_SelectedIndexChanged(cbClientesEnderecosFoneDDD, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Shows the inactive box in red while checked and in the system menu-text colour otherwise;
    ''' the checked state itself is what gets saved.
    ''' </summary>
    Private Sub CkInativo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckClientesEnderecosInativo.CheckedChanged
        If ckClientesEnderecosInativo.Checked Then
            ckClientesEnderecosInativo.ForeColor = Color.Red
        Else
            ckClientesEnderecosInativo.ForeColor = System.Drawing.SystemColors.MenuText
        End If
    End Sub

#End Region

#Region "AssinaturaDeFuncoes"

    Private Sub BtLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClientesEnderecosLocalPesquisar.Click

        ' Opens the lookup dialog and writes the chosen value into the location box, which in turn
        ' refreshes the CEP box through its TextChanged handler.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), tbClientesEnderecosLocal, StringResources.GetCachedString(1277029403), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Deletes the current record and its grid rows. Deletion is refused when a matching row exists
    ''' in another table. Otherwise access is checked, and the grid rows are removed only after the
    ''' main delete succeeds.
    ''' </summary>
    Private Sub BtExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click

        Dim aceito As Boolean

        ' Quotes in the code are doubled before it is put into the filter text, e.g. O'Neil
        ' becomes O''Neil. When this lookup finds a row keyed by the code, the delete stops with a
        ' message.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1277029466) & Replace(Me.tbClientesEnderecosDoc.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277029799), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646888), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            ' The form is disabled while the database calls run so no second click can start
            ' another operation; it is re-enabled once they finish.
            Me.Enabled() = False

            aceito = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276765666), StringResources.GetCachedString(1276648071) & Replace(Me.tbClientesEnderecosDoc.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            If aceito Then
                ' Uses the same table and filter that BtGravar_Click clears before rewriting the
                ' grid rows. This way no grid rows remain for a code whose main record is gone.
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276765058), StringResources.GetCachedString(1277029466) & Replace(Me.tbClientesEnderecosDoc.Text, "'", "''") & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            End If

            Me.Enabled() = True
            ' After a successful delete the flag shows NoData. On failure it shows NotSaved if the
            ' flag was gray, or no flags otherwise.
            Me.Flag.Signal(If(aceito, NORRARA.Visual.InfoFlag.Flags.NoData, If(Me.Flag.IsGray, NORRARA.Visual.InfoFlag.Flags.NotSaved, CType(0, NORRARA.Visual.InfoFlag.Flags))))
        End If

    End Sub

    ''' <summary>
    ''' Saves the record in a fixed order: access, required fields, phone, optional location, then
    ''' every grid row. The first failing check shows a message, moves focus and stops before
    ''' anything is written. Only then is the main row written, and its grid rows are replaced.
    ''' </summary>
    Private Sub BtGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGravar.Click

        Dim Campos As String()
        Dim aceito As Boolean
        Dim diz As Boolean
        Dim rst As NORRARA.Dados.Recordset
        Dim Itens As Integer
        Dim Conta As Integer

        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276646888), StringResources.GetCachedString(1276644140), DialogMode.Save, True, String.Empty, False) Then Exit Sub

        ' Field names are given in the same order as the three text boxes on the next line.
        Campos = New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918), StringResources.GetCachedString(1277029681)}

        If Not FormStateHelpers.ValidateRequiredFields(Campos, New System.Windows.Forms.TextBox() {tbClientesEnderecosDoc, tbClientesEnderecosBairro, tbClientesEnderecosUF}, True) Then Exit Sub

        ' The phone is parsed as a number, and any value of zero or less is rejected with focus
        ' moved back to the phone box.
        If NORRARA.Numeros.ValEx(tbClientesEnderecosFone.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx)) <= 0 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277029634), MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(tbClientesEnderecosFone, True, True)
            Exit Sub
        End If

        ' The location is optional; it is checked only when it is non-blank after trimming.
        If Trim(tbClientesEnderecosLocal.Text) <> String.Empty Then
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Me.tbClientesEnderecosLocal.Text & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277029747), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(tbClientesEnderecosLocal, True, True)
                Exit Sub
            Else
                ' The location's stored value is read through Val, so a non-numeric value counts
                ' as 0. Both 0 and 2 are rejected, while e.g. 1 passes on to the next check.
                Itens = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Me.tbClientesEnderecosLocal.Text & StringResources.GetCachedString(1276645316), False)))
                If Itens = 0 OrElse Itens = 2 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277029053), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(tbClientesEnderecosLocal, True, True)
                    Exit Sub
                End If

                ' Only when the person type is not 1, the location's stored field must equal the
                ' chosen address type ignoring case, e.g. "casa" and "CASA" match.
                If Val(cbClientesEnderecosTipoPessoaFisicaJuridica.Text) <> 1 Then
                    If UCase(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277014561), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Me.tbClientesEnderecosLocal.Text & StringResources.GetCachedString(1276645316), False)) <> UCase(cbClientesEnderecosTipo.Text) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277029119) & UCase(cbClientesEnderecosTipo.Text) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(tbClientesEnderecosLocal, True, True)
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' Checks every grid row from index 0 up, and each row is tested against the record found
        ' for its column-0 code. Only the first condition that fails is reported. The messages
        ' show the zero-based index Conta, so the first row is reported as 0.
        For Conta = 0 To FlexGrid1.Rows - 1
            diz = True
            ' Cleared so each row's query starts without the previous row's recordset.
            rst = Nothing
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277028968) & Replace(FlexGrid1.TextMatrix(Conta, 0), "'", "''") & StringResources.GetCachedString(1276645316), rst, String.Empty, True, String.Empty, False) > 0 Then
                ' The first two checks depend on the payment mode: installments require the field
                ' to be 0 and cash requires it to be 1. The other checks apply whatever the mode.
                If rst.ValueInteger(StringResources.GetCachedString(1277022822)) <> 0 AndAlso InstallmentData.GetPaymentMode() = InstallmentData.PaymentMode.Installments Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277029180) & Conta & StringResources.GetCachedString(1277029150), MsgBoxStyle.Exclamation, String.Empty)
                    diz = False
                ElseIf rst.ValueInteger(StringResources.GetCachedString(1277022822)) <> 1 AndAlso InstallmentData.GetPaymentMode() = InstallmentData.PaymentMode.Cash Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277029180) & Conta & StringResources.GetCachedString(1277029236), MsgBoxStyle.Exclamation, String.Empty)
                    diz = False
                ElseIf rst.ValueInteger(StringResources.GetCachedString(1276686268)) = 1 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277029202) & Conta & StringResources.GetCachedString(1277017018), MsgBoxStyle.Exclamation, String.Empty)
                    diz = False
                ElseIf Val(cbClientesEnderecosTipoPessoaFisicaJuridica.Text) = 0 AndAlso rst.ValueInteger(StringResources.GetCachedString(1277028531)) <> 80 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277029202) & Conta & StringResources.GetCachedString(1277028541) & 80 & StringResources.GetCachedString(1277028509), MsgBoxStyle.Exclamation, String.Empty)
                    diz = False
                ElseIf Val(cbClientesEnderecosTipoPessoaFisicaJuridica.Text) = 1 AndAlso rst.ValueInteger(StringResources.GetCachedString(1277028531)) <> 82 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277029202) & Conta & StringResources.GetCachedString(1277028541) & 82 & StringResources.GetCachedString(1277028598), MsgBoxStyle.Exclamation, String.Empty)
                    diz = False
                End If
            Else
                ' A code with no matching record also fails the row.
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277028555) & Conta & StringResources.GetCachedString(1276686285), MsgBoxStyle.Exclamation, String.Empty)
                diz = False
            End If

            rst = Nothing
            ' On failure the grid tab is shown and the failing cell is selected and focused, so
            ' nothing has been written yet.
            If Not diz Then
                TabControl1.SelectedIndex = 1
                FlexGrid1.Row = Conta
                FlexGrid1.Col = 0
                NORRARA.Visual.Forms.Foco(FlexGrid1, True, True)
                Exit Sub
            End If
        Next

        Me.Enabled() = False
        ' And evaluates both sides, so the existence query runs even when the flag is not gray.
        ' When the record is unsaved and its code already exists, BtNovo_Click takes a fresh code
        ' first. btBloquear is checked around that call so TbDoc_TextChanged does not reload and
        ' wipe the entered fields.
        If Me.Flag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276765666), StringResources.GetCachedString(1276648071) & Replace(Me.tbClientesEnderecosDoc.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            Me.btBloquear.Checked = True
            Call BtNovo_Click(btNovo, New System.EventArgs())
            Me.btBloquear.Checked = False
        End If

        ' Writes 13 column names paired by position with 13 values. The DDD is stored as its
        ' number, plus a second value that is 1 only when the DDD is 1 and 0 otherwise;
        ' TbDoc_TextChanged reads that pair back. The phone is stored as the number parsed by
        ' ValEx.
        aceito = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276765666), New String() {StringResources.GetCachedString(1277030388), StringResources.GetCachedString(1277028405), StringResources.GetCachedString(1277028361), StringResources.GetCachedString(1277011024), StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276911482), StringResources.GetCachedString(1277028377), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276644508), StringResources.GetCachedString(1277003910), StringResources.GetCachedString(1276950367)}, New Object() {UCase(Trim(GetSearchTypeCombo.Text)), cbClientesEnderecosTipo.Text, Val(cbClientesEnderecosFoneDDD.Text), If(Val(cbClientesEnderecosFoneDDD.Text) = 1, 1, 0), tbClientesEnderecosDoc.Text, tbClientesEnderecosBairro.Text, tbClientesEnderecosComplemento.Text, NORRARA.Numeros.ValEx(tbClientesEnderecosFone.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx)), tbClientesEnderecosNumero.Text, tbClientesEnderecosLocal.Text, tbClientesEnderecosUF.Text, Val(cbClientesEnderecosTipoPessoaFisicaJuridica.Text), ckClientesEnderecosInativo.Checked}, StringResources.GetCachedString(1276648071) & Replace(Me.tbClientesEnderecosDoc.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
        If aceito Then
            ' Grid rows are replaced, not merged. All stored rows for the code are deleted, then
            ' one row is written per grid line with the code, column 0 text and the checkbox
            ' states of columns 3 and 4. Rows removed in the grid therefore disappear from the
            ' table.
            AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276765058), StringResources.GetCachedString(1277029466) & Replace(Me.tbClientesEnderecosDoc.Text, "'", "''") & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            For Conta = 0 To FlexGrid1.Rows - 1
                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276765058), New String() {StringResources.GetCachedString(1276644508), StringResources.GetCachedString(1277028458), StringResources.GetCachedString(1277028468), StringResources.GetCachedString(1277028422)}, New Object() {Me.tbClientesEnderecosDoc.Text, FlexGrid1.TextMatrix(Conta, 0), FlexGrid1.CellChecked(Conta, 3), FlexGrid1.CellChecked(Conta, 4)}, StringResources.GetCachedString(1277029466) & Replace(Me.tbClientesEnderecosDoc.Text, "'", "''") & StringResources.GetCachedString(1277028432) & Replace(FlexGrid1.TextMatrix(Conta, 0), "'", "''") & StringResources.GetCachedString(1276645316), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
            Next
        End If

        Me.Enabled() = True
        ' After a successful save the flag is cleared. On failure it shows NotSaved if the flag
        ' was gray, or NoData otherwise; this is the reverse of the delete mapping.
        Me.Flag.Signal(If(aceito, CType(0, NORRARA.Visual.InfoFlag.Flags), If(Me.Flag.IsGray, NORRARA.Visual.InfoFlag.Flags.NotSaved, NORRARA.Visual.InfoFlag.Flags.NoData)))

    End Sub

#End Region

#Region "NavigatorButtons+Fechar"

    ''' <summary>
    ''' Each navigation button passes its own TiposMov value, 0 through 3, to the shared helper.
    ''' </summary>
    Private Sub BtPrimeiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPrimeiro.Click
        BtEnderecoClickANPUF(CType(0, NORRARA.Dados.TiposMov))
    End Sub
    Private Sub BtAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnterior.Click
        BtEnderecoClickANPUF(CType(1, NORRARA.Dados.TiposMov))
    End Sub

    Private Sub BtProximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btProximo.Click
        BtEnderecoClickANPUF(CType(2, NORRARA.Dados.TiposMov))
    End Sub

    Private Sub BtUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUltimo.Click
        BtEnderecoClickANPUF(CType(3, NORRARA.Dados.TiposMov))
    End Sub

    ''' <summary>
    ''' Moves from the current code through the table keyed by the same filter. The doc text box is
    ''' passed in, and any new code written into it makes TbDoc_TextChanged load that record.
    ''' </summary>
    Private Sub BtEnderecoClickANPUF(ByVal movimento As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276765666), StringResources.GetCachedString(1276648071) & Replace(tbClientesEnderecosDoc.Text, "'", "''") & StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276644844), tbClientesEnderecosDoc, movimento, String.Empty, False, String.Empty)
    End Sub

#End Region

#Region "BotaoNovoPesquisar"

    Private Sub BtNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click

        ' Setting the new code raises TbDoc_TextChanged, which clears the fields when no record
        ' has that code. The NotSaved signal comes after it, so it replaces the NoData signal set
        ' there.
        tbClientesEnderecosDoc.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276765666), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(tbClientesEnderecosDoc, True, True)
        Flag.Signal(NORRARA.Visual.InfoFlag.Flags.NotSaved)

    End Sub

    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClientesEnderecosPesquisar.Click

        ' A code picked in the lookup lands in the doc box, whose TextChanged handler loads the
        ' record.
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646888), tbClientesEnderecosDoc, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

#End Region

#Region "EventHandlers"


    ''' <summary>
    ''' Opens or activates ProductForm and, only when that succeeds, copies the location code into
    ''' its PhoneBox.
    ''' </summary>
    Public Sub OpenLinkedForm(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llClientesEnderecosLocalPesquisar.LinkClicked
        Dim resultado As DialogResult = DialogResult.None
        If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.None, resultado) Then
            My.Forms.ProductForm.PhoneBox.Text = tbClientesEnderecosLocal.Text
        End If
    End Sub


    ''' <summary>
    ''' Registers the window with the main form and initializes it; Initialize(False) does its work
    ''' only on the first call.
    ''' </summary>
    Private Sub AccountForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        My.Forms.MainForm.RefreshAndSelectWindow(Me.Text, Me.Name, False)
        Me.Initialize(False)
    End Sub

    ''' <summary>
    ''' Refreshes the main form's window list after closing, then disposes the form.
    ''' </summary>
    Private Sub AccountForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.RefreshAndSelectWindow(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

#End Region

    ''' <summary>
    ''' Guards Initialize so a repeated call does not re-add combo items, grid menus or columns;
    ''' force=True runs the setup again.
    ''' </summary>
    Private _Initialized As Boolean
    Public Sub Initialize(Optional force As Boolean = False)
        If force = True OrElse _Initialized = False Then
            ' The flag is bound to the doc box before anything else, because the BtNovo_Click call
            ' at the end signals through it.
            Call Flag.Start(tbClientesEnderecosDoc)

            ' The grid tab caption follows the same payment mode that BtGravar_Click uses to
            ' validate grid rows.
            Select Case InstallmentData.GetPaymentMode()
                Case InstallmentData.PaymentMode.Cash
                    TabPage2.Text = StringResources.GetCachedString(1277028778)
                Case InstallmentData.PaymentMode.Installments
                    TabPage2.Text = StringResources.GetCachedString(1277029545)
                Case Else
                    TabPage2.Text = StringResources.GetCachedString(1277028748)
            End Select
            'rotina de preencher data combos

            GetSearchTypeCombo.Items.Clear()
            ' The empty first entry is what index 0 selects. TbDoc_TextChanged resets to it when
            ' no record is found, and BtGravar_Click stores the trimmed upper-case text.
            GetSearchTypeCombo.Items.Add(String.Empty)
            GetSearchTypeCombo.Items.Add(StringResources.GetCachedString(1277028853))
            GetSearchTypeCombo.Items.Add(StringResources.GetCachedString(1277028802))
            GetSearchTypeCombo.Items.Add(StringResources.GetCachedString(1277028808))
            GetSearchTypeCombo.Items.Add(StringResources.GetCachedString(1277028822))
            GetSearchTypeCombo.Items.Add(StringResources.GetCachedString(1277028831))
            GetSearchTypeCombo.SelectedIndex = 0

            cbClientesEnderecosTipoPessoaFisicaJuridica.Items.Clear()
            cbClientesEnderecosTipoPessoaFisicaJuridica.Enabled = False
            cbClientesEnderecosTipoPessoaFisicaJuridica.Items.Add(StringResources.GetCachedString(1277028644))
            cbClientesEnderecosTipoPessoaFisicaJuridica.Items.Add(StringResources.GetCachedString(1277028667))
            ' Selecting index 0 raises the person-type change handler; the explicit call after it
            ' repeats the layout and address-type rebuild for this default.
            cbClientesEnderecosTipoPessoaFisicaJuridica.SelectedIndex = 0
            cbClientesEnderecosTipoPessoaFisicaJuridica.Enabled = True
            ' chamada evento change
            Call CbPessoaFisicaJuridica_SelectedIndexChanged(cbClientesEnderecosTipoPessoaFisicaJuridica, New System.EventArgs())
            cbClientesEnderecosFoneDDD.Items.Clear()
            cbClientesEnderecosFoneDDD.Items.Add(StringResources.GetCachedString(1277028623))
            cbClientesEnderecosFoneDDD.Items.Add(StringResources.GetCachedString(1277028633))
            cbClientesEnderecosFoneDDD.Items.Add(StringResources.GetCachedString(1277028722))
            ' Filling the DDD combo and selecting index 0 raises Cb_SelectedIndexChanged, which
            ' builds the address-type list for the default DDD.
            cbClientesEnderecosFoneDDD.SelectedIndex = 0
            'fim de rotina

            FlexGrid1.AllowMenus = True
            Call FlexGrid1.AddMenuSep()
            ' The menu text added here is the same string FlexGrid1_MenuClick compares against.
            Call FlexGrid1.AddMenu(StringResources.GetCachedString(1277028686), StringResources.GetCachedString(1277032114), String.Empty)

            ' Defines four grid columns, with the last two hidden. FlexGrid1_Change fills column 2
            ' from the code typed in column 0, and FlexGrid1_ButtonClick reacts to column 1.
            Call FlexGrid1.SetCol(StringResources.GetCachedString(1276843576), StringResources.GetCachedString(1276834912), NORRARA.Visual.TiposDados.Texto, False, 0, True, Nothing, False)
            Call FlexGrid1.SetCol(StringResources.GetCachedString(1277032125), String.Empty, NORRARA.Visual.TiposDados.Auto, True, 0, False, Nothing, False)
            Call FlexGrid1.SetCol(StringResources.GetCachedString(1277028468), String.Empty, NORRARA.Visual.TiposDados.Hide, False, 0, False, Nothing, False)
            Call FlexGrid1.SetCol(StringResources.GetCachedString(1277028422), String.Empty, NORRARA.Visual.TiposDados.Hide, False, 0, False, Nothing, False)

            FlexGrid1.AllowInsertRemoveRows = True

            ' Binds the text boxes to their search button or link label; the phone box is set
            ' numeric to match the numeric parse done when saving.
            Call tbClientesEnderecosDoc.Configura(NORRARA.Visual.TiposDados.Texto, btClientesEnderecosPesquisar, Nothing, 0, False)
            Call tbClientesEnderecosLocal.Configura(NORRARA.Visual.TiposDados.Texto, btClientesEnderecosLocalPesquisar, llClientesEnderecosLocalPesquisar, 0, False)
            Call tbClientesEnderecosFone.Configura(NORRARA.Visual.TiposDados.Numerico, Nothing, Nothing, 0, False)
            Call tbClientesEnderecosNumero.Configura(NORRARA.Visual.TiposDados.Texto, Nothing, Nothing, 0, False)

            ' The handler ignores its arguments, so Nothing is passed; the form opens on a freshly
            ' generated code.
            Call BtNovo_Click(Nothing, Nothing)

            ' Restores the tab that AccountForm_FormClosing saved.
            FormStateHelpers.RestoreSelectedTab(Me.TabControl1)
            _Initialized = True
        End If
    End Sub

#Region "EventosGeraisDosCampos"


    ''' <summary>
    ''' Runs on every change of the code, including each keystroke, and loads that record or clears
    ''' the form. It is skipped while btBloquear is checked. The flag is disabled while the fields
    ''' are set here and enabled again at the end.
    ''' </summary>
    Private Sub TbDoc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbClientesEnderecosDoc.TextChanged

        Dim rst As NORRARA.Dados.Recordset = Nothing

        If Not btBloquear.Checked Then
            Flag.Disabled = True
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277032088) & Replace(tbClientesEnderecosDoc.Text, "'", "''") & StringResources.GetCachedString(1276645316), rst, String.Empty, True, String.Empty, False) > 0 Then

                ' The person type is restored first and its handler called, so the layout and
                ' address-type list match before the other values are set.
                cbClientesEnderecosTipoPessoaFisicaJuridica.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(cbClientesEnderecosTipoPessoaFisicaJuridica, CStr(Val(rst.Value(StringResources.GetCachedString(1277003910)))), True, True, -1)
                CbPessoaFisicaJuridica_SelectedIndexChanged(cbClientesEnderecosTipoPessoaFisicaJuridica, New System.EventArgs())
                tbClientesEnderecosBairro.Text = CStr(rst.Value(StringResources.GetCachedString(1276650351)))
                ' Any nonzero stored value checks the inactive box.
                ckClientesEnderecosInativo.Checked = Not (Val(rst.Value(StringResources.GetCachedString(1276950367))) = 0)
                tbClientesEnderecosUF.Text = CStr(rst.Value(StringResources.GetCachedString(1276644508)))
                tbClientesEnderecosComplemento.Text = CStr(rst.Value(StringResources.GetCachedString(1276644303)))

                tbClientesEnderecosFone.Text = CStr(rst.Value(StringResources.GetCachedString(1276911482)))
                tbClientesEnderecosNumero.Text = CStr(rst.Value(StringResources.GetCachedString(1277028377)))
                ' Setting the location also refreshes the CEP box through its TextChanged handler.
                tbClientesEnderecosLocal.Text = CStr(rst.Value(StringResources.GetCachedString(1276684478)))

                ' Reverses the save mapping: when the stored flag is 1 the text "1" is searched,
                ' otherwise the stored DDD number, e.g. DDD 2 with flag 0 searches "2". This runs
                ' before the address type is chosen, because the DDD change rebuilds that list.
                cbClientesEnderecosFoneDDD.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(cbClientesEnderecosFoneDDD, CStr(If(Val(rst.Value(StringResources.GetCachedString(1277011024))) = 1, 1, Val(rst.Value(StringResources.GetCachedString(1277028361))))), True, True, -1)
                cbClientesEnderecosTipo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(cbClientesEnderecosTipo, CStr(rst.Value(StringResources.GetCachedString(1277028405))), True, True, -1)
                ' Upper-cased and trimmed the same way BtGravar_Click stores it.
                GetSearchTypeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(GetSearchTypeCombo, UCase(Trim(CStr(rst.Value(StringResources.GetCachedString(1277030388))))), False, False, -1)

                Call Flag.Signal(CType(0, NORRARA.Visual.InfoFlag.Flags))
            Else
                ' With no record, every field returns to its default, and the flag reports NoData.
                cbClientesEnderecosTipoPessoaFisicaJuridica.SelectedIndex = 0
                CbPessoaFisicaJuridica_SelectedIndexChanged(cbClientesEnderecosTipoPessoaFisicaJuridica, New System.EventArgs())
                tbClientesEnderecosBairro.Text = String.Empty
                ckClientesEnderecosInativo.Checked = False
                tbClientesEnderecosUF.Text = String.Empty
                tbClientesEnderecosComplemento.Text = String.Empty

                tbClientesEnderecosFone.Text = String.Empty
                tbClientesEnderecosNumero.Text = String.Empty
                tbClientesEnderecosLocal.Text = String.Empty

                cbClientesEnderecosFoneDDD.SelectedIndex = 0
                cbClientesEnderecosTipo.SelectedIndex = 0
                GetSearchTypeCombo.SelectedIndex = 0

                Call Flag.Signal(NORRARA.Visual.InfoFlag.Flags.NoData)
            End If

            ' The grid is reloaded from the database for the current code in both cases. The same
            ' database object is then handed back to AppSession.SetDatabase.
            Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            Call FlexGrid1.AddSql(db, StringResources.GetCachedString(1277032143) & Replace(Me.tbClientesEnderecosDoc.Text, "'", "''") & StringResources.GetCachedString(1276645316), False, True, False)
            AppSession.SetDatabase(db)

            rst = Nothing
            Flag.Disabled = False
        End If

    End Sub


    Private Sub tbClientesEnderecosLocal_TextChanged(sender As Object, e As EventArgs) Handles tbClientesEnderecosLocal.TextChanged

        ' Fills the CEP box from the record of the entered location each time that text changes.
        Me.tbClientesEnderecosCEP.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Me.tbClientesEnderecosLocal.Text & StringResources.GetCachedString(1276645316), False)

    End Sub
#End Region


#Region "EventosDeRigor"

    ''' <summary>
    ''' Handles only column 1 and only rows with index 0 or above. A value picked in the lookup goes
    ''' into column 0 of that row; cancelling the lookup sets Cancel.
    ''' </summary>
    Private Sub FlexGrid1_ButtonClick(ByVal Row As Integer, ByVal Col As Integer, ByRef Cancel As Boolean) Handles FlexGrid1.ButtonClick

        If Row >= 0 Then
            Select Case Col
                Case 1
                    Dim VlrAtual As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), VlrAtual, StringResources.GetCachedString(1277032325), StringResources.GetCachedString(1277032421), AddressSearchForm.FieldSlot.None, String.Empty) Then
                        Me.FlexGrid1.TextMatrix(Row, 0) = VlrAtual.Text
                    Else
                        Cancel = True
                    End If
                    VlrAtual = Nothing
            End Select
        End If

    End Sub

    Private Sub FlexGrid1_MenuClick(ByVal Row As Integer, ByVal Col As Integer, ByVal Text As String) Handles FlexGrid1.MenuClick

        ' Matches the menu item added in Initialize after trimming and lower-casing.
        ' ShowOrActivateForm is evaluated before the row test, so the form opens even when Row is
        ' negative, but the code is copied only for a valid row.
        If LCase(Trim(Text)) = StringResources.GetCachedString(1277032114) Then
            Dim resultado As DialogResult = DialogResult.None
            If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.None, resultado) AndAlso Row >= 0 Then
                My.Forms.ProductForm.PhoneBox.Text = FlexGrid1.TextMatrix(Row, 0)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Only edits in column 0 are handled: the code is looked up and the result written into column
    ''' 2 of the same row.
    ''' </summary>
    Private Sub FlexGrid1_Change(row As Integer, col As Integer, changed As Boolean) Handles FlexGrid1.Change

        If (row >= 0) AndAlso (col >= 0) Then
            Select Case col
                Case 0
                    FlexGrid1.TextMatrix(row, 2) = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650195), StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276688218) & FlexGrid1.TextMatrix(row, col) & StringResources.GetCachedString(1276645316), False)
            End Select
        End If

    End Sub

    Private Sub AccountForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Saves the selected tab so Initialize can restore it on the next open.
        Call FormStateHelpers.SaveSelectedTab(Me.TabControl1)
    End Sub

#End Region

End Class
