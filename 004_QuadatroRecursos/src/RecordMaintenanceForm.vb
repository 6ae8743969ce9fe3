''' <summary>
''' Maintains one row per numeric code in a database table: entering or navigating to a code loads
''' that row into the controls, and the buttons create, copy, save, delete and print it.
''' TextBoxCode_TextChanged is the hub. ButtonNew, MoveRecord, ButtonCopyFrom and Initialize all
''' change TextBoxCode and rely on it to refill or clear the other fields, except while ButtonLock
''' is checked, which suppresses the reload. PictureBoxLock holds the shared record state (Novo,
''' Registrado, Erro), which save and delete read back through IsGray. Initialize must fill the
''' combo boxes before it calls ButtonNew_Click, because the reload then sets their SelectedIndex.
''' </summary>
Public NotInheritable Class RecordMaintenanceForm

    ''' <summary>
    ''' Set once Initialize has finished its setup; later calls without ForcaExec skip the whole
    ''' body, so the lists are not rebuilt and no new code is drawn again.
    ''' </summary>
    Private _FormJaExec As Boolean

    Private Sub RecordMaintenanceForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        My.Forms.MainForm.InstanciaFormAtivo(Me.Text, Me.Name, False)
        ' Passing False lets _FormJaExec decide, so setup runs only on the first Load of this
        ' instance.
        Me.Initialize(False)
    End Sub

    Private Sub RecordMaintenanceForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.InstanciaFormAtivo(Me.Text, Me.Name, False)
        ' The form is disposed as soon as it closes, so the next access through My.Forms creates a
        ' fresh default instance, with _FormJaExec back at False.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' ForcaExec = True reruns setup even after a first run; this also draws a new code through
    ''' ButtonNew_Click, which replaces whatever record was on screen.
    ''' </summary>
    Public Sub Initialize(Optional ByVal ForcaExec As Boolean = False)

        If (ForcaExec = True) OrElse (_FormJaExec = False) Then

            Me.PictureBoxLock.Start(New System.Windows.Forms.Control() {Me.TextBoxCode})

            Me.ButtonPrint.PermiteImprimir(True)
            Me.ButtonPreview.PermiteImprimir(True)

            ' The period combo always ends with exactly two items, so index 0 or 1, as set by the
            ' reload from the stored period value, is always in range.
            Me.ComboBoxPeriod.Enabled = False

            Me.ComboBoxPeriod.Items.Clear()
            Me.ComboBoxPeriod.Items.Add(StringResources.GetCachedString(1277022512))
            Me.ComboBoxPeriod.Items.Add(StringResources.GetCachedString(1277022526))
            Me.ComboBoxPeriod.Enabled = True

            ' Status, year and month lists must be filled before ButtonNew_Click below, because
            ' the reload that follows sets their SelectedIndex to 0, which an empty ComboBox
            ' rejects.
            NORRARA.Visual.Forms.MontaListaColecao(Me.ComboBoxStatus, InstallmentData.GetExtendedFieldNames(), False, StringResources.GetCachedString(1276644933))
            ' The year list is built from 1990 and the current year at the time Initialize runs;
            ' it is not rebuilt later unless ForcaExec forces it.
            NORRARA.Visual.Forms.MontaListaColecao(Me.ComboBoxYear, NORRARA.DataHora.MontaListaAnos(1990, Today.Year), False, StringResources.GetCachedString(1276644933))
            NORRARA.Visual.Forms.MontaListaColecao(Me.ComboBoxMonth, NORRARA.DataHora.MontaListaMeses(), False, StringResources.GetCachedString(1276644933))

            ' Each box gets a data type plus the optional search button and link label it works
            ' with; the linked-id and linked-seq boxes share LinkLabelCepLookup.
            Me.TextBoxCode.Configura(NORRARA.Visual.TiposDados.Numerico, Me.ButtonSearchCode, Nothing, 0, False)
            Me.TextBoxCustomerCode.Configura(NORRARA.Visual.TiposDados.Numerico, Me.ButtonSearchName, Me.LinkLabelOpenByName, 0, False)
            Me.TextBoxSecondaryCode.Configura(NORRARA.Visual.TiposDados.Numerico, Me.ButtonSearchSecondary, Me.LinkLabelOpenByCode, 0, False)
            Me.TextBoxName.Configura(NORRARA.Visual.TiposDados.Alfanumerico, Nothing, Nothing, 0, False)
            Me.TextBoxDescription.Configura(NORRARA.Visual.TiposDados.Alfanumerico, Nothing, Nothing, 0, False)
            Me.TextBoxLinkedId.Configura(NORRARA.Visual.TiposDados.Numerico, Nothing, Me.LinkLabelCepLookup, 0, False)
            Me.TextBoxLinkedSeq.Configura(NORRARA.Visual.TiposDados.Numerico, Nothing, Me.LinkLabelCepLookup, 0, False)
            ' The amount, rate, address, state, city, zip and fax boxes all use the two-decimal
            ' percent type, matching the ValEx conversion that ButtonSave_Click applies to each of
            ' them before writing.
            Me.TextBoxAmount1.Configura(NORRARA.Visual.TiposDados.Percentual2, Nothing, Nothing, 0, False)
            Me.TextBoxAmount2.Configura(NORRARA.Visual.TiposDados.Percentual2, Nothing, Nothing, 0, False)
            Me.TextBoxAmount3.Configura(NORRARA.Visual.TiposDados.Percentual2, Nothing, Nothing, 0, False)
            Me.TextBoxState.Configura(NORRARA.Visual.TiposDados.Percentual2, Nothing, Nothing, 0, False)
            Me.TextBoxCity.Configura(NORRARA.Visual.TiposDados.Percentual2, Nothing, Nothing, 0, False)
            Me.TextBoxAddress.Configura(NORRARA.Visual.TiposDados.Percentual2, Nothing, Nothing, 0, False)
            Me.TextBoxZip.Configura(NORRARA.Visual.TiposDados.Percentual2, Nothing, Nothing, 0, False)
            Me.TextBoxAmount4.Configura(NORRARA.Visual.TiposDados.Percentual2, Nothing, Nothing, 0, False)
            Me.TextBoxBaseRate.Configura(NORRARA.Visual.TiposDados.Percentual2, Nothing, Nothing, 0, False)
            Me.TextBoxFax.Configura(NORRARA.Visual.TiposDados.Percentual2, Nothing, Nothing, 0, False)
            Me.TextBoxExtraRate.Configura(NORRARA.Visual.TiposDados.Percentual2, Nothing, Nothing, 0, False)

            ' Drawing a new code sets TextBoxCode. If no row has that code, its TextChanged
            ' handler clears every field and flags Erro, and ButtonNew_Click then replaces that
            ' flag with Novo.
            ButtonNew_Click(Nothing, Nothing)
            ' Set only after the full setup has run, so an exception part way leaves the next call
            ' free to retry.
            _FormJaExec = True
        End If
    End Sub

    ''' <summary>
    ''' Opens or brings forward SelectionForm and, when that call returns True, copies only the
    ''' linked id into its reference box; the linked sequence box uses this same link, but its value
    ''' is not passed.
    ''' </summary>
    Public Sub LinkLabelCepLookup_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelCepLookup.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            My.Forms.SelectionForm.GetReferenceTextBox.Text = Me.TextBoxLinkedId.Text
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the customer code: when RecordEditorForm5 is shown or activated, its code
    ''' box receives TextBoxCustomerCode's text.
    ''' </summary>
    Public Sub LinkLabelOpenByName_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelOpenByName.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditorForm5.TextBoxCode.Text = Me.TextBoxCustomerCode.Text
        End If
    End Sub

    Private Sub TextBoxCustomerCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCustomerCode.TextChanged
        ' Refreshes the customer name on every change of the code, including changes made by the
        ' reload. Val turns a blank or non-numeric code into 0, so the filter then ends in "0".
        ' The table argument is the same one ButtonSave_Click checks for the customer's existence.
        Me.TextBoxCustomerName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(Me.TextBoxCustomerCode.Text)), False)
    End Sub

    Private Sub ButtonSearchName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearchName.Click
        ' Passes the customer code box itself to the lookup dialog, so a value the dialog places
        ' there goes through the name refresh above.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Me.TextBoxCustomerCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Default, String.Empty)
    End Sub

    Public Sub LinkLabelOpenByCode_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelOpenByCode.LinkClicked
        ' Same pattern for the secondary code, opening CustomerForm2 and filling its code box.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            My.Forms.CustomerForm2.TextBoxCode.Text = Me.TextBoxSecondaryCode.Text
        End If
    End Sub

    Private Sub TextBoxSecondaryCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSecondaryCode.TextChanged
        ' Same pattern as the customer name: the same field and filter prefix, read from a
        ' different table, fill TextBoxNumberDisplay.
        Me.TextBoxNumberDisplay.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & CStr(Val(Me.TextBoxSecondaryCode.Text)), False)
    End Sub

    Private Sub ButtonSearchSecondary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearchSecondary.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), Me.TextBoxSecondaryCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Default, String.Empty)
    End Sub

    Private Sub ButtonSearchCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearchCode.Click
        ' A code placed in TextBoxCode by this lookup loads that record through
        ' TextBoxCode_TextChanged, unless ButtonLock is checked.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646789), Me.TextBoxCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Default, String.Empty)
    End Sub

    ''' <summary>
    ''' Loads the row whose key is Val(TextBoxCode.Text), or resets the fields to defaults when none
    ''' is found. It does nothing while ButtonLock is checked; ButtonCopyFrom_Click and
    ''' ButtonSave_Click rely on that to change the code without losing the values on screen.
    ''' </summary>
    Private Sub TextBoxCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCode.TextChanged

        Dim lrstCad As NORRARA.Dados.Recordset = Nothing
        Dim lrstMed As NORRARA.Dados.Recordset = Nothing

        If (Me.ButtonLock.Checked = False) Then

            ' The whole form and the indicator are disabled during the refill so no input lands
            ' between field assignments; both are re-enabled after either branch.
            Me.Enabled = False

            Me.PictureBoxLock.Disabled = True

            ' A positive row count means the code exists. Example: a code box of "0042" gives Val
            ' 42, so the query text ends in "42"; a blank box gives 0.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277022468) & CStr(Val(Me.TextBoxCode.Text)), lrstCad, String.Empty, True, String.Empty, False) > 0 Then
                Me.TextBoxNotes.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1276644303)))
                ' The stored status is normalised through Val before the combo lookup, so a stored
                ' "01" is searched for as "1"; year and month below follow the same rule.
                Me.ComboBoxStatus.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.ComboBoxStatus, CStr(Val(lrstCad.Value(StringResources.GetCachedString(1277006211)))), True, True, -1)
                Me.DateRegistered.Value = lrstCad.ValueDate(StringResources.GetCachedString(1276822729))
                Me.TextBoxName.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1277022266)))
                ' Assigning the secondary and customer codes fires their own TextChanged handlers,
                ' which refresh TextBoxNumberDisplay and TextBoxCustomerName from the database.
                Me.TextBoxSecondaryCode.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1276682548)))
                Me.TextBoxCustomerCode.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1276685264)))
                Me.TextBoxDescription.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1277022219)))
                Me.TextBoxReference.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1276912330)))
                Me.ComboBoxYear.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.ComboBoxYear, CStr(Val(lrstCad.Value(StringResources.GetCachedString(1277019717)))), False, True, -1)
                Me.ComboBoxMonth.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.ComboBoxMonth, CStr(Val(lrstCad.Value(StringResources.GetCachedString(1277019737)))), True, True, -1)
                Me.TextBoxDocument.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1277022236)))
                Me.TextBoxAmount1.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1276911482)))
                Me.TextBoxAmount2.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1277022326)))
                Me.TextBoxAmount3.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1277022333)))
                Me.TextBoxAmount4.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1277022281)))
                Me.TextBoxBaseRate.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1277022627)))
                ' A stored period of 1 selects the second item, and any other value, blank
                ' included, selects the first; ButtonSave_Click writes this back as 0 or 1 from
                ' the item text.
                If (Val(lrstCad.Value(StringResources.GetCachedString(1277022708))) = 1) Then Me.ComboBoxPeriod.SelectedIndex = 1 Else Me.ComboBoxPeriod.SelectedIndex = 0
                Me.TextBoxAddress.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1277022647)))
                Me.TextBoxState.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1277022598)))
                Me.TextBoxCity.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1277022609)))
                Me.TextBoxZip.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1277022688)))
                Me.TextBoxFax.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1277022418)))
                Me.TextBoxExtraRate.Text = CStr(lrstCad.Value(StringResources.GetCachedString(1277022246)))
                ' Link boxes are cleared first so that, when the second query finds no row, values
                ' from the previously shown record do not remain.
                Me.TextBoxLinkedId.Text = String.Empty
                Me.TextBoxLinkedSeq.Text = String.Empty
                ' A second query, keyed by the same code with its own prefix and suffix, supplies
                ' the record's link; the id and sequence are each passed through Val, so a missing
                ' value shows as 0.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277022582) & CStr(Val(Me.TextBoxCode.Text)) & StringResources.GetCachedString(1277025982), lrstMed, String.Empty, True, String.Empty, False) > 0 Then
                    Me.TextBoxLinkedId.Text = CStr(Val(lrstMed.Value(StringResources.GetCachedString(1276647699))))
                    Me.TextBoxLinkedSeq.Text = CStr(Val(lrstMed.Value(StringResources.GetCachedString(1277025947))))
                End If
                lrstMed = Nothing
                ' Registrado marks a loaded existing row; ButtonSave_Click and ButtonDelete_Click
                ' later read the indicator back through IsGray.
                Me.PictureBoxLock.Signal(NORRARA.Visual.InfoFlag.Flags.Registrado)
            Else
                ' With no row, every field returns to its blank default, the date to today and
                ' each combo to its first item. The secondary code is prefilled from a setting
                ' read under the same key as the secondary-code column.
                Me.TextBoxNotes.Text = String.Empty
                Me.ComboBoxStatus.SelectedIndex = 0
                Me.DateRegistered.Value = Today
                Me.TextBoxName.Text = String.Empty
                Me.TextBoxSecondaryCode.Text = AppSession.Session.Logger.GetSetting(StringResources.GetCachedString(1276682548))
                Me.TextBoxDescription.Text = String.Empty
                Me.TextBoxCustomerCode.Text = String.Empty
                Me.TextBoxReference.Text = String.Empty
                Me.ComboBoxYear.SelectedIndex = 0
                Me.ComboBoxMonth.SelectedIndex = 0
                Me.TextBoxDocument.Text = String.Empty
                Me.TextBoxAmount1.Text = String.Empty
                Me.TextBoxAmount2.Text = String.Empty
                Me.TextBoxAmount3.Text = String.Empty
                Me.TextBoxAmount4.Text = String.Empty
                Me.TextBoxBaseRate.Text = String.Empty
                Me.ComboBoxPeriod.SelectedIndex = 0
                Me.TextBoxAddress.Text = String.Empty
                Me.TextBoxState.Text = String.Empty
                Me.TextBoxCity.Text = String.Empty
                Me.TextBoxZip.Text = String.Empty
                Me.TextBoxFax.Text = String.Empty
                Me.TextBoxExtraRate.Text = String.Empty
                Me.TextBoxLinkedId.Text = String.Empty
                Me.TextBoxLinkedSeq.Text = String.Empty
                ' Erro here means the typed code has no row; when ButtonNew_Click is the caller,
                ' it replaces this with Novo.
                Me.PictureBoxLock.Signal(NORRARA.Visual.InfoFlag.Flags.Erro)
            End If
            lrstCad = Nothing

            Me.Enabled = True
            Me.PictureBoxLock.Disabled = False
        End If
    End Sub

    ''' <summary>
    ''' Starts a new record from an existing one. The user types a source code, the source row loads
    ''' through TextBoxCode_TextChanged, and a new code is drawn with the reload suppressed. The
    ''' fields that must not carry over are then reset: name, registration date, status and links.
    ''' </summary>
    Private Sub ButtonCopyFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCopyFrom.Click
        Dim code As String
        Dim lrstMed As NORRARA.Dados.Recordset = Nothing
        code = String.Empty
        If NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1277025852), StringResources.GetCachedString(1277025910), code, 13, NORRARA.Visual.TiposDados.Alfanumerico, False, String.Empty) Then
            ' Only the first 12 characters are read and turned into a number; for example "00057"
            ' becomes "57", and text that starts with letters becomes "0".
            code = CStr(Val(Strings.Left(code, 12)))
            ' The source must exist in the main table; otherwise a message is shown and ButtonNew
            ' replaces whatever was typed with a fresh code.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276768803), StringResources.GetCachedString(1276823411) & CStr(Val(code)), True, StringResources.GetCachedString(1276682617)) Then
                ' With ButtonLock unchecked, this assignment loads the source row into every
                ' field.
                Me.TextBoxCode.Text = CStr(Val(code))
                ' Checking ButtonLock around PerformClick keeps the new code from triggering a
                ' reload, so the copied values stay while the indicator switches to Novo.
                Me.ButtonLock.Checked = True
                Me.ButtonNew.PerformClick()
                Me.ButtonLock.Checked = False
                ' The copied name is not kept: it is cleared and focused for re-entry.
                Me.TextBoxName.Text = String.Empty
                NORRARA.Visual.Forms.Foco(Me.TextBoxName, True, True)
                Me.TextBoxLinkedId.Text = String.Empty
                Me.TextBoxLinkedSeq.Text = String.Empty
                ' Link id and sequence come from a query on the source code with a different
                ' prefix than the reload's, and they replace the values the reload just set; if it
                ' finds no row, both stay blank.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277026195) & CStr(Val(code)) & StringResources.GetCachedString(1277025982), lrstMed, String.Empty, True, String.Empty, False) > 0 Then
                    Me.TextBoxLinkedId.Text = CStr(Val(lrstMed.Value(StringResources.GetCachedString(1276647699))))
                    Me.TextBoxLinkedSeq.Text = CStr(Val(lrstMed.Value(StringResources.GetCachedString(1277025947))))
                End If
                lrstMed = Nothing
                Me.DateRegistered.Value = Today
                ' Status is set by locating a fixed item text rather than copied from the source,
                ' and the date above is reset to today.
                Me.ComboBoxStatus.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.ComboBoxStatus, StringResources.GetCachedString(1276651315), True, True, -1)
                Exit Sub
            End If
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277026270), MsgBoxStyle.Exclamation, String.Empty)
            Me.ButtonNew.PerformClick()
        End If
    End Sub

