' Maintains one record, keyed by the integer in txtCode, through the AppSession database helper:
' loading, editing, saving, deleting, moving between records and printing. Any change to txtCode
' drives the form: its TextChanged handler reads the record and fills every field, or resets the
' fields to defaults when no row is found, and each code box's own TextChanged handler then looks
' up its display name. The type combo decides whether the transfer fields are shown, so every
' programmatic change of its index is followed by a direct call to cboType_SelectedIndexChanged.
' Load calls Initialize, which configures the controls and opens a new code through btnNew_Click.
' Saving runs a chain of checks, may move the current values onto a new code, writes the row and,
' for a non-zero type, calls BillingCalculator.grj.
Imports NORRARA

Public NotInheritable Class RecordMaintenanceForm8

#Region "Propriedades Privadas"
    ''' <summary>
    ''' Result of the last save attempt: set to False at the start of btnSave_Click and True only
    ''' when TBGravaRegistro succeeds, so a caller that invokes btnSave_Click can read it
    ''' afterwards.
    ''' </summary>
    Public _saved As Boolean
    ''' <summary>
    ''' Passed inverted as the fourth argument of TBGravaRegistro when saving.
    ''' </summary>
    Public _isNewRecord As Boolean
    ''' <summary>
    ''' Passed inverted to the first TBApagaRegistro call in btnDelete_Click, then reset to False
    ''' after every delete attempt, so a value set from outside affects only the next delete.
    ''' </summary>
    Public _isDeleted As Boolean
#End Region

