''' <summary>
''' A form for viewing and editing one user record, driven by the login typed into shortCodeInput.
''' Initialize builds the shared UserManager in xtMov and fills the combos, the rights grid (built
''' from the main window's navigation tree) and the group list (built from feature flags).
''' Initialize must run before any handler that uses xtMov. When the login input's TextChangedTimer
''' event fires, LoadRecord copies the loaded RecordData into the controls and ApplyRights sets the
''' grid and group checks. SaveButton_Click reverses that mapping into a new RecordData and hands it
''' to SaveUser, while the delete, navigation and password buttons pass only the current login to
''' xtMov.
''' </summary>
Public Class RecordForm14

#Region "Variaveis Privadas"

    ''' <summary>
    ''' Created in Initialize and set back to Nothing in FormClosed. Every load, save, delete,
    ''' navigation and password handler calls through it, so none of them works before Initialize
    ''' has run.
    ''' </summary>
    Private xtMov As UserManager = Nothing

    ''' <summary>
    ''' Set only as the last step of Initialize. If Initialize fails partway, the next call runs in
    ''' full again.
    ''' </summary>
    Dim bJaInicializou As Boolean

#End Region

#Region "Controles de Eventos"

    Private Sub RecordForm14_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on FormClosing, which comes before the FormClosed handler releases the manager and
        ' disposes the form, so the tab control is still available here.
        FormStateHelpers.SaveSelectedTab(mainTabs)
    End Sub

#End Region

#Region "Inicialização"

    Private Sub RecordForm14_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)

        ' The same call runs again in FormClosed, so the main window's entry for this form is
        ' refreshed both when it opens and when it closes.
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)

        ' A plain load never forces the setup. After the first successful run, later unforced
        ' calls to Initialize return at once.
        Call Initialize(False)

    End Sub

    Private Sub RecordForm14_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        '// Desalocação variaveis privadas
        xtMov = Nothing

        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)

        ' The form disposes itself once it has closed. A closed instance cannot be shown again.
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Sets up the whole form and finishes by clearing the login through NewButton_Click. Passing
    ''' True reruns every step, including the list and grid construction, even after a first
    ''' successful run.
    ''' </summary>
    Public Sub Initialize(Optional ByVal bForca As Boolean = False)

        ' Example: Initialize(False) after a completed run exits here, and Initialize(True)
        ' ignores the flag and rebuilds everything.
        If (bForca = False) And (bJaInicializou = True) Then
            Exit Sub
        End If

        ' The session database is taken out, passed to the new UserManager and stored back.
        ' ItemGrid_MenuClick repeats the same three steps with False for its own temporary
        ' manager.
        Dim oBase As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        xtMov = New UserManager(oBase, True)
        AppSession.SetDatabase(oBase)

        ' Binds the status indicator to the login input. Later steps switch it between flag values
        ' 0, 1 and 2 through Signal.
        statusFlag.Start(shortCodeInput)

        LoadIcons()

        ' Save stores Val of the selected text as SmtpPort, and LoadRecord finds the item whose
        ' text matches the stored port. The port therefore comes from the item text itself, and
        ' index 0 is the fallback.
        With typeCombo
            .Items.Clear()
            .Items.Add(StringResources.GetCachedString(1276949062))
            .Items.Add(StringResources.GetCachedString(1276949075))
            .Items.Add(StringResources.GetCachedString(1276949080))
            .Items.Add(StringResources.GetCachedString(1276949414))
            .SelectedIndex = 0
        End With

        ' Each item starts with its role number 0, 1 or 2. Val(profileCombo.Text) reads that
        ' leading number back, both for the tab rules and for Role on save.
        With profileCombo
            .Items.Clear()
            .Items.Add(0 & StringResources.GetCachedString(1276949420))
            .Items.Add(1 & StringResources.GetCachedString(1276949439))
            .Items.Add(2 & StringResources.GetCachedString(1276949391))
            .SelectedIndex = 0
        End With

        LoadPermissionLists()

        ' Only after this setup does the input raise TextChangedTimer, whose handler calls
        ' LoadRecord. Changing the login, whether typed or filled by the lookup dialog, reloads
        ' the form.
        shortCodeInput.Configura(CType(3, NORRARA.Visual.TiposDados), searchButton, Nothing, 0, False)
        shortCodeInput.AtivaTimer(500)
        shortCodeInput.CharacterCasing = CharacterCasing.Normal

        ' Its TextChanged handler fills readOnlyCodeBox, and ticketLink opens the linked form with
        ' this code.
        codeInput.Configura(CType(1, NORRARA.Visual.TiposDados), quickSearchButton, ticketLink, 0, False)

        ' Visibility only hides a box. Hidden boxes are still filled by LoadRecord and written
        ' back by SaveButton_Click with their current Checked value.
        optionCheck2.Visible = AppSession.CurrentState.FeatureFlags.mym()
        optionCheck3.Visible = AppSession.CurrentState.FeatureFlags.mym()

        optionCheck8.Visible = AppSession.CurrentState.FeatureFlags.myc(False, False) AndAlso AppSession.CurrentState.FeatureFlags.myd(False, False)
        optionCheck9.Visible = AppSession.CurrentState.FeatureFlags.myc(False, False) AndAlso AppSession.CurrentState.FeatureFlags.myd(False, False)
        optionCheck4.Visible = AppSession.CurrentState.FeatureFlags.myd(True, True)
        trackCheck.Visible = AppSession.CurrentState.FeatureFlags.myc(True, True)
        optionCheck5.Visible = AppSession.CurrentState.FeatureFlags.vvw()

        optionCheck6.Visible = True
        optionCheck7.Visible = True
        optionCheck1.Visible = AppSession.CurrentState.FeatureFlags.myc(False, True)

        activeCheck.Visible = AppSession.CurrentState.FeatureFlags.myo()

        ' Leaves the form with an empty login, flag value 2 and focus on the login input.
        NewButton_Click(Nothing, Nothing)

        bJaInicializou = True

    End Sub

    ''' <summary>
    ''' Item index i holds numbered icon i + 1, so with 82 items the valid indexes are 0 to 81.
    ''' LoadRecord maps any AccessLevel outside that range to 0.
    ''' </summary>
    Private Sub LoadIcons()
        Dim bIndice As Integer
        Dim panTag As NORRARA.Visual.ComboBoxItem

        iconCombo.Items.Clear()
        For bIndice = 1 To 82
            ' The label is a fixed resource prefix followed by the number, and the image is the
            ' 32-pixel version of that numbered icon.
            panTag = New NORRARA.Visual.ComboBoxItem(StringResources.GetCachedString(1276949348) & bIndice, ResourceLoader.LoadNumberedIcon(bIndice, 32).ToBitmap(), String.Empty, String.Empty)
            iconCombo.Items.Add(panTag)
        Next
        iconCombo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Builds the rights grid: column 0 holds the item text, columns 1 to 4 hold the four rights
    ''' checks, and hidden column 5 holds each node's Tag. Then builds the checkable group list.
    ''' </summary>
    Private Sub LoadPermissionLists()

        itemGrid.AllowMenus = True
        ' The second string is the one ItemGrid_MenuClick compares the clicked caption against.
        itemGrid.AddMenu(StringResources.GetCachedString(1276949366), StringResources.GetCachedString(1276949405), String.Empty)
        itemGrid.SetCol(StringResources.GetCachedString(1276949339), String.Empty, CType(0, NORRARA.Visual.TiposDados), True, 0, False, Nothing, False)
        itemGrid.AddColCheck(StringResources.GetCachedString(1276682353), False, String.Empty, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.MiddleCenter, False)
        itemGrid.AddColCheck(StringResources.GetCachedString(1276682307), False, String.Empty, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.MiddleCenter, False)
        itemGrid.AddColCheck(StringResources.GetCachedString(1276682316), False, String.Empty, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.MiddleCenter, False)
        itemGrid.AddColCheck(StringResources.GetCachedString(1276682334), False, String.Empty, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.MiddleCenter, False)
        itemGrid.SetCol(StringResources.GetCachedString(1276819533), String.Empty, CType(0, NORRARA.Visual.TiposDados), True, 0, False, Nothing, False)
        ' Column 5 is only storage. ItemGrid_SelChange shows its CellTag in the side panel.
        itemGrid.ColVisible(5) = False
        itemGrid.AllowInsertRemoveRows = False

        Dim oNode As TreeNode
        Dim dCodigo As Double
        Dim bLinha As Short
        Dim lNodes As New List(Of TreeNode)

        ' Flattens the navigation tree into lNodes, so nodes at every depth become rows.
        NORRARA.Visual.Forms.ListaNodes(AppHost.AppSession.MainWindow().GetNavigationTree().Nodes, lNodes)

        For Each oNode In lNodes
            ' The code is the digits kept from the node's Name, so a node named "Menu12" gives 12.
            ' Nodes with code 16, 17 or 18 get no row.
            dCodigo = Val(NORRARA.Formatacao.So_Numeros(oNode.Name, False))
            If dCodigo <> 18 AndAlso dCodigo <> 17 AndAlso dCodigo <> 16 Then
                bLinha = CShort(itemGrid.AddRow())
                itemGrid.TextMatrix(bLinha, 0) = oNode.Text
                ' Column 0's CellTag keeps the numeric code as text. ApplyRights looks rights up
                ' by it, and Save writes it as ItemFlags.Count.
                itemGrid.CellTag(bLinha, 0) = CStr(Val(NORRARA.Formatacao.So_Numeros(oNode.Name, False)))
                itemGrid.CellTag(bLinha, 5) = CStr(oNode.Tag)
            End If
        Next

        ' Selects the first cell when rows exist. The direct SelChange call then syncs the side
        ' panel, which is hidden if the current row is negative.
        If itemGrid.Rows > 0 Then
            itemGrid.Row = 0
            itemGrid.Col = 0
        End If
        ItemGrid_SelChange(itemGrid.Row, itemGrid.Col)

        ' The list is rebuilt from nothing, with one column in details view.
        moduleList.ImageList = Nothing
        moduleList.Items.Clear()
        moduleList.Columns.Clear()
        moduleList.Columns.Add(StringResources.GetCachedString(1276948644))
        moduleList.View = View.Details

        ' The group items below all use this single 16-pixel image key.
        moduleImages.Images.Clear()
        moduleImages.ImageSize = New Size(16, 16)
        moduleImages.Images.Add(StringResources.GetCachedString(1276648123), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276648123), 0))

        moduleList.CheckBoxes = True
        ' The number after the key prefix is the group code. Save stores it, and ApplyRights looks
        ' it up through IsInGroup. Only item 5 is always listed. The others depend on feature flags, and
        ' only listed items can be saved.
        moduleList.Items.Add(StringResources.GetCachedString(1276948628) & 5, StringResources.GetCachedString(1276948636), StringResources.GetCachedString(1276648123))

        If AppSession.CurrentState.FeatureFlags.vwb(True) Then
            moduleList.Items.Add(StringResources.GetCachedString(1276948628) & 1, StringResources.GetCachedString(1276948535), StringResources.GetCachedString(1276648123))
        End If
        If AppSession.CurrentState.FeatureFlags.myc(False, False) Then
            moduleList.Items.Add(StringResources.GetCachedString(1276948628) & 0, StringResources.GetCachedString(1276948565), StringResources.GetCachedString(1276648123))
        End If
        ' Item 2 needs only one of the two flags, while items 3 and 4 share the same single
        ' condition.
        If AppSession.CurrentState.FeatureFlags.myc(True, False) Or AppSession.CurrentState.FeatureFlags.myd(True, False) Then
            moduleList.Items.Add(StringResources.GetCachedString(1276948628) & 2, StringResources.GetCachedString(1276948964), StringResources.GetCachedString(1276648123))
        End If
        If AppSession.CurrentState.FeatureFlags.myc(True, False) Then
            moduleList.Items.Add(StringResources.GetCachedString(1276948628) & 3, StringResources.GetCachedString(1276948777), StringResources.GetCachedString(1276648123))
        End If
        If AppSession.CurrentState.FeatureFlags.myc(True, False) Then
            moduleList.Items.Add(StringResources.GetCachedString(1276948628) & 4, StringResources.GetCachedString(1276948756), StringResources.GetCachedString(1276648123))
        End If
        If AppSession.CurrentState.FeatureFlags.myd(True, False) Then
            moduleList.Items.Add(StringResources.GetCachedString(1276948628) & 6, StringResources.GetCachedString(1276948826), StringResources.GetCachedString(1276648123))
        End If
        If AppSession.CurrentState.FeatureFlags.myd(False, False) Then
            moduleList.Items.Add(StringResources.GetCachedString(1276948628) & 7, StringResources.GetCachedString(1276952310), StringResources.GetCachedString(1276648123))
        End If
        If AppSession.CurrentState.FeatureFlags.myd(True, True) Then
            moduleList.Items.Add(StringResources.GetCachedString(1276948628) & 8, StringResources.GetCachedString(1276952127), StringResources.GetCachedString(1276648123))
        End If

        moduleList.AutoResize(-1)

    End Sub

    ''' <summary>
    ''' Gets the form from the session, shows or activates it, then hands it to the session as a
    ''' CustomerForm2. The CType throws if the form is another type.
    ''' </summary>
    Public Sub OpenLinkedForm(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ticketLink.LinkClicked

        Dim oForm As Form = AppHost.AppSession.vlx()
        Dim bAberto As Boolean = FormStateHelpers.ShowOrActivateForm(oForm, False, False, True, True, StringResources.GetCachedString(1276645522), CType(0, DialogMode), DialogResult.None)
        AppHost.AppSession.klo(CType(oForm, CustomerForm2))

        ' Only when ShowOrActivateForm returns True is the code copied into the linked form's
        ' CodeTextBox.
        If bAberto Then
            AppHost.AppSession.vlx().CodeTextBox.Text = codeInput.Text
        End If

    End Sub

    ''' <summary>
    ''' Cascades checks to the right within a row. Example: ticking column 1 on row 4 ticks columns
    ''' 2, 3 and 4 there. Unticking column 2 clears only column 3, leaving 1 and 4. Columns 3 and 4
    ''' change alone, and a negative row does nothing.
    ''' </summary>
    Private Sub ItemGrid_Change(ByVal dtRow As Integer, ByVal bCol As Integer, ByVal bSetor As Boolean) Handles itemGrid.Change

        If (dtRow >= 0) Then

            Dim bCheck As Boolean

            Select Case bCol

                Case 1
                    bCheck = itemGrid.CellChecked(dtRow, 1)
                    itemGrid.CellChecked(dtRow, 2) = bCheck
                    itemGrid.CellChecked(dtRow, 3) = bCheck
                    itemGrid.CellChecked(dtRow, 4) = bCheck

                Case 2
                    bCheck = itemGrid.CellChecked(dtRow, 2)
                    itemGrid.CellChecked(dtRow, 3) = bCheck

            End Select

        End If

    End Sub

#End Region

#Region "Sub Rotinas"

    ''' <summary>
    ''' Role 0 (or a non-numeric text, which Val reads as 0) shows all three tabs. Role 1 shows only
    ''' the options tab, and role 2 hides all three.
    ''' </summary>
    Private Sub ProfileCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles profileCombo.SelectedIndexChanged
        NORRARA.Visual.Forms.ExibeTab(mainTabs, optionsTab, Not (Val(profileCombo.Text) = 2), 1)
        NORRARA.Visual.Forms.ExibeTab(mainTabs, listTab, (Val(profileCombo.Text) <= 0), 2)
        NORRARA.Visual.Forms.ExibeTab(mainTabs, linkTab, (Val(profileCombo.Text) <= 0), 3)
    End Sub

    ''' <summary>
    ''' When checked, fills infoTextBox with the current user name, the current time and the local
    ''' IP, joined by resource separators. When unchecked, clears and hides the box.
    ''' </summary>
    Private Sub TimestampCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If timestampCheck.Checked Then
            infoTextBox.Text = AppSession.CurrentState.Logger.GetUserName() & StringResources.GetCachedString(1276949010) & CStr(Now) & StringResources.GetCachedString(1276647805) & NORRARA.Rede.HttpTCP.PegaIP(False)
            infoTextBox.Visible = True
        Else
            infoTextBox.Text = String.Empty
            infoTextBox.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows or enables the mail fields to follow the checkbox. Turning it off also blanks them and
    ''' resets the type to index 0, so a later save stores empty mail settings.
    ''' </summary>
    Private Sub EnableCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles enableCheck.CheckedChanged
        Dim bAtivo As Boolean = enableCheck.Checked

        nameLabel.Enabled = bAtivo
        limitBox.Visible = bAtivo
        contactLabel.Enabled = bAtivo
        typeCombo.Visible = bAtivo
        phoneLabel.Enabled = bAtivo
        contactBox.Visible = bAtivo
        helpLink.Visible = bAtivo
        addressBox.Visible = bAtivo
        passwordLabel.Enabled = bAtivo
        passwordBox.Visible = bAtivo

        If Not bAtivo Then
            limitBox.Text = String.Empty
            contactBox.Text = String.Empty
            addressBox.Text = String.Empty
            passwordBox.Text = String.Empty
            typeCombo.SelectedIndex = 0
        End If
    End Sub

    Private Sub HelpLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles helpLink.LinkClicked
        NORRARA.Geral.MsgBox(SettingsForm.GetDisplayText(), MsgBoxStyle.Information, String.Empty)
    End Sub

    ''' <summary>
    ''' Example: bEMail True with a blank Msg gives the extra prefix and then the fixed text, while
    ''' a non-blank Msg gives only the fixed text. bEMail False shows a different single text.
    ''' LoadRecord passes the stored PasswordHash here, and the password change passes the new
    ''' password.
    ''' </summary>
    Private Sub UpdateWarningLabel(ByVal bEMail As Boolean, ByVal Msg As String)

        If (bEMail = True) Then
            warningLabel.Text = (If(String.IsNullOrWhiteSpace(Msg), StringResources.GetCachedString(1276949468), String.Empty) & StringResources.GetCachedString(1276949305))
        Else
            warningLabel.Text = StringResources.GetCachedString(1276949766)
        End If

    End Sub

    ''' <summary>
    ''' Does nothing while lockButton is checked. Otherwise it loads the login in shortCodeInput and
    ''' fills every field, keeping statusFlag disabled for the duration.
    ''' </summary>
    Private Sub LoadRecord()

        If (lockButton.Checked = False) Then

            statusFlag.Disabled = True

            Dim dDados As RecordData, bValidado As Boolean, MsgErro As String
            dDados = New RecordData()

            MsgErro = String.Empty
            ' The fields below are filled from dDados whatever LoadUser returns. Only the rights,
            ' the status flag and the warning label depend on bValidado.
            bValidado = xtMov.LoadUser(shortCodeInput.Text, dDados, MsgErro)

            UpdateWarningLabel(bValidado, dDados.PasswordHash)

            nameBox.Text = dDados.FullName
            notesBox.Text = dDados.Department
            codeInput.Text = CStr(dDados.CompanyId)

            ' Example with 82 icons: AccessLevel -3 gives 0, 40 gives 40, and 90 gives 0.
            iconCombo.SelectedIndex = If(dDados.AccessLevel < 0, 0, If(dDados.AccessLevel < iconCombo.Items.Count, dDados.AccessLevel, 0))

            ' Finds the profile item by the role number as text. The handler is then called
            ' directly because SelectedIndexChanged does not fire when the index stays the same.
            profileCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(profileCombo, CStr(CInt(dDados.Role)), True, True, -1)
            ProfileCombo_SelectedIndexChanged(profileCombo, New EventArgs)

            optionCheck2.Checked = dDados.Permission01
            optionCheck1.Checked = dDados.Permission02
            optionCheck3.Checked = dDados.Permission03
            optionCheck7.Checked = dDados.Permission04
            activeCheck.Checked = dDados.Permission05
            optionCheck6.Checked = dDados.Permission06

            optionCheck8.Checked = dDados.Permission07
            optionCheck9.Checked = dDados.Permission08
            optionCheck4.Checked = dDados.Permission09
            trackCheck.Checked = dDados.Permission10
            optionCheck5.Checked = dDados.Permission11
            flagCheck.Checked = dDados.Permission12

            timestampCheck.Checked = dDados.Permission13
            ' The direct call sets the box's visibility from the flag. The next line then replaces
            ' the generated stamp with the stored Notes.
            TimestampCheck_CheckedChanged(timestampCheck, New EventArgs)
            infoTextBox.Text = dDados.Notes

            limitBox.Text = dDados.SmtpServer
            contactBox.Text = dDados.EmailAddress
            addressBox.Text = dDados.EmailSender
            passwordBox.Text = dDados.EmailPassword
            typeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(typeCombo, CStr(dDados.SmtpPort), True, True, -1)
            enableCheck.Checked = dDados.UsesEmail

            ' Called directly for the same reason: Checked may not change. When UsesEmail is false, this
            ' also blanks the credential fields that were just loaded.
            EnableCheck_CheckedChanged(Nothing, Nothing)

            ' A loaded user gets the stored grid and group rights and flag value 0. Otherwise the
            ' flag shows 1 and ApplyRights clears every grid check while checking every group
            ' item.
            If bValidado Then

                Call ApplyRights(TriState.UseDefault, dDados)

                statusFlag.Signal(CType(0, NORRARA.Visual.InfoFlag.Flags))

            Else
                statusFlag.Signal(CType(1, NORRARA.Visual.InfoFlag.Flags))

                Call ApplyRights(TriState.False, dDados)

            End If

            dDados = Nothing
            statusFlag.Disabled = False

        End If

    End Sub

#End Region

#Region "Sub Rotinas de Controle"

    ''' <summary>
    ''' With UseDefault, reads each grid row and group item from dDados. With any other value, every
    ''' grid cell gets bCheck (True only for TriState.True) and every group item gets its opposite.
    ''' dDados is not reassigned.
    ''' </summary>
    Private Sub ApplyRights(ByVal bTag As TriState, ByRef dDados As RecordData)
        Dim bIndice As Short
        Dim dIndice As Integer
        Dim bCheck As Boolean = (bTag = TriState.True)

        '
        ' Carrega dados das tabelas
        '
        Dim auxReg As ItemFlags

        For bIndice = 0 To itemGrid.Rows - 1

            If (bTag = TriState.UseDefault) Then

                ' Each row's rights are looked up by the code stored in column 0's CellTag.
                auxReg = dDados.GetItemRights(NORRARA.Numeros.ValInt(itemGrid.CellTag(bIndice, 0)))

                itemGrid.CellChecked(bIndice, 1) = auxReg.IsVisible
                itemGrid.CellChecked(bIndice, 2) = auxReg.IsActive
                itemGrid.CellChecked(bIndice, 3) = auxReg.IsLocked
                itemGrid.CellChecked(bIndice, 4) = auxReg.IsDeleted

            Else

                itemGrid.CellChecked(bIndice, 1) = bCheck
                itemGrid.CellChecked(bIndice, 2) = bCheck
                itemGrid.CellChecked(bIndice, 3) = bCheck
                itemGrid.CellChecked(bIndice, 4) = bCheck

            End If

        Next bIndice

        For dIndice = 0 To moduleList.Items.Count - 1
            If (bTag = TriState.UseDefault) Then
                ' The group code is the digits of the item key, so the item added with 6 is
                ' checked when IsInGroup(6) is True.
                moduleList.Items(dIndice).Checked = dDados.IsInGroup(NORRARA.Numeros.ValInt(NORRARA.Formatacao.So_Numeros(moduleList.Items(dIndice).Name, False)))

            Else
                moduleList.Items(dIndice).Checked = Not bCheck

            End If

        Next

    End Sub

#End Region

#Region "Funções Controle Grids"

    ''' <summary>
    ''' The lookup dialog writes its choice into codeInput, which then refreshes readOnlyCodeBox.
    ''' </summary>
    Private Sub QuickSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles quickSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), codeInput, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
    End Sub

    ''' <summary>
    ''' A login chosen here goes into shortCodeInput and reloads the form through its timer event.
    ''' </summary>
    Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles searchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645593), shortCodeInput, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
    End Sub

    Private Sub ShortCodeInput_TextChangedTimer() Handles shortCodeInput.TextChangedTimer
        LoadRecord()
    End Sub