#Region "Movimentação"

    Private Sub ButtonFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFirst.Click
        MoveRecord(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub ButtonPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrevious.Click
        MoveRecord(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub ButtonNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNext.Click
        MoveRecord(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub ButtonLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLast.Click
        MoveRecord(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' Navigation is delegated to TBMovimenta, which receives the current code as a filter and the
    ''' code box itself along with the movement kind; any code it writes into that box loads through
    ''' TextBoxCode_TextChanged.
    ''' </summary>
    Private Sub MoveRecord(ByVal movement As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276768803), StringResources.GetCachedString(1276823411) & CStr(Val(Me.TextBoxCode.Text)), StringResources.GetCachedString(1276647699), Me.TextBoxCode, movement, String.Empty, False, String.Empty)
    End Sub

#End Region

#Region "Form Eventos"

    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        ' Requires delete permission under this form's access key before anything is touched.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646789), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            Me.Enabled = False
            Dim deleted As Boolean
            ' The form stays disabled for the delete and the follow-up statement, so no input
            ' arrives in between.
            deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276768803), StringResources.GetCachedString(1276823411) & CStr(Val(Me.TextBoxCode.Text)), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            If deleted Then
                ' Runs only after the main row is gone. The statement places the deleted code
                ' between two stored text pieces, and its result is not checked.
                AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277022881) & CStr(Val(Me.TextBoxCode.Text)) & StringResources.GetCachedString(1277022963), True, 0, False, String.Empty, String.Empty)
            End If
            Me.Enabled = True
            ' After a delete the indicator shows Erro, the same state the reload uses for a code
            ' with no row. On failure it keeps its earlier meaning: Novo when IsGray is true,
            ' Registrado otherwise.
            Me.PictureBoxLock.Signal(If(deleted, NORRARA.Visual.InfoFlag.Flags.Erro, If(Me.PictureBoxLock.IsGray, NORRARA.Visual.InfoFlag.Flags.Novo, NORRARA.Visual.InfoFlag.Flags.Registrado)))
        End If
    End Sub

    ''' <summary>
    ''' Needs edit permission, then validates in a fixed order and stops at the first failure,
    ''' moving focus to the control at fault. The row and its link are written only when every check
    ''' passes.
    ''' </summary>
    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646789), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            Dim saved As Boolean
            Dim linkStatus As Double
            Dim linkKey As String
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276823421)}, New NORRARA.Visual.TextBox() {Me.TextBoxCode}, True) Then
                ' Blank, non-numeric or negative codes become 0 or less after Val and are rejected
                ' here.
                If Val(Me.TextBoxCode.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.TextBoxCode, True, True)
                    Exit Sub
                End If
                ' The customer code must match an existing row in the customer table that the name
                ' refresh also reads.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(Me.TextBoxCustomerCode.Text)), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276822756), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.TextBoxCustomerCode, True, True)
                    Exit Sub
                End If
                ' The secondary code is passed as an Integer; no message is shown here on failure,
                ' only focus moves.
                If Not AccountingRules.ValidateRecordStatus(CInt(Val(Me.TextBoxSecondaryCode.Text)), True, True, TriState.UseDefault, StringResources.GetCachedString(1276825204)) Then
                    NORRARA.Visual.Forms.Foco(Me.TextBoxSecondaryCode, True, True)
                    Exit Sub
                End If
                If Trim(Me.TextBoxDescription.Text) = String.Empty Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014858), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.TextBoxDescription, True, True)
                    Exit Sub
                End If
                If Me.DateRegistered.Value <= #1/1/1753# Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277022927), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.DateRegistered, True, True)
                    Exit Sub
                End If
                ' A sequence without an id is refused. For example, a blank id with seq 3 gives 0
                ' and 3, which fails; id 5 with seq 0 passes this check and is tested further
                ' below.
                If Val(Me.TextBoxLinkedId.Text) = 0 And Not (Val(Me.TextBoxLinkedSeq.Text) = 0) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277022774), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.TextBoxLinkedId, True, True)
                    Exit Sub
                End If
                ' Name validation receives the code, name, date and whether the status text
                ' evaluates to 1.
                If Not InstallmentData.ValidateRecordName(CInt(Val(Me.TextBoxCode.Text)), True, Me.TextBoxName.Text, Me.DateRegistered.Value, Val(Me.ComboBoxStatus.Text) = 1, String.Empty) Then
                    NORRARA.Visual.Forms.Foco(Me.TextBoxName, True, True)
                    Exit Sub
                End If
                ' Link checks run only for a nonzero linked id; with id 0 the save goes ahead and
                ' the link statement later writes zeros.
                If Val(Me.TextBoxLinkedId.Text) <> 0 Then
                    ' Rejected if a row in another table already pairs this linked id with the
                    ' current customer.
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) & CStr(Val(Me.TextBoxLinkedId.Text)) & StringResources.GetCachedString(1277014020) & CStr(Val(Me.TextBoxCustomerCode.Text)), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014046), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(Me.TextBoxCustomerCode, True, True)
                        Exit Sub
                    End If
                    ' The id and sequence pair must exist in the link table; the read below and
                    ' the last three checks query that same table.
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) & CStr(Val(Me.TextBoxLinkedId.Text)) & StringResources.GetCachedString(1276989803) & CStr(Val(Me.TextBoxLinkedSeq.Text)), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014453), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(Me.TextBoxLinkedId, True, True)
                        Exit Sub
                    End If
                    ' Reads a key from the link row, then uses it to read a status number from
                    ' another table; Val turns a missing value into 0.
                    linkKey = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276978317), StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) & CStr(Val(Me.TextBoxLinkedId.Text)) & StringResources.GetCachedString(1276989803) & CStr(Val(Me.TextBoxLinkedSeq.Text)), False)
                    linkStatus = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277022822), StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276688218) & linkKey & StringResources.GetCachedString(1276645316), False))
                    ' Only status 0 or 2 is accepted; a status of 1 or 3, for example, stops the
                    ' save.
                    If linkStatus <> 0 AndAlso linkStatus <> 2 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277022837), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(Me.TextBoxLinkedId, True, True)
                        Exit Sub
                    End If
                    ' Each remaining check appends an extra stored condition to the same id and
                    ' sequence filter; the last two also bind the current code, and a match in any
                    ' of them stops the save.
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) & CStr(Val(Me.TextBoxLinkedId.Text)) & StringResources.GetCachedString(1276989803) & CStr(Val(Me.TextBoxLinkedSeq.Text)) & StringResources.GetCachedString(1277023207), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277023171), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(Me.TextBoxLinkedSeq, True, True)
                        Exit Sub
                    End If
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) & CStr(Val(Me.TextBoxLinkedId.Text)) & StringResources.GetCachedString(1276989803) & CStr(Val(Me.TextBoxLinkedSeq.Text)) & StringResources.GetCachedString(1277017701) & CStr(Val(Me.TextBoxCode.Text)) & StringResources.GetCachedString(1277018050), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277022985), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(Me.TextBoxLinkedId, True, True)
                        Exit Sub
                    End If
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) & CStr(Val(Me.TextBoxLinkedId.Text)) & StringResources.GetCachedString(1276989803) & CStr(Val(Me.TextBoxLinkedSeq.Text)) & StringResources.GetCachedString(1277017701) & CStr(Val(Me.TextBoxCode.Text)) & StringResources.GetCachedString(1277023070), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277022389), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(Me.TextBoxLinkedId, True, True)
                        Exit Sub
                    End If
                End If
                Me.Enabled = False
                ' In new-record state, if the code is already taken, a fresh code is drawn while
                ' ButtonLock suppresses the reload. The values on screen are kept, and the write
                ' goes to the new code rather than to the existing row's code.
                If Me.PictureBoxLock.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276768803), StringResources.GetCachedString(1276823411) & CStr(Val(Me.TextBoxCode.Text)), True, StringResources.GetCachedString(1276682617)) Then
                    Me.ButtonLock.Checked = True
                    ButtonNew_Click(Me.ButtonNew, New System.EventArgs())
                    Me.ButtonLock.Checked = False
                End If
                ' Column names and values are matched by position, 24 of each, and use the same
                ' columns the reload reads. Codes, status, year and month go through Val, amount
                ' and rate boxes through ValEx, and text boxes are written as typed. The period is
                ' 0 when its trimmed lower-case text equals a stored item text, 1 otherwise. The
                ' filter on the current code selects the row written.
                saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276768803),
                    New String() {StringResources.GetCachedString(1277022418), StringResources.GetCachedString(1277022246), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1277006211), StringResources.GetCachedString(1276822729), StringResources.GetCachedString(1277022266), StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1277022219), StringResources.GetCachedString(1276912330), StringResources.GetCachedString(1277019717), StringResources.GetCachedString(1277019737), StringResources.GetCachedString(1277022236), StringResources.GetCachedString(1276911482), StringResources.GetCachedString(1277022326), StringResources.GetCachedString(1277022333), StringResources.GetCachedString(1277022281), StringResources.GetCachedString(1277022627), StringResources.GetCachedString(1277022647), StringResources.GetCachedString(1277022598), StringResources.GetCachedString(1277022609), StringResources.GetCachedString(1277022688), StringResources.GetCachedString(1277022708)},
                    New String() {CStr(NORRARA.Numeros.ValEx(Me.TextBoxFax.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)),
                                  CStr(NORRARA.Numeros.ValEx(Me.TextBoxExtraRate.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)),
                                  CStr(Val(Me.TextBoxCode.Text)),
                                  Me.TextBoxNotes.Text,
                                  CStr(Val(Me.TextBoxCustomerCode.Text)),
                                  CStr(Val(Me.ComboBoxStatus.Text)),
                                  CStr(Me.DateRegistered.Value),
                                  Me.TextBoxName.Text,
                                  CStr(Val(Me.TextBoxSecondaryCode.Text)),
                                  Me.TextBoxDescription.Text,
                                  Me.TextBoxReference.Text,
                                  CStr(Val(Me.ComboBoxYear.Text)),
                                  CStr(Val(Me.ComboBoxMonth.Text)),
                                  Me.TextBoxDocument.Text,
                                  CStr(NORRARA.Numeros.ValEx(Me.TextBoxAmount1.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)),
                                  CStr(NORRARA.Numeros.ValEx(Me.TextBoxAmount2.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)),
                                  CStr(NORRARA.Numeros.ValEx(Me.TextBoxAmount3.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)),
                                  CStr(NORRARA.Numeros.ValEx(Me.TextBoxAmount4.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)),
                                  CStr(NORRARA.Numeros.ValEx(Me.TextBoxBaseRate.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)),
                                  CStr(NORRARA.Numeros.ValEx(Me.TextBoxAddress.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)),
                                  CStr(NORRARA.Numeros.ValEx(Me.TextBoxState.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)),
                                  CStr(NORRARA.Numeros.ValEx(Me.TextBoxCity.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)),
                                  CStr(NORRARA.Numeros.ValEx(Me.TextBoxZip.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)),
                                  CStr(If(LCase(Trim(Me.ComboBoxPeriod.Text)) = StringResources.GetCachedString(1277022668), 0, 1))},
                    StringResources.GetCachedString(1276823411) & CStr(Val(Me.TextBoxCode.Text)), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                If saved Then
                    ' After a successful save, one statement writes the current code, linked id
                    ' and sequence, including when both link values are 0.
                    AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277018819) & CStr(Val(Me.TextBoxCode.Text)) & StringResources.GetCachedString(1277018682) & CStr(Val(Me.TextBoxLinkedId.Text)) & StringResources.GetCachedString(1276989803) & CStr(Val(Me.TextBoxLinkedSeq.Text)) & StringResources.GetCachedString(1277022682), True, 0, False, String.Empty, String.Empty)
                End If
                Me.Enabled = True
                ' Success shows Registrado; on failure the indicator shows Novo when IsGray is
                ' true and Erro otherwise.
                Me.PictureBoxLock.Signal(If(saved, NORRARA.Visual.InfoFlag.Flags.Registrado, If(Me.PictureBoxLock.IsGray, NORRARA.Visual.InfoFlag.Flags.Novo, NORRARA.Visual.InfoFlag.Flags.Erro)))
            End If
        End If
    End Sub

    Private Sub ButtonNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNew.Click
        ' Draws the next code for the main table's key column. Setting TextBoxCode runs the reload
        ' unless ButtonLock is checked, and the Novo flag set last replaces whatever state the
        ' reload signalled.
        Me.TextBoxCode.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276768803), StringResources.GetCachedString(1276647699), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(Me.TextBoxCode, True, True)
        Me.PictureBoxLock.Signal(NORRARA.Visual.InfoFlag.Flags.Novo)
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' Printing reuses the preview path with the session output mode switched to the printer,
        ' then sets it back to screen; the mode is shared session state.
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora
        ButtonPreview_Click(Me.ButtonPreview, New System.EventArgs())
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Tela
    End Sub

    Private Sub ButtonPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPreview.Click
        ' Reports are offered only for a row that exists; an unsaved new code gets a message
        ' instead.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276768803), StringResources.GetCachedString(1276823411) & CStr(Val(Me.TextBoxCode.Text)), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277026019), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If
        Dim reportNames As String() = New String() {StringResources.GetCachedString(1277026001)}
        Dim choice As Integer
        Dim report As DayCalendar
        Dim selected As Array = Nothing
        ' A result of -1 skips everything; only choice 1 calls PrintRecord with the current code,
        ' and any other choice just brings the form back to the front and focuses it.
        choice = ReportHelper.ShowPrintOptions(reportNames, selected, Me.Name, 0, 0, String.Empty, False)
        If choice <> -1 Then
            report = New DayCalendar()
            If choice = 1 Then
                report.PrintRecord(CInt(Val(Me.TextBoxCode.Text)))
            End If
            report = Nothing
            Me.BringToFront()
            NORRARA.Visual.Forms.Foco(Me, True, True)
        End If
    End Sub

#End Region

End Class
