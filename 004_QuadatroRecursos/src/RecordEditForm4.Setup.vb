' Partial form class for editing one record. On Load it sets the icon and header image, registers
' the window with the main form's window list, and runs Initialize once. Initialize fills the
' category and type combo boxes (fixed entries plus rows from a database query), defines the items
' grid's menus and columns, configures the input boxes and requests a new code. The four click
' handlers each pass a fixed movement type to SaveMovement, which sends the current code to the
' database layer. The link handlers open or activate related forms and copy a value from this form
' into their code box.
Partial Public NotInheritable Class RecordEditForm4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True only as the last step of Initialize. Later calls without force then skip setup,
    ''' so combo items, grid menus and columns are not added a second time.
    ''' </summary>
    Private _isInitialized As Boolean

#Region " o input "

    ''' <summary>
    ''' The four click handlers differ only in the TiposMov value they pass to SaveMovement. None of
    ''' them reads sender or e.
    ''' </summary>
    Private Sub ClickTypeZero(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call SaveMovement(NORRARA.Dados.TiposMov.enuDefault)
    End Sub

    Private Sub ClickTypeOne(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call SaveMovement(NORRARA.Dados.TiposMov.enuInclusao)
    End Sub

    Private Sub ClickTypeTwo(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call SaveMovement(NORRARA.Dados.TiposMov.enuEdicao)
    End Sub

    Private Sub ClickTypeThree(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call SaveMovement(NORRARA.Dados.TiposMov.enuExclusao)
    End Sub

    Private Sub SaveMovement(ByVal movementType As NORRARA.Dados.TiposMov)
        ' Stays empty unless HasFullAccess returns True. In that case it becomes a cached prefix
        ' followed by the logger's user code, and it is passed as the last argument either way.
        Dim logText As String = String.Empty
        If AccessControl.HasFullAccess() Then logText = StringResources.GetCachedString(1276126483) & AppSession.Session.Logger.GetUserCode()
        ' Val turns the code text into a number before it is concatenated, so "12ab" contributes
        ' 12 and "abc" contributes 0. The text box itself is also passed to TBMovimenta along with
        ' the movement type.
        Call AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276124616), StringResources.GetCachedString(1276823411) & Val(CodeTextBox.Text), StringResources.GetCachedString(1276647699), CodeTextBox, movementType, String.Empty, False, logText)
    End Sub

    ''' <summary>
    ''' Public and shaped like an event handler, so it can be wired to an event and also called
    ''' directly with Nothing arguments, as Initialize does. It writes the code returned by
    ''' TBNovoCodigo into CodeTextBox, moves focus there and signals the Processando flag.
    ''' </summary>
    Public Sub ResetNewCode(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CodeTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276124616), StringResources.GetCachedString(1276647699), String.Empty, False, True, False, String.Empty, String.Empty)
        Call NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)
        Call StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Processando)
    End Sub

    ''' <summary>
    ''' Each lookup handler opens the same dialog helper with FieldSlot.None and empty extra
    ''' strings. Only the resource key and the target text box (PrimaryTextBox, SecondaryTextBox or
    ''' CodeTextBox) differ.
    ''' </summary>
    Private Sub OpenLookupOne(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), PrimaryTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub OpenLookupTwo(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), SecondaryTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub OpenLookupThree(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647384), CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' The icon and header image are set before the window-list call, and Initialize(False) runs
    ''' last. On the first load the _isInitialized flag is still False, so the full setup runs.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        Me.HeaderPictureBox.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277127616), 0)
        Call My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        Call Initialize(False)
    End Sub

    ''' <summary>
    ''' Repeats the window-list call with the same arguments as Load, then disposes the form. After
    ''' disposal, the next access through My.Forms creates a new default instance.
    ''' </summary>
    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        Call Dispose()
    End Sub

    ''' <summary>
    ''' Shadows hides any base member named Initialize. The body runs when force is True or when the
    ''' form has not yet been initialized.
    ''' </summary>
    Public Shadows Sub Initialize(Optional ByVal force As Boolean = False)
        If (force Or _isInitialized = False) Then
            Call StatusFlag.Start(CodeTextBox)
            Call PrintButton.PermiteImprimir(True)
            Call PrintPreviewButton.PermiteImprimir(True)
            Dim rs As NORRARA.Dados.Recordset = Nothing
            ' True only when the stored setting, converted with Val, equals exactly 1. For example
            ' "1" gives True, while "" or "2" give False. The result later sets the fourth SetCol
            ' argument for one grid column.
            _discountRulesEnabled = Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277126667))) = 1
            EnableCheck.Enabled = AccountingRules.IsSettingThreeEnabled()
            Dim item As NORRARA.Visual.ItemText
            Call NORRARA.Visual.Forms.MontaListaColecao(GetCategoryComboBox, AccountingRules.GetSourceTables(), False, StringResources.GetCachedString(1276644933))
            ' The combo stays disabled while it is filled and while OnCategoryChanged is called by
            ' hand. It is re-enabled only afterwards.
            TypeComboBox.Enabled = False
            ' Nine fixed entries are added, at indexes 0 to 8. The entries from index 3 onward
            ' carry a configured label or a unit code or name appended to a cached prefix.
            TypeComboBox.Items.Add(StringResources.GetCachedString(1277126759))
            TypeComboBox.Items.Add(StringResources.GetCachedString(1277126724))
            TypeComboBox.Items.Add(StringResources.GetCachedString(1277127082))
            TypeComboBox.Items.Add(StringResources.GetCachedString(1276993002) & AccountingRules.ReadConfiguredLabelD())
            TypeComboBox.Items.Add(StringResources.GetCachedString(1276993009) & AccountingRules.GetDefaultUnitCode())
            TypeComboBox.Items.Add(StringResources.GetCachedString(1276993020) & AccountingRules.GetDefaultUnitName())
            TypeComboBox.Items.Add(StringResources.GetCachedString(1276992971) & AccountingRules.ReadConfiguredLabelA())
            TypeComboBox.Items.Add(StringResources.GetCachedString(1276992982) & AccountingRules.ReadConfiguredLabelB())
            TypeComboBox.Items.Add(StringResources.GetCachedString(1276992989) & AccountingRules.ReadConfiguredLabelC())
            ' rs starts as Nothing and is read only when TBExecutaSql returns a count above zero.
            ' In that case a header entry is added at index 9, followed by one ItemText per
            ' returned row.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277127043), rs, String.Empty, True, String.Empty, False) > 0 Then
                TypeComboBox.Items.Add(StringResources.GetCachedString(1277127105))
                While rs.EOF = False
                    item = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    ' The item text is the row's numeric code (through Val), a cached separator,
                    ' then the name field. ItemData holds the same numeric code, which
                    ' PickItemLink reads back.
                    item.Text = Val(rs.Value(StringResources.GetCachedString(1276647699))) & StringResources.GetCachedString(1276641789) & rs.Value(StringResources.GetCachedString(1276650351))
                    item.ItemData = Val(rs.Value(StringResources.GetCachedString(1276647699)))
                    Call TypeComboBox.Items.Add(item)
                    Call rs.MoveNext()
                End While
            End If
            ' Index 3 always exists because the nine fixed entries come first. OnCategoryChanged
            ' is then called explicitly, with the combo as sender, so the dependent state matches
            ' the starting selection.
            TypeComboBox.SelectedIndex = 3
            Call OnCategoryChanged(TypeComboBox, New System.EventArgs)
            TypeComboBox.Enabled = True
            ' The grid is marked not ready while menus and columns are defined and is set ready
            ' again once row insertion and removal are allowed.
            ItemsGrid.IsReady = False
            ItemsGrid.AllowMenus = True
            ItemsGrid.AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
            ItemsGrid.AddMenu(StringResources.GetCachedString(1277130368), StringResources.GetCachedString(1276646001), String.Empty)
            ItemsGrid.AddMenu(StringResources.GetCachedString(1276122752), StringResources.GetCachedString(1276673354), String.Empty)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276847158), StringResources.GetCachedString(1276834912), NORRARA.Visual.TiposDados.Combo, False, 0, True, Nothing, False)
            ' New String("@", 60) produces a run of 60 '@' characters followed by a cached suffix.
            ' Other text columns use runs of 40 or 20 built the same way.
            ItemsGrid.SetCol(StringResources.GetCachedString(1277130340), New String("@", 60) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Nenhum, False, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276648922), New String("@", 40) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Nenhum, False, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), NORRARA.Visual.TiposDados.Nenhum, False, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(True, True), NORRARA.Visual.TiposDados.Valor, False, 0, False, Nothing, False)
            ' This is the only column whose fourth SetCol argument comes from the
            ' _discountRulesEnabled setting. The other columns pass a fixed True or False.
            ItemsGrid.SetCol(StringResources.GetCachedString(1277130315), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(True, True), NORRARA.Visual.TiposDados.Valor, _discountRulesEnabled, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1277130332), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(True, True), NORRARA.Visual.TiposDados.Valor, False, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), NORRARA.Visual.TiposDados.Valor, True, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1277103812), StringResources.GetCachedString(1277018343) & ReportHelper.BuildRuleText(True), NORRARA.Visual.TiposDados.Valor, False, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1277130675), String.Empty, NORRARA.Visual.TiposDados.IDProprio, False, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276821868), New String("@", 20) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Nenhum, True, 0, False, Nothing, False)
            ' StrDup repeats only the first character of the cached string 20 times, unlike the
            ' New String calls around it, which repeat '@'.
            ItemsGrid.SetCol(StringResources.GetCachedString(1276832220), StrDup(20, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Nenhum, True, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276644508), New String("@", 20) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Nenhum, True, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1277130644), StringResources.GetCachedString(1276680976), NORRARA.Visual.TiposDados.Nota, False, 0, True, Nothing, False)
            ItemsGrid.AllowInsertRemoveRows = True
            ItemsGrid.IsReady = True
            ' The first tab is selected before RestoreSelectedTab runs, so the tab starts at index
            ' 0 and the helper can then switch to a different one.
            MainTabControl.SelectedIndex = 0
            Call FormStateHelpers.RestoreSelectedTab(MainTabControl)
            ' Only CodeTextBox and SecondaryTextBox get AtivaTimer(500). The other boxes are
            ' configured without a timer.
            CodeTextBox.Configura(NORRARA.Visual.TiposDados.Texto, CodeLookupButton, Nothing, 0, False)
            CodeTextBox.AtivaTimer(500)
            OptionTextBox.Configura(NORRARA.Visual.TiposDados.Combo, Nothing, Nothing, 0, False)
            SecondaryTextBox.Configura(NORRARA.Visual.TiposDados.Texto, SecondaryLookupButton, ReportLink, 0, False)
            SecondaryTextBox.AtivaTimer(500)
            PrimaryTextBox.Configura(NORRARA.Visual.TiposDados.Texto, PrimaryLookupButton, DetailsLink, 0, False)
            GetDescriptionTextBox.Configura(NORRARA.Visual.TiposDados.Texto, GetQuickSearchButton, GetHelpLinkLabel, 0, False)
            AuxTextBox1.Configura(NORRARA.Visual.TiposDados.Texto, AuxLookupButton1, AuxLink1, 0, False)
            AuxTextBox2.Configura(NORRARA.Visual.TiposDados.Texto, AuxLookupButton2, AuxLink2, 0, False)
            ValueTextBox1.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ValueTextBox2.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ValueTextBox3.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ' RefreshFields runs before ResetNewCode, and the initialized flag is set only after
            ' both have returned.
            Call RefreshFields(True, True, True)
            Call ResetNewCode(Nothing, Nothing)
            _isInitialized = True
        End If
    End Sub

#Region " p.cliente "

    ''' <summary>
    ''' Each link handler copies a value into the target form's CodeBox only when ShowOrActivateForm
    ''' returns True.
    ''' </summary>
    Public Sub EditPrimaryLink(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            My.Forms.CustomerForm2.CodeBox.Text = PrimaryTextBox.Text
        End If
    End Sub

    Public Sub PickItemLink(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEntryForm, False, False, True, True, StringResources.GetCachedString(1276647365), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            ' ItemData is read with a default of -1 and converted with Val. The target CodeBox is
            ' filled only when the result is nonzero.
            If Val(NORRARA.Visual.Forms.ItemData(TypeComboBox, -1)) <> 0 Then
                My.Forms.RecordEntryForm.CodeBox.Text = Val(NORRARA.Visual.Forms.ItemData(TypeComboBox, -1))
            End If
        End If
    End Sub

    Public Sub EditSecondaryLink(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditorForm5.CodeBox.Text = SecondaryTextBox.Text
        End If
    End Sub

    Public Sub EditTertiaryLink(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm, False, False, True, True, StringResources.GetCachedString(1276645901), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            ' The value copied comes from GetDescriptionTextBox, although the handler is named
            ' EditTertiaryLink.
            My.Forms.CustomerForm.CodeBox.Text = GetDescriptionTextBox.Text
        End If
    End Sub

#End Region

    Private Sub LoadFieldFromTable(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The lookup key is built from Val of PrimaryTextBox.Text, so empty or non-numeric text
        ' makes the key number 0. The field that is read is shown in NameLabel.
        NameLabel.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(PrimaryTextBox.Text), False)
    End Sub

    ''' <summary>
    ''' Delegates entirely to LoadRecord and adds no logic of its own.
    ''' </summary>
    Private Sub RefreshDisplay()
        Call LoadRecord()
    End Sub

#End Region

End Class