#Region "Rotinas Privadas"

    ''' <summary>
    ''' Asks the main form to refresh its window entry for this form's text and name, then disposes
    ''' the form.
    ''' </summary>
    Private Sub RecordMaintenanceForm8_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.RefreshAndSelectWindow(Me.Text, Me.Name, False)

        ' Libera o formulário da memória
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' The Static flag keeps its value across calls on this instance, so the body runs once unless
    ''' force is True. A forced run repeats everything, including btnNew_Click, which replaces the
    ''' current code and discards what is on screen.
    ''' </summary>
    Public Sub Initialize(Optional force As Boolean = False)
        Static initialized As Boolean

        If force OrElse Not initialized Then
            '------------------------------------------------------------------------------------------------
            ' inicializa o indicativo visual de movimentação do registro
            '------------------------------------------------------------------------------------------------
            infoFlag.Start(New System.Windows.Forms.Control() {txtCode})

            '------------------------------------------------------------------------------------------------
            ' inicializa as permissoes para impressao de relatorios
            '------------------------------------------------------------------------------------------------
            btnPrint.PermiteImprimir(True)
            btnPreview.PermiteImprimir(True)

            '------------------------------------------------------------------------------------------------
            ' Carrega os campos de combo/lista
            '------------------------------------------------------------------------------------------------

            '----------------------------------- Tipo
            cboType.Items.Clear()
            ' Other methods read the type through Val(cboType.Text), so each item's text must
            ' begin with its numeric type value; the checks for 0, non-zero and exactly 1 depend
            ' on that leading number.
            cboType.Items.Add(StringResources.GetCachedString(1276824889))
            cboType.Items.Add(StringResources.GetCachedString(1276921538))
            cboType.SelectedIndex = 0
            ' Setting SelectedIndex to the value it already holds raises no SelectedIndexChanged
            ' event, so the handler is called directly to make the transfer fields match index 0.
            cboType_SelectedIndexChanged(cboType, New System.EventArgs)

            '------------------------------------------------------------------------------------------------
            ' Configura componentes visuais de pesquisa
            '------------------------------------------------------------------------------------------------

            txtCode.Configura(Visual.TiposDados.Inteiro, btnCodeSearch, Nothing, 0, False)
            txtAmount.Configura(Visual.TiposDados.[Decimal], Nothing, Nothing, 0, False)
            txtTransferAmount.Configura(Visual.TiposDados.[Decimal], Nothing, Nothing, 0, False)
            txtBranchCode.Configura(Visual.TiposDados.Inteiro, btnBranchSearch, lnkBranch, 0, False)
            txtLinkedCode.Configura(Visual.TiposDados.Inteiro, btnLinkedSearch, lnkLinkedCode, 0, False)
            txtRepCode.Configura(Visual.TiposDados.Inteiro, btnRepSearch, lnkRep, 0, False)
            txtBuyerCode.Configura(Visual.TiposDados.Inteiro, btnBuyerSearch, lnkBuyer, 0, False)

            '------------------------------------------------------------------------------------------------
            ' Executa rotinas para exibir as informacoes iniciais do formulario
            '------------------------------------------------------------------------------------------------

            txtBranchCode_TextChanged(txtBranchCode, New System.EventArgs)
            ' The handler ignores its arguments, so Nothing is passed for both.
            btnNew_Click(Nothing, Nothing)

            ' Set only after the whole sequence finishes; if an earlier step throws, the next call
            ' runs the setup again.
            initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Opens or activates the related form and copies the linked code into its code box, only when
    ''' ShowOrActivateForm returns True.
    ''' </summary>
    Public Sub lnkLinkedCode_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLinkedCode.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.ControlHandle, False, False, True, True, StringResources.GetCachedString(1276643783), DialogMode.None, DialogResult.None) Then
            My.Forms.ControlHandle.CodeTextBox.Text = txtLinkedCode.Text
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the linked-code link, for the rep code and its form.
    ''' </summary>
    Public Sub lnkRep_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRep.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.None, DialogResult.None) Then
            My.Forms.CustomerForm2.CodeTextBox.Text = txtRepCode.Text
        End If
    End Sub

    Public Sub lnkBranch_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBranch.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, DialogResult.None) Then
            My.Forms.RecordEditorForm5.RecordKeyBox.Text = txtBranchCode.Text
        End If
    End Sub

    Public Sub lnkBuyer_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBuyer.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CategoryLookupForm, False, False, True, True, StringResources.GetCachedString(1276643678), DialogMode.None, DialogResult.None) Then
            My.Forms.CategoryLookupForm.CodeTextBox.Text = txtBuyerCode.Text
        End If
    End Sub

    ''' <summary>
    ''' Val turns empty or non-numeric text into 0, so the lookup then runs for code 0. The name is
    ''' read again on every change of the code box.
    ''' </summary>
    Private Sub txtLinkedCode_TextChanged(sender As Object, e As System.EventArgs) Handles txtLinkedCode.TextChanged
        '------------------------------------------------------------------------------------------------
        ' Mostra nome
        '------------------------------------------------------------------------------------------------

        txtLinkedName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & Val(txtLinkedCode.Text), False)
    End Sub

    ''' <summary>
    ''' Runs on every keystroke; for text "12a" Val gives 12, so the name shown is the one for code
    ''' 12.
    ''' </summary>
    Private Sub txtRepCode_TextChanged(sender As Object, e As System.EventArgs) Handles txtRepCode.TextChanged
        ' Acha nome
        txtRepName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(txtRepCode.Text), False)
    End Sub

    ''' <summary>
    ''' The buyer code is also written by txtBranchCode_TextChanged, so a branch change updates the
    ''' buyer name through this handler.
    ''' </summary>
    Private Sub txtBuyerCode_TextChanged(sender As Object, e As System.EventArgs) Handles txtBuyerCode.TextChanged
        txtBuyerName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & Val(txtBuyerCode.Text), False)
    End Sub

    ''' <summary>
    ''' Every change of the amount overwrites the transfer amount. Any other transfer value must
    ''' therefore be typed after the amount, and code that sets both must set the amount first.
    ''' </summary>
    Private Sub txtAmount_TextChanged(sender As Object, e As System.EventArgs) Handles txtAmount.TextChanged
        txtTransferAmount.Text = txtAmount.Text
    End Sub

    ''' <summary>
    ''' A type of 0 hides and clears the transfer fields and the linked code; any other value shows
    ''' them with fresh defaults. Both branches overwrite the fields, so callers that restore stored
    ''' values must do so after calling this handler.
    ''' </summary>
    Private Sub cboType_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboType.SelectedIndexChanged
        If Val(cboType.Text) = 0 Then
            '------------------------------------------------------------------------------------------------
            '   limpa e desabilita os campos
            '------------------------------------------------------------------------------------------------
            dtpTransferDate.Visible = False
            ' The hidden transfer date is reset to the fixed date 1/1/1753, the same value the
            ' not-found branch of txtCode_TextChanged uses. btnSave_Click writes
            ' dtpTransferDate.Value for every type, so type-0 rows store this date.
            dtpTransferDate.Value = #1/1/1753#
            lblTransferDate.Visible = False
            lblTransferAmount.Visible = False
            txtTransferAmount.Visible = False
            txtTransferAmount.Text = String.Empty
            lnkLinkedCode.Visible = False
            ' Clearing the linked code fires txtLinkedCode_TextChanged, which looks up the name
            ' for code 0.
            txtLinkedCode.Text = String.Empty
            txtLinkedCode.Visible = False
            btnLinkedSearch.Visible = False
            txtLinkedName.Visible = False
        Else
            '------------------------------------------------------------------------------------------------
            '   habilita os campos
            '------------------------------------------------------------------------------------------------
            dtpTransferDate.Visible = True
            ' Moving to a non-zero type resets the transfer date to today and copies the current
            ' amount into the transfer amount.
            dtpTransferDate.Value = Today
            lblTransferDate.Visible = True
            lblTransferAmount.Visible = True
            txtTransferAmount.Visible = True
            txtTransferAmount.Text = txtAmount.Text
            txtLinkedCode.Visible = True
            btnLinkedSearch.Visible = True
            txtLinkedName.Visible = True
            lnkLinkedCode.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the lookup dialog for the linked code with txtLinkedCode as the target box. A code
    ''' written there fires that box's TextChanged lookup.
    ''' </summary>
    Private Sub btnLinkedSearch_Click(sender As Object, e As System.EventArgs) Handles btnLinkedSearch.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643783), txtLinkedCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub btnRepSearch_Click(sender As Object, e As System.EventArgs) Handles btnRepSearch.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), txtRepCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub btnBranchSearch_Click(sender As Object, e As System.EventArgs) Handles btnBranchSearch.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), txtBranchCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Same lookup pattern for the record code; a code that lands in txtCode reloads the whole form
    ''' through txtCode_TextChanged.
    ''' </summary>
    Private Sub btnCodeSearch_Click(sender As Object, e As System.EventArgs) Handles btnCodeSearch.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643653), txtCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub btnBuyerSearch_Click(sender As Object, e As System.EventArgs) Handles btnBuyerSearch.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643678), txtBuyerCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Sets the icon and button image, registers the window with the main form, then runs the
    ''' one-time setup. Static locals in an instance method belong to that instance, so a new form
    ''' created after disposal runs the setup again.
    ''' </summary>
    Private Sub RecordMaintenanceForm8_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        '------------------------------------------------------------------------------------------------
        ' Ajusta o icone
        ' Configura o Visual de Botão
        '------------------------------------------------------------------------------------------------

        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        btnAppendNotes.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277127616), 0)

        My.Forms.MainForm.RefreshAndSelectWindow(Me.Text, Me.Name, False)

        '------------------------------------------------------------------------------------------------
        ' inicializa as propriedades do formulário
        '------------------------------------------------------------------------------------------------
        Initialize(False)
    End Sub

    ''' <summary>
    ''' Skipped while btnLock is checked; btnSave_Click relies on this to assign a new code without
    ''' reloading or resetting the other fields. The form and infoFlag are disabled while the fields
    ''' are filled, and are enabled again after the final Signal and status update.
    ''' </summary>
    Private Sub txtCode_TextChanged(sender As Object, e As EventArgs) Handles txtCode.TextChanged
        Dim rs As Dados.Recordset = Nothing

        If Not btnLock.Checked Then
            Me.Enabled = False
            infoFlag.Disabled = True

            ' A positive return from TBExecutaSql means at least one row matched the code and rs
            ' holds it. Otherwise every field goes back to its default.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276517455) & Val(txtCode.Text), rs, String.Empty, True, String.Empty, False) > 0 Then
                dtpDate.Value = rs.ValueDate(StringResources.GetCachedString(1276822729))
                txtDescription.Text = CStr(rs.Value(StringResources.GetCachedString(1276650351)))
                txtNotes.Text = CStr(rs.Value(StringResources.GetCachedString(1276644303)))
                ' The order of these assignments matters. The branch code handler overwrites the
                ' buyer code, so the buyer code is set later. The type handler resets the transfer
                ' fields, and the amount handler copies into the transfer amount, so the stored
                ' transfer amount and date are written last.
                txtLinkedCode.Text = CStr(rs.Value(StringResources.GetCachedString(1276870083)))
                txtBranchCode.Text = CStr(rs.Value(StringResources.GetCachedString(1276685264)))
                ' The stored type is normalised with Val and CStr (a stored 1 becomes "1") and
                ' matched against the combo items. The direct call that follows applies the
                ' visibility rules, because the index may not have changed.
                cboType.SelectedIndex = Visual.Forms.LocalizaItemCombo(cboType, CStr(Val(rs.Value(StringResources.GetCachedString(1276824784)))), True, True, -1)
                cboType_SelectedIndexChanged(cboType, New System.EventArgs)
                ' The name stored on the record is used only when no branch code is set. For a
                ' non-zero code, txtBranchCode_TextChanged has already filled the name from the
                ' branch table.
                If Val(txtBranchCode.Text) = 0 Then
                    txtBranchName.Text = CStr(rs.Value(StringResources.GetCachedString(1276869894)))
                End If
                txtRepCode.Text = CStr(rs.Value(StringResources.GetCachedString(1276682548)))
                txtAmount.Text = ReportHelper.FormatTwoDecimals(CStr(rs.Value(StringResources.GetCachedString(1276651479))), String.Empty)
                txtBuyerCode.Text = CStr(rs.Value(StringResources.GetCachedString(1276868179)))
                txtTransferAmount.Text = ReportHelper.FormatTwoDecimals(CStr(rs.Value(StringResources.GetCachedString(1276517478))), String.Empty)
                dtpTransferDate.Value = rs.ValueDate(StringResources.GetCachedString(1276517399))
                infoFlag.Signal(Visual.InfoFlag.Flags.Gravado)
            Else
                dtpDate.Value = Today
                txtDescription.Text = String.Empty
                txtNotes.Text = String.Empty
                ' The default linked code comes from BillingCalculator.GetPendingCount, converted
                ' to text.
                txtLinkedCode.Text = CStr(BillingCalculator.GetPendingCount(True, 0))
                txtBranchCode.Text = String.Empty
                cboType.SelectedIndex = 0
                cboType_SelectedIndexChanged(cboType, New System.EventArgs)
                txtBuyerCode.Text = String.Empty
                ' The default rep code is the value the session logger returns for the rep column
                ' key.
                txtRepCode.Text = AppSession.Session.Logger.ReadValue(StringResources.GetCachedString(1276682548))
                txtAmount.Text = String.Empty
                txtTransferAmount.Text = String.Empty
                dtpTransferDate.Value = #1/1/1753#
                infoFlag.Signal(Visual.InfoFlag.Flags.Apagado)
            End If

            ' Runs whether or not a row was found, so the status label always reflects the current
            ' code.
            UpdateStatusLabel()
            rs = Nothing

            Me.Enabled = True
            infoFlag.Disabled = False
        End If
    End Sub

    ''' <summary>
    ''' A matching branch row fills both the branch name and the buyer code. When nothing matches,
    ''' only the name is cleared and the buyer code stays as it was.
    ''' </summary>
    Private Sub txtBranchCode_TextChanged(sender As Object, e As EventArgs) Handles txtBranchCode.TextChanged
        '------------------------------------------------------------------------------------------------
        ' Sempre que o código for alterado, atualiza o campo Nome
        '------------------------------------------------------------------------------------------------
        Dim rs As Dados.Recordset = Nothing

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276517821) & Val(txtBranchCode.Text), rs, String.Empty, True, String.Empty, False) > 0 Then
            txtBranchName.Text = CStr(rs.Value(StringResources.GetCachedString(1276645214)))
            txtBuyerCode.Text = CStr(rs.Value(StringResources.GetCachedString(1276868179)))
        Else
            txtBranchName.Text = String.Empty
        End If

        rs = Nothing

        ' A branch code of 0, empty or non-numeric, makes the name free text: it takes the code
        ' box's colour and becomes editable and tabbable. Any other code makes it read-only and
        ' borrows the linked-name box's colour.
        If Val(txtBranchCode.Text) = 0 Then
            txtBranchName.BackColor = txtBranchCode.BackColor
            txtBranchName.ReadOnly = False
            txtBranchName.TabStop = True
        Else
            txtBranchName.BackColor = txtLinkedName.BackColor
            txtBranchName.ReadOnly = True
            txtBranchName.TabStop = False
        End If
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        '------------------------------------------------------------------------------------------------
        ' Exclui registro
        '------------------------------------------------------------------------------------------------

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643653), StringResources.GetCachedString(1276644140), DialogMode.Pergunta, True, String.Empty, False) Then
            Me.Enabled = False

            Dim deleted As Boolean
            ' The second table's rows, selected by the code and the literal 4, are deleted only
            ' after the main record's delete succeeds. The result of that second delete does not
            ' affect deleted.
            If AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276704147), StringResources.GetCachedString(1276823411) & Val(txtCode.Text), Not _isDeleted, True, False, StringResources.GetCachedString(1276518204) & Val(txtCode.Text) & StringResources.GetCachedString(1276645316), String.Empty, String.Empty) Then
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276170634) & Val(txtCode.Text) & StringResources.GetCachedString(1276170652) & 4, False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                deleted = True
            Else
                deleted = False
            End If

            Me.Enabled = True
            _isDeleted = False

            ' After a successful delete the flag shows Apagado. After a failed one, it shows
            ' NaoGravado if it was gray and Gravado otherwise.
            infoFlag.Signal(If(deleted, Visual.InfoFlag.Flags.Apagado, If(infoFlag.IsGray, Visual.InfoFlag.Flags.NaoGravado, Visual.InfoFlag.Flags.Gravado)))

        End If
    End Sub

    ''' <summary>
    ''' Checks run in order, and the first one that fails shows its message, focuses the offending
    ''' control and ends the save without writing. _saved stays False on every path except a
    ''' successful write.
    ''' </summary>
    Public Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        '------------------------------------------------------------------------------------------------
        ' Grava o registro
        '------------------------------------------------------------------------------------------------
        _saved = False

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643653), StringResources.GetCachedString(1276644140), DialogMode.Update, True, String.Empty, False) Then

            ' Code, description and amount are required and are checked before any numeric rule.
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276823421), StringResources.GetCachedString(1276819918), StringResources.GetCachedString(1276504282)}, New System.Windows.Forms.TextBox() {txtCode, txtDescription, txtAmount}, True) Then
                If Val(txtCode.Text) <= 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(txtCode, True, True)
                ElseIf Numeros.ValEx(txtAmount.Text, Numeros.TiposNumerosValEx.Inteiro) <= 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1276518258), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(txtAmount, True, True)
                ElseIf dtpTransferDate.Visible And dtpTransferDate.Value < dtpDate.Value Then
                    Geral.MsgBox(StringResources.GetCachedString(1276518222), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(dtpTransferDate, True, True)
                ElseIf Val(txtRepCode.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(txtRepCode.Text), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276517530), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(txtRepCode, True, True)
                ElseIf Val(cboType.Text) = 1 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & Val(txtLinkedCode.Text), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276515034), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(txtLinkedCode, True, True)
                ElseIf Val(txtBranchCode.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(txtBranchCode.Text), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1277014579) & lnkBranch.Text & StringResources.GetCachedString(1276353944), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(txtBranchCode, True, True)
                ElseIf Val(txtBuyerCode.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & Val(txtBuyerCode.Text), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276504502), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(txtBuyerCode, True, True)
                Else
                    ' The amount must not be smaller than the transfer amount. For example, an
                    ' amount of 100 with a transfer of 150 stops here and focuses the transfer
                    ' box. Both are parsed in integer mode.
                    If Numeros.ValEx(txtAmount.Text, Numeros.TiposNumerosValEx.Inteiro) < Numeros.ValEx(txtTransferAmount.Text, Numeros.TiposNumerosValEx.Inteiro) Then
                        Geral.MsgBox(StringResources.GetCachedString(1276517570), MsgBoxStyle.Exclamation, String.Empty)
                        Visual.Forms.Foco(txtTransferAmount, True, True)
                        Exit Sub
                    End If

                    ' The write goes ahead if the record already exists, or the type is non-zero,
                    ' or AccountingRules.CanAddQuantity accepts the branch and quantity. For a
                    ' type-0 quantity the transfer term is 0, so a new type-0 record with amount
                    ' 50 on branch 3 asks CanAddQuantity(3, 50). If all three fail, nothing is
                    ' written and no message is shown here.
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276704147), StringResources.GetCachedString(1276823411) & Val(txtCode.Text), True, StringResources.GetCachedString(1276682617)) OrElse Val(cboType.Text) <> 0 OrElse AccountingRules.CanAddQuantity(CInt(Val(txtBranchCode.Text)), Numeros.ValEx(txtAmount.Text, Numeros.TiposNumerosValEx.Inteiro) - If(Val(cboType.Text) <> 0, Numeros.ValEx(txtTransferAmount.Text, Numeros.TiposNumerosValEx.Inteiro), 0)) Then
                        Me.Enabled = False

                        '----------------------------------------------------------------------------
                        ' Caso o registro exista e esteja bloqueado, gera um novo registro
                        '----------------------------------------------------------------------------
                        If infoFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276704147), StringResources.GetCachedString(1276823411) & Val(txtCode.Text), True, StringResources.GetCachedString(1276682617)) Then
                            Dim typeIndex As Integer = cboType.SelectedIndex
                            Dim linkedCode As String = txtLinkedCode.Text
                            Dim transferAmount As String = txtTransferAmount.Text
                            Dim transferDate As Date = dtpTransferDate.Value
                            Dim recordDate As Date = dtpDate.Value
                            btnLock.Checked = True
                            btnNew_Click(btnNew, New System.EventArgs())
                            btnLock.Checked = False
                            ' The type is restored before the other values, and the handler is
                            ' called directly, because that handler resets the linked code,
                            ' transfer amount and transfer date. The saved values are then written
                            ' back over those resets.
                            cboType.SelectedIndex = typeIndex
                            cboType_SelectedIndexChanged(cboType, New System.EventArgs)
                            txtLinkedCode.Text = linkedCode
                            txtTransferAmount.Text = transferAmount
                            dtpTransferDate.Value = transferDate
                            dtpDate.Value = recordDate
                        End If

                        ' grava os dados do formulario
                        _saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276704147), New String() {StringResources.GetCachedString(1276517399), StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276869894), StringResources.GetCachedString(1276868179), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276822729), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276870083), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1276517478)}, New Object() {dtpTransferDate.Value, Val(cboType.Text), txtBranchName.Text, Val(txtBuyerCode.Text), Val(txtCode.Text), dtpDate.Value, txtDescription.Text, txtNotes.Text, Val(txtLinkedCode.Text), Val(txtBranchCode.Text), Val(txtRepCode.Text), ReportHelper.FormatTwoDecimals(txtAmount.Text, String.Empty), If(Val(cboType.Text) = 0, CObj(0), ReportHelper.FormatTwoDecimals(txtTransferAmount.Text, String.Empty))}, StringResources.GetCachedString(1276823411) & Val(txtCode.Text), Not _isNewRecord, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)

                        ' The write above pairs thirteen column keys with thirteen values in the
                        ' same order, with the code as its condition. A type-0 record stores 0 as
                        ' its transfer amount, and the amount is stored through FormatTwoDecimals.
                        ' txtCode_TextChanged reads back the same column keys, so a column added
                        ' to one must be added to the other.
                        If _saved Then

                            '----------------------------------------------------------------------------
                            ' atualiza a info de registro incluido
                            '----------------------------------------------------------------------------
                            Dim recordId As Integer = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276170634) & Val(txtCode.Text) & StringResources.GetCachedString(1276170652) & 4, False)))
                            AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276170634) & Val(txtCode.Text) & StringResources.GetCachedString(1276170652) & 4, False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                            ' Runs only for a non-zero type. The quantity is the transfer amount,
                            ' or the amount when the transfer is 0 or less: an amount of 80 with a
                            ' transfer of 0 passes 80, and a transfer of 30 passes 30. The buyer
                            ' argument is True only when a buyer code is set.
                            If Val(cboType.Text) <> 0 Then BillingCalculator.grj(txtDescription.Text, If((Numeros.ValEx(txtTransferAmount.Text, Numeros.TiposNumerosValEx.Inteiro) <= 0), Numeros.ValEx(txtAmount.Text, Numeros.TiposNumerosValEx.Inteiro), Numeros.ValEx(txtTransferAmount.Text, Numeros.TiposNumerosValEx.Inteiro)), StringResources.GetCachedString(1276517495), True, EntryKind.Ambos, String.Empty, CStr(Val(txtCode.Text)), CInt(Val(txtBranchCode.Text)), CInt(Val(txtRepCode.Text)), CInt(Val(txtLinkedCode.Text)), dtpTransferDate.Value, True, 0, 0, 0, String.Empty, 0, String.Empty, -1, (Val(txtBuyerCode.Text) <> 0), -1, CStr(recordId), ChoiceMode.None)
                        End If

                        Me.Enabled = True

                        ' Success shows Gravado. On failure the flag shows NaoGravado if it was
                        ' gray and Apagado otherwise.
                        infoFlag.Signal(If(_saved, Visual.InfoFlag.Flags.Gravado, If(infoFlag.IsGray, Visual.InfoFlag.Flags.NaoGravado, Visual.InfoFlag.Flags.Apagado)))
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub btnFirst_Click(sender As Object, e As EventArgs) Handles btnFirst.Click
        MoveRecord(Dados.TiposMov.Primeiro)
    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        MoveRecord(Dados.TiposMov.Anterior)
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        MoveRecord(Dados.TiposMov.Proximo)
    End Sub

    Private Sub btnLast_Click(sender As Object, e As EventArgs) Handles btnLast.Click
        MoveRecord(Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' Receives the table, a condition on the current code, the code column key, txtCode as the
    ''' target box and the direction. Any code written into txtCode is loaded by
    ''' txtCode_TextChanged.
    ''' </summary>
    Private Sub MoveRecord(Mov As Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276704147), StringResources.GetCachedString(1276823411) & Val(txtCode.Text), StringResources.GetCachedString(1276647699), txtCode, Mov, String.Empty, False, String.Empty)
    End Sub

    ''' <summary>
    ''' Public because Initialize and btnSave_Click also call it.
    ''' </summary>
    Public Sub btnNew_Click(sender As Object, e As System.EventArgs) Handles btnNew.Click
        '------------------------------------------------------------------------------------------------
        ' Manda para um novo registro
        '------------------------------------------------------------------------------------------------

        ' Novo registro
        txtCode.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276704147), StringResources.GetCachedString(1276647699), String.Empty, False, True, False, String.Empty, String.Empty)

        ' Lets pending window messages run before the date, type and focus are set.
        Application.DoEvents()

        ' Data
        dtpDate.Value = Today

        ' Tipo
        cboType.SelectedIndex = 0
        cboType_SelectedIndexChanged(cboType, New System.EventArgs)

        '------------------------------------------------------------------------------------------------
        ' Foco para o campo codigo
        '------------------------------------------------------------------------------------------------
        Visual.Forms.Foco(txtCode, True, True)

        ' Replaces the Apagado that txtCode_TextChanged signals for a code with no row, marking
        ' the record as new and unsaved.
        infoFlag.Signal(Visual.InfoFlag.Flags.NaoGravado)
    End Sub

    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        ' Only a record already stored under the current code can be printed.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276704147), StringResources.GetCachedString(1276823411) & Val(txtCode.Text), True, StringResources.GetCachedString(1276682617)) Then
            Geral.MsgBox(StringResources.GetCachedString(1276517880), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        Dim showFirst, showSecond, showThird As Boolean
        Dim report As ReportBuilder2
        ' The same array is read after the dialog returns, and an element counts as on only when
        ' its Val is exactly 1. A selection of -1 cancels everything below.
        Dim options As Array = New String() {StringResources.GetCachedString(1276517855), StringResources.GetCachedString(1276517694), StringResources.GetCachedString(1276149910)}
        Dim selected As Integer = ReportHelper.ShowPrintOptions(New String() {StringResources.GetCachedString(1276517648), StringResources.GetCachedString(1276517754)}, options, Me.Name, 0, 0, String.Empty, False)

        If selected <> -1 Then
            showFirst = Val(Validacoes.NaoNulo(options(0), String.Empty, False)) = 1
            showSecond = Val(Validacoes.NaoNulo(options(1), String.Empty, False)) = 1
            showThird = Val(Validacoes.NaoNulo(options(2), String.Empty, False)) = 1

            report = New ReportBuilder2()

            ' Choice 1 builds a graphic preview with two documents from the same code, the second
            ' built with True as its second argument. Choice 2 builds one text document and passes
            ' an empty second page.
            Select Case selected
                Case 1
                    ReportHelper.ShowPrintPreview(Visual.ModosImpressao.Grafico)
                    My.Forms.PrintPreviewForm.AddPage(report.BuildDocument(CInt(Val(txtCode.Text)), False, Visual.ModosImpressao.Grafico, showFirst, showSecond, showThird), report.BuildDocument(CInt(Val(txtCode.Text)), True, Visual.ModosImpressao.Grafico, showFirst, showSecond, showThird), True, False)
                    report = Nothing
                    ReportHelper.FinishPrintOutput(Visual.ModosImpressao.Grafico, True, False, False, String.Empty, False)
                Case 2
                    ReportHelper.ShowPrintPreview(Visual.ModosImpressao.Texto)
                    My.Forms.PrintPreviewForm.AddPage(report.BuildDocument(CInt(Val(txtCode.Text)), False, Visual.ModosImpressao.Texto, showFirst, showSecond, showThird), String.Empty, True, False)
                    report = Nothing
                    ReportHelper.FinishPrintOutput(Visual.ModosImpressao.Texto, True, False, False, String.Empty, False)
            End Select

            report = Nothing

            ' Only real printer output, which btnPrint_Click sets, updates a column of the record
            ' through TBAlteraRegistro and refreshes the status label, which reads a count from
            ' the same table.
            If AppSession.OutputMode = Visual.TiposSaida.Impressora Then
                AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276704147), StringResources.GetCachedString(1276871111), StringResources.GetCachedString(1276823411) & Val(txtCode.Text), True, String.Empty)
                UpdateStatusLabel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the output mode to the printer for the length of the shared preview routine, then
    ''' returns it to the screen mode.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        AppSession.OutputMode = Visual.TiposSaida.Impressora
        btnPreview_Click(btnPreview, New System.EventArgs())
        AppSession.OutputMode = Visual.TiposSaida.Tela
    End Sub

    ''' <summary>
    ''' The count is read for the current code and converted through Val and CShort; a value above
    ''' 32767 makes CShort throw an OverflowException.
    ''' </summary>
    Private Sub UpdateStatusLabel()
        '------------------------------------------------------------------------------------------------
        ' Configura a exibição da quantidade
        '------------------------------------------------------------------------------------------------
        Dim count As Int16 = CShort(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277138296), StringResources.GetCachedString(1276704147), StringResources.GetCachedString(1276823411) & Val(txtCode.Text), False)))

        If count > 0 Then
            ' The label and tooltip use different opening texts around the same count. A fixed
            ' suffix is added only when the count is above 1, so a count of 3 gets it and a count
            ' of 1 does not.
            lblStatus.Text = StringResources.GetCachedString(1277138256) & count & StringResources.GetCachedString(1277138696) & If(count > 1, StringResources.GetCachedString(1277138711), String.Empty)
            _toolTip.SetToolTip(lblStatus, StringResources.GetCachedString(1276517727) & count & StringResources.GetCachedString(1277138696) & If(count > 1, StringResources.GetCachedString(1277138711), String.Empty))
        Else
            lblStatus.Text = StringResources.GetCachedString(1277137544)
            _toolTip.SetToolTip(lblStatus, StringResources.GetCachedString(1276516993))
        End If

    End Sub


    ''' <summary>
    ''' Public entry point for other code. Text that is empty or only spaces is replaced; any other
    ''' description is kept unchanged.
    ''' </summary>
    Public Sub SetDescription(Motivo As String)
        '----------------------------------------------------------------------------
        ' Define o texto da descricao, quando vazia, para o parâmetro
        '----------------------------------------------------------------------------
        If Trim(txtDescription.Text) = String.Empty Then
            txtDescription.Text = Motivo
        End If
    End Sub

    ''' <summary>
    ''' The lookup fills the item. Nothing happens if the dialog returns False or the item's text is
    ''' empty.
    ''' </summary>
    Private Sub InsertNoteFromLookup()
        Dim item As New Visual.ItemText(String.Empty, String.Empty, String.Empty)

        If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), item, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) AndAlso item.Text <> String.Empty Then
            ' InStr with a binary compare is case-sensitive, so the note is added only when the
            ' exact code text is not already in the notes.
            If InStr(1, txtNotes.Text, item.Text, CompareMethod.Binary) <= 0 Then
                ' A separator is added only when the notes already hold non-blank text. Single
                ' quotes in the code are doubled before it goes into the name lookup condition, so
                ' a code such as A'B is queried as A''B.
                txtNotes.Text = txtNotes.Text & If(Trim(txtNotes.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1276518348) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(item.Text, "'", "''") & StringResources.GetCachedString(1276645316), False) & StringResources.GetCachedString(1276641359) & item.Text & StringResources.GetCachedString(1276644587)
            End If
            ' The description check compares exact text, not trimmed text, and runs even when the
            ' note was already present.
            If txtDescription.Text = String.Empty Then
                txtDescription.Text = StringResources.GetCachedString(1276518366)
            End If
        End If

        item = Nothing
    End Sub

    ''' <summary>
    ''' The popup has one entry, and ShowPopupMenu returns the key of the chosen entry. Only a key
    ''' equal to that entry's key runs InsertNoteFromLookup.
    ''' </summary>
    Private Sub btnReports_Click(sender As Object, e As EventArgs) Handles btnReports.Click
        ' Inicializa um formulario de menu POPUP
        Dim popup As New Visual.PopUpMenu() With {.Title = StringResources.GetCachedString(1276517099)}

        ' Inclui a rotina a ser processada
        popup.AddMenu(StringResources.GetCachedString(1276517117), StringResources.GetCachedString(1276517082), False, False, True, True, Nothing)

        ' Exibe o POPUP
        Select Case popup.ShowPopupMenu(btnReports)
            Case StringResources.GetCachedString(1276517082)
                InsertNoteFromLookup()
        End Select

    End Sub

    ''' <summary>
    ''' Hands the notes box to the shared AppendLookupValue helper.
    ''' </summary>
    Private Sub btnAppendNotes_Click(sender As Object, e As EventArgs) Handles btnAppendNotes.Click
        FormStateHelpers.AppendLookupValue(txtNotes, False, True)
    End Sub

#End Region


End Class