#End Region

#Region "Funções de Usuários"

    ''' <summary>
    ''' The clicked caption is trimmed and lowercased, then compared with the menu string added in
    ''' LoadPermissionLists.
    ''' </summary>
    Private Sub ItemGrid_MenuClick(ByVal dtRow As Integer, ByVal dtCol As Integer, ByVal sText As String) Handles itemGrid.MenuClick

        If (LCase(Trim(sText)) = StringResources.GetCachedString(1276949405)) Then

            Dim pan2 As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)

            ' The chosen user's login lands in pan2.Text. The slot value is parsed from a resource
            ' string.
            If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645593), pan2, String.Empty, String.Empty, CType(CInt(StringResources.GetCachedString(1276949486)), AddressSearchForm.FieldSlot), String.Empty) Then

                Dim oBase As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
                ' A separate manager loads the chosen user, and only that user's grid and group
                ' rights are copied onto this form. Nothing is saved until SaveButton_Click runs.
                Dim oMov As New UserManager(oBase, False)
                AppSession.SetDatabase(oBase)

                Dim MsgErro As String
                Dim alvo As RecordData
                alvo = New RecordData()
                MsgErro = String.Empty
                oMov.LoadUser(pan2.Text, alvo, MsgErro)
                ApplyRights(TriState.UseDefault, alvo)
                alvo = Nothing
            End If

            pan2 = Nothing

        End If

    End Sub

    ''' <summary>
    ''' A negative row hides the side panel. Otherwise it shows the row's text and the node Tag kept
    ''' in column 5.
    ''' </summary>
    Private Sub ItemGrid_SelChange(ByVal dtRow As Integer, ByVal dtCol As Integer) Handles itemGrid.SelChange

        If (dtRow < 0) Then
            infoSidePanel.Visible = False

        Else
            infoSidePanel.Text = itemGrid.TextMatrix(dtRow, 0)
            infoSidePanel.Info = itemGrid.CellTag(dtRow, 5)
            infoSidePanel.Visible = True

        End If

    End Sub

    Private Sub CodeInput_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles codeInput.TextChanged

        ' The key is Val of the code text, so "12a" looks up 12 and non-numeric text looks up 0.
        readOnlyCodeBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(codeInput.Text), False)

    End Sub

    ''' <summary>
    ''' Deletes the current login after the access check. The form is disabled while the call runs.
    ''' Success shows flag 1; on failure the flag shows 2 if it was gray, else 0.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deleteButton.Click

        If (AccessControl.CheckAccess(StringResources.GetCachedString(1276645593), StringResources.GetCachedString(1276644140), CType(2, DialogMode), True, String.Empty, False) = True) Then

            Me.Enabled = False

            Dim MsgErro As String = String.Empty
            Dim bValidado As Boolean = xtMov.DeleteUser(shortCodeInput.Text, MsgErro)

            Me.Enabled = True

            statusFlag.Signal(If(bValidado, CType(1, NORRARA.Visual.InfoFlag.Flags), If(statusFlag.IsGray, CType(2, NORRARA.Visual.InfoFlag.Flags), CType(0, NORRARA.Visual.InfoFlag.Flags))))

        End If

    End Sub

    ''' <summary>
    ''' Builds a new RecordData from the controls and saves it after the access check. PasswordHash
    ''' is always sent empty, because passwords change only through SecurityButton_Click.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles saveButton.Click

        If (AccessControl.CheckAccess(StringResources.GetCachedString(1276645593), StringResources.GetCachedString(1276644140), CType(1, DialogMode), True, String.Empty, False) = True) Then

            Dim dAuxTipo As RecordData
            Dim bGravado As Boolean
            Dim mStrErro As String

            dAuxTipo = New RecordData

            dAuxTipo.Login = shortCodeInput.Text
            dAuxTipo.FullName = nameBox.Text
            dAuxTipo.Department = notesBox.Text

            ' Stores the icon index, the value LoadRecord restores with the range check.
            dAuxTipo.AccessLevel = iconCombo.SelectedIndex
            dAuxTipo.PasswordHash = String.Empty
            ' Takes the leading role number from the profile item text.
            dAuxTipo.Role = Val(profileCombo.Text)
            dAuxTipo.Permission13 = timestampCheck.Checked
            dAuxTipo.Notes = infoTextBox.Text

            dAuxTipo.CompanyId = Val(codeInput.Text)
            dAuxTipo.Permission12 = flagCheck.Checked
            dAuxTipo.Permission04 = optionCheck7.Checked
            dAuxTipo.Permission06 = optionCheck6.Checked
            dAuxTipo.Permission01 = optionCheck2.Checked
            dAuxTipo.Permission02 = optionCheck1.Checked
            dAuxTipo.Permission03 = optionCheck3.Checked
            dAuxTipo.Permission08 = optionCheck9.Checked
            dAuxTipo.Permission07 = optionCheck8.Checked
            dAuxTipo.Permission09 = optionCheck4.Checked
            dAuxTipo.Permission10 = trackCheck.Checked
            dAuxTipo.Permission11 = optionCheck5.Checked
            dAuxTipo.SmtpServer = limitBox.Text
            dAuxTipo.EmailAddress = contactBox.Text
            dAuxTipo.EmailPassword = passwordBox.Text
            dAuxTipo.SmtpPort = Val(typeCombo.Text)
            dAuxTipo.UsesEmail = enableCheck.Checked
            dAuxTipo.EmailSender = addressBox.Text
            dAuxTipo.Permission05 = activeCheck.Checked

            '
            'Carrega riscos no array
            '---------------------------------------------------------------------
            Dim bListUser As New List(Of ItemFlags)

            ' Each grid row becomes one ItemFlags, with the code from column 0's CellTag stored in
            ' Count.
            For i As Integer = 0 To itemGrid.Rows - 1
                bListUser.Add(New ItemFlags With {
                    .Count = CInt(Val(itemGrid.CellTag(i, 0))),
                    .IsVisible = itemGrid.CellChecked(i, 1),
                    .IsActive = itemGrid.CellChecked(i, 2),
                    .IsLocked = itemGrid.CellChecked(i, 3),
                    .IsDeleted = itemGrid.CellChecked(i, 4)})
            Next

            dAuxTipo.Items = bListUser.ToArray()
            bListUser = Nothing

            Dim cListCarrGrupos As New List(Of Counter)

            '
            'Carrega grupos no array
            '---------------------------------------------------------------------

            Dim bIncide As Integer
            ' Only checked group items are saved, each as a Counter holding the digits of its key.
            For bIncide = 0 To (moduleList.Items.Count - 1)
                If (moduleList.Items(bIncide).Checked = True) Then
                    ' Pega somente caracteres numericos
                    cListCarrGrupos.Add(New Counter With {.Value = CInt(Val(NORRARA.Formatacao.So_Numeros(moduleList.Items(bIncide).Name, False)))})
                End If
            Next
            dAuxTipo.Counters = cListCarrGrupos.ToArray()
            cListCarrGrupos = Nothing

            ' The form stays disabled only for the duration of SaveUser.
            Me.Enabled = False

            '
            'Salva
            '---------------------------------------------------------------------
            Dim sBotao As String = String.Empty
            mStrErro = String.Empty
            ' On failure SaveUser reports in sBotao which field to return to. The matching control
            ' gets focus, and the method exits before the status signal.
            bGravado = xtMov.SaveUser(dAuxTipo, sBotao, mStrErro)

            Me.Enabled = True

            If (bGravado = True) Then
                ' The session's logger and mail settings are reloaded only after a successful
                ' save.
                AppSession.CurrentState.Logger.Reload()
                AppSession.LoadMailSettings()

            Else
                NORRARA.Geral.MsgBox(mStrErro, MsgBoxStyle.Exclamation, String.Empty)

                Select Case sBotao
                    Case StringResources.GetCachedString(1276949017)
                        NORRARA.Visual.Forms.Foco(shortCodeInput, True, True)
                    Case StringResources.GetCachedString(1276649654)
                        NORRARA.Visual.Forms.Foco(nameBox, True, True)
                    Case StringResources.GetCachedString(1276949093)
                        NORRARA.Visual.Forms.Foco(codeInput, True, True)
                    Case StringResources.GetCachedString(1276949115)
                        NORRARA.Visual.Forms.Foco(limitBox, True, True)
                End Select

                Exit Sub

            End If

            ' Reached only when SaveUser returned True.
            statusFlag.Signal(If(bGravado, CType(0, NORRARA.Visual.InfoFlag.Flags), If(statusFlag.IsGray, CType(2, NORRARA.Visual.InfoFlag.Flags), CType(1, NORRARA.Visual.InfoFlag.Flags))))

        End If

    End Sub

    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles firstButton.Click
        ' The four navigation buttons pass the current login with movement values 0 to 3, for
        ' first, previous, next and last.
        xtMov.LogMovement(shortCodeInput.Text, CType(0, NORRARA.Dados.TiposMov))
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles previousButton.Click
        xtMov.LogMovement(shortCodeInput.Text, CType(1, NORRARA.Dados.TiposMov))
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles nextButton.Click
        xtMov.LogMovement(shortCodeInput.Text, CType(2, NORRARA.Dados.TiposMov))
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lastButton.Click
        xtMov.LogMovement(shortCodeInput.Text, CType(3, NORRARA.Dados.TiposMov))
    End Sub

    Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles newButton.Click
        ' Clearing the login is what New does. The status flag shows 2 and focus returns to the
        ' login.
        shortCodeInput.Text = String.Empty
        statusFlag.Signal(CType(2, NORRARA.Visual.InfoFlag.Flags))
        NORRARA.Visual.Forms.Foco(shortCodeInput, True, True)
    End Sub

    Private Sub SecurityButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles securityButton.Click
        Dim oPMenus As NORRARA.Visual.PopUpMenu

        oPMenus = New NORRARA.Visual.PopUpMenu

        oPMenus.Title = StringResources.GetCachedString(1276952168)

        Dim sSenha, panRet As String
        Dim bTamMin As Integer
        Dim iMode As NORRARA.Seguranca.Senhas.NiveisForcaSenha
        Dim Msg2 As String

        ' The password entry is added only for a login that exists. Otherwise the menu has no
        ' items and the result cannot match below.
        If xtMov.UserExists(shortCodeInput.Text) Then
            oPMenus.AddMenu(StringResources.GetCachedString(1276952131), StringResources.GetCachedString(1276686298), False, False, True, True, Nothing)
        End If

        panRet = oPMenus.ShowPopupMenu(securityButton)

        oPMenus = Nothing

        If panRet = StringResources.GetCachedString(1276686298) Then

            Dim bAzure As Boolean = AppSession.GetDatabase().Info.IsAzure

            ' On Azure the new password needs at least 4 characters and strength level 2.
            ' Elsewhere both settings are 0.
            bTamMin = If(bAzure, 4, 0)
            iMode = If(bAzure, CType(2, NORRARA.Seguranca.Senhas.NiveisForcaSenha), CType(0, NORRARA.Seguranca.Senhas.NiveisForcaSenha))
            sSenha = String.Empty

            ' The prompt text places the current login between two resource strings. Nothing
            ' happens if the dialog returns False.
            If NORRARA.Visual.Forms.NovaSenha(sSenha, bTamMin, iMode, StringResources.GetCachedString(1276952151), StringResources.GetCachedString(1276952484) & shortCodeInput.Text & StringResources.GetCachedString(1276952463)) Then

                Msg2 = String.Empty

                If xtMov.ChangePassword(shortCodeInput.Text, sSenha, Msg2) Then

                    ' The new password is non-blank after a successful change, so the warning
                    ' label loses its blank-password prefix.
                    Call UpdateWarningLabel(True, sSenha)

                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276952468), MsgBoxStyle.Information, String.Empty)

                Else

                    NORRARA.Geral.ExibeErros(Msg2)

                End If

            End If

        End If

    End Sub

#End Region

End Class
