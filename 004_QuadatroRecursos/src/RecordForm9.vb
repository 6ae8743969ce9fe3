''' <summary>
''' A data-entry form for one table row, keyed by the text in CodeBox, with ten columns behind it.
''' Typing or navigating to a code runs CodeBox_TextChanged, which either fills the other controls
''' from the matching row or resets them. Save and Delete each pass an access check and then write
''' or remove the row through the same filter built from CodeBox. A successful save can also be
''' logged as XML. StatusFlag is the shared state indicator: each path signals it, and the
''' text-change handler disables it while it loads. Initialize must run before use; Load calls it,
''' and it only re-runs when forced.
''' </summary>
Public NotInheritable Class RecordForm9

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteButton.Click

        ' Nothing happens unless the access check passes; the same check is used by Save, with a
        ' different mode value.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646001), _
                                     StringResources.GetCachedString(1276644140), _
                                     CType(2, DialogMode), _
                                     True, _
                                     String.Empty, _
                                     False) Then

            ' The form stays disabled while the database call runs, so no other button or field
            ' can fire during it.
            Me.Enabled = False

            ' Each apostrophe in the code is doubled, the usual escape for text inside a quoted
            ' SQL literal, so A'B becomes A''B. The table and filter pieces are the same ones Save
            ' and LocalizaRegistro use, so all three act on the same row.
            Dim cLogON As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276692697), _
                                                                             StringResources.GetCachedString(1276648071) & Me.CodeBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), _
                                                                             True, _
                                                                             True, _
                                                                             False, _
                                                                             StringResources.GetCachedString(1276647978), _
                                                                             String.Empty, _
                                                                             String.Empty)

            Me.Enabled = True

            ' On success the flag gets value 1, the value CodeBox_TextChanged uses when no row
            ' matches. On failure it gets 2 if the flag is currently gray, otherwise 0.
            Me.StatusFlag.Signal(If(cLogON, CType(1, NORRARA.Visual.InfoFlag.Flags), If(Me.StatusFlag.IsGray, CType(2, NORRARA.Visual.InfoFlag.Flags), CType(0, NORRARA.Visual.InfoFlag.Flags))))

        End If

    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646001), _
                                     StringResources.GetCachedString(1276644140), _
                                     CType(1, DialogMode), _
                                     True, _
                                     String.Empty, _
                                     False) Then

            ' The two required-field names pair by position with the two text boxes in
            ' axControles, so the orders must match.
            Dim axCamposMandatorios() As String = {StringResources.GetCachedString(1276819967), _
                                                   StringResources.GetCachedString(1276819918)}

            Dim axControles As Object = New System.Windows.Forms.TextBox() {Me.CodeBox, Me.QuickSearchBox}

            If FormStateHelpers.ValidateRequiredFields(axCamposMandatorios, _
                                                       axControles, _
                                                       True) Then

                ' Even after the generic check, a code made only of spaces is rejected here, and
                ' focus returns to CodeBox.
                If Trim(Me.CodeBox.Text) = String.Empty Then

                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276630725), _
                                      MsgBoxStyle.Exclamation, _
                                      String.Empty)

                    NORRARA.Visual.Forms.Foco(Me.CodeBox, True, True)

                    Exit Sub

                End If

                Me.Enabled = False

                ' axCampos and axValores are parallel arrays of ten entries, matched by index, so
                ' adding or moving a column means changing both at the same position. The same
                ' names are read back in CodeBox_TextChanged.
                Dim axCampos() As String = {StringResources.GetCachedString(1277124622), _
                                            StringResources.GetCachedString(1276644844), _
                                            StringResources.GetCachedString(1276650351), _
                                            StringResources.GetCachedString(1276644303), _
                                            StringResources.GetCachedString(1276842891), _
                                            StringResources.GetCachedString(1276842590), _
                                            StringResources.GetCachedString(1277086642), _
                                            StringResources.GetCachedString(1277086606), _
                                            StringResources.GetCachedString(1277086612), _
                                            StringResources.GetCachedString(1276363329)}

                ' Val reads the leading number of the selected combo text, and text with no
                ' leading digits gives 0. The three check/radio states are stored as 1 or 0;
                ' CodeBox_TextChanged treats only 1 as set. The thresholds go through ValEx and
                ' CStr before formatting, so typed text becomes a number first.
                Dim axValores() As Object = {Val(Me.TypeCombo.Text), _
                                             Me.CodeBox.Text, _
                                             Me.QuickSearchBox.Text, _
                                             Me.NotesBox.Text, _
                                             ReportHelper.FormatTwoDecimals(Me.ValueBox.Text, String.Empty), _
                                             If(Me.InactiveRadio.Checked, 1, 0), _
                                             If(Me.ShowOptionsCheck.Checked, 1, 0), _
                                             ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(Me.ThresholdOneBox.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx))), String.Empty), _
                                             ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(Me.ThresholdTwoBox.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx))), String.Empty), _
                                             If(Me.ShowThresholdCheck.Checked, 1, 0)}

                ' The filter is built the same way as in Delete, with the code's apostrophes
                ' doubled. The Boolean result drives both the optional log entry and the final
                ' flag.
                Dim cLogON As Boolean = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276692697), _
                                                                                 axCampos, _
                                                                                 axValores, _
                                                                                 StringResources.GetCachedString(1276648071) & Me.CodeBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), _
                                                                                 True, _
                                                                                 True, _
                                                                                 StringResources.GetCachedString(1276648086), _
                                                                                 StringResources.GetCachedString(1276648177), _
                                                                                 True, _
                                                                                 False, _
                                                                                 False, _
                                                                                 String.Empty, _
                                                                                 String.Empty)

                ' A log entry is written only when the save succeeded and the feature is on. Its
                ' XML comes from the same name and value arrays, so it mirrors exactly what was
                ' saved.
                If cLogON AndAlso AppSession.IsFeatureEnabled() Then

                    Dim cErro As String = String.Empty
                    Dim cXml As String = NORRARA.XHtml.ArrayParaXml(StringResources.GetCachedString(1276646001), axCampos, axValores)
                    Dim oConexao As NORRARA.Dados.BaseDados = AppSession.GetDatabase().Conexao

                    ' WriteLogEntry reports failure through its return value and puts the message
                    ' in cErro, which is then shown; a failed log does not undo the save.
                    If Not AccessControl.WriteLogEntry(oConexao, _
                                                       AppSession.Session.Logger.GetUserName(), _
                                                       StringResources.GetCachedString(1276692697), _
                                                       StringResources.GetCachedString(1277088939), _
                                                       CType(0, NORRARA.Dados.TiposLog), _
                                                       cXml, _
                                                       Nothing, _
                                                       cErro) Then
                        NORRARA.Geral.ExibeErros(cErro)
                    End If

                End If

                Me.Enabled = True

                ' This is the reverse of Delete: success signals 0, the same value as a found row
                ' in CodeBox_TextChanged. Failure gives 2 if the flag is gray, otherwise 1.
                Me.StatusFlag.Signal(If(cLogON, CType(0, NORRARA.Visual.InfoFlag.Flags), If(Me.StatusFlag.IsGray, CType(2, NORRARA.Visual.InfoFlag.Flags), CType(1, NORRARA.Visual.InfoFlag.Flags))))

            End If

        End If

    End Sub

    ''' <summary>
    ''' The four navigation buttons differ only in the direction they pass to LocalizaRegistro.
    ''' </summary>
    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FirstButton.Click
        LocalizaRegistro(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PreviousButton.Click
        LocalizaRegistro(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
        LocalizaRegistro(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LastButton.Click
        LocalizaRegistro(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' Navigation starts from the current CodeBox text, escaped as in Save. It passes the column
    ''' Save fills from CodeBox, and CodeBox as the control to update; any change to that text runs
    ''' CodeBox_TextChanged, which reloads the rest of the form.
    ''' </summary>
    Private Sub LocalizaRegistro(ByVal eTipoMov As NORRARA.Dados.TiposMov)

        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276692697), _
                                             StringResources.GetCachedString(1276648071) & Me.CodeBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), _
                                             StringResources.GetCachedString(1276644844), _
                                             Me.CodeBox, _
                                             eTipoMov, _
                                             String.Empty, _
                                             False, _
                                             String.Empty)

    End Sub

    ''' <summary>
    ''' Clearing CodeBox raises TextChanged when it held text and LockButton is off, which resets
    ''' the other fields. The signal below then overrides whatever flag that handler set. If CodeBox
    ''' was already empty, no event fires and the other fields keep their values.
    ''' </summary>
    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewButton.Click

        Me.CodeBox.Text = String.Empty

        NORRARA.Visual.Forms.Foco(Me.CodeBox, True, True)

        Me.StatusFlag.Signal(CType(2, NORRARA.Visual.InfoFlag.Flags))

    End Sub

    Private Sub QuickSearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QuickSearchButton.Click

        ' The lookup dialog is tied to CodeBox, so a chosen code lands there and loads through the
        ' text-change handler.
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646001), _
                                               Me.CodeBox, _
                                               String.Empty, _
                                               String.Empty, _
                                               CType(0, AddressSearchForm.FieldSlot), _
                                               String.Empty)

    End Sub

    Private Sub RecordForm9_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        ' After setting the icon and registering the window with the main window,
        ' Initialize(False) does the one-time setup.
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)

        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)

        Call Initialize(False)

    End Sub

    Private Sub RecordForm9_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' The main window's list is refreshed with this form's text and name before the form is
        ' disposed.
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)

        MyBase.Dispose()

    End Sub

    Public Sub Initialize(Optional ByVal Forced As Boolean = False)

        ' A Static local in an instance method keeps its value per form instance, so setup runs
        ' once per form unless Forced is True.
        Static bLoaded As Boolean

        If Forced OrElse Not bLoaded Then

            ' StatusFlag is started with CodeBox as its watched control before any handler that
            ' signals it can run.
            Me.StatusFlag.Start(New System.Windows.Forms.Control() {Me.CodeBox})

            ' The combo is disabled while its fourteen items are reloaded and index 0 is selected,
            ' then enabled again.
            TypeCombo.Enabled = False
            TypeCombo.Items.Clear()
            TypeCombo.Items.Add(StringResources.GetCachedString(1277088425))
            TypeCombo.Items.Add(StringResources.GetCachedString(1277088411))
            TypeCombo.Items.Add(StringResources.GetCachedString(1277088458))
            TypeCombo.Items.Add(StringResources.GetCachedString(1277088288))
            TypeCombo.Items.Add(StringResources.GetCachedString(1277088257))
            TypeCombo.Items.Add(StringResources.GetCachedString(1277088286))
            TypeCombo.Items.Add(StringResources.GetCachedString(1277088383))
            TypeCombo.Items.Add(StringResources.GetCachedString(1277088346))
            TypeCombo.Items.Add(StringResources.GetCachedString(1277088689))
            TypeCombo.Items.Add(StringResources.GetCachedString(1277088738))
            TypeCombo.Items.Add(StringResources.GetCachedString(1277088762))
            TypeCombo.Items.Add(StringResources.GetCachedString(1277088725))
            TypeCombo.Items.Add(StringResources.GetCachedString(1277088556))
            TypeCombo.Items.Add(StringResources.GetCachedString(1277088527))
            TypeCombo.SelectedIndex = 0
            TypeCombo.Enabled = True
            ' CodeBox is linked to QuickSearchButton; the three numeric boxes share one data-type
            ' setting with no linked button.
            CodeBox.Configura(CType(8, NORRARA.Visual.TiposDados), Me.QuickSearchButton, Nothing, 0, False)
            ValueBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            ThresholdOneBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            ThresholdTwoBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)

            ' When this feature is on, both option checkboxes are hidden, and
            ' ShowOptionsCheck_CheckedChanged also keeps the options group hidden.
            If FiscalItemRules.IsFeatureEnabled() Then
                ShowOptionsCheck.Visible = False
                ShowThresholdCheck.Visible = False
            Else
                ShowOptionsCheck.Visible = True
                ShowThresholdCheck.Visible = True
            End If

            ' The form is reset through the New handler, and only then is bLoaded set, so the flag
            ' is never set by a setup that stopped part way.
            NewButton_Click(Nothing, Nothing)

            bLoaded = True

        End If

    End Sub

    ''' <summary>
    ''' The label is set only from ActiveRadio.Checked, so it stays right whichever radio raised the
    ''' change.
    ''' </summary>
    Private Sub ActiveRadio_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ActiveRadio.CheckedChanged

        If Me.ActiveRadio.Checked Then
            Me.ActiveStatusLabel.Text = StringResources.GetCachedString(1276854123)
        Else
            Me.ActiveStatusLabel.Text = StringResources.GetCachedString(1276630531)
        End If

    End Sub

    Private Sub InactiveRadio_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles InactiveRadio.CheckedChanged

        ' Changing the inactive radio also toggles the active one; routing it through the same
        ' handler keeps the label updated either way.
        Call ActiveRadio_CheckedChanged(Me.ActiveRadio, New System.EventArgs)

    End Sub

    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CodeBox.TextChanged

        Dim rst As NORRARA.Dados.Recordset = Nothing

        ' While LockButton is checked, edits to CodeBox load nothing and leave the other fields
        ' and the flag unchanged.
        If Not Me.LockButton.Checked Then

            '---------------------------------------------------------------
            'controle para evitar conflito com evento [encontrar proximo]
            '---------------------------------------------------------------
            Me.StatusFlag.Disabled = True

            ' A positive result means at least one row matched the escaped code, and rst holds it
            ' for the reads below.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276630546) & Me.CodeBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), _
                                                     rst, _
                                                     String.Empty, _
                                                     True, _
                                                     String.Empty, _
                                                     False) > 0 Then

                ' The stored type is turned to a number and back to text, then matched against the
                ' combo items. This is the value Save writes from Val(TypeCombo.Text).
                Me.TypeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.TypeCombo, _
                                                                                 CStr(Val(rst.Value(StringResources.GetCachedString(1277124622)))), _
                                                                                 True, _
                                                                                 True, _
                                                                                 -1)
                Me.QuickSearchBox.Text = CStr(rst.Value(StringResources.GetCachedString(1276650351)))
                Me.NotesBox.Text = CStr(rst.Value(StringResources.GetCachedString(1276644303)))

                ' Only a stored 1 selects the inactive radio; any other value, including empty,
                ' gives active.
                If Val(rst.Value(StringResources.GetCachedString(1276842590))) = 1 Then
                    Me.InactiveRadio.Checked = True
                Else
                    Me.ActiveRadio.Checked = True
                End If

                Me.ValueBox.Text = ReportHelper.FormatTwoDecimals(CStr(rst.Value(StringResources.GetCachedString(1276842891))), String.Empty)

                Me.ShowOptionsCheck.Checked = (Val(rst.Value(StringResources.GetCachedString(1277086642))) = 1)
                Me.ShowThresholdCheck.Checked = (Val(rst.Value(StringResources.GetCachedString(1276363329))) = 1)

                ' The thresholds are read as doubles with argument 9, then formatted to two
                ' decimals for display.
                Me.ThresholdOneBox.Text = ReportHelper.FormatTwoDecimals(CStr(rst.ValueDouble(StringResources.GetCachedString(1277086606), 9)), String.Empty)
                Me.ThresholdTwoBox.Text = ReportHelper.FormatTwoDecimals(CStr(rst.ValueDouble(StringResources.GetCachedString(1277086612), 9)), String.Empty)

                Me.StatusFlag.Signal(CType(0, NORRARA.Visual.InfoFlag.Flags))

            Else

                ' With no match, the combo is pointed at the item found for the fixed text 53, and
                ' every other field is cleared or unchecked.
                Me.TypeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.TypeCombo, _
                                                                                 CStr(53), _
                                                                                 True, _
                                                                                 True, _
                                                                                 -1)

                Me.QuickSearchBox.Text = String.Empty
                Me.NotesBox.Text = String.Empty

                ' Setting the active radio also updates the status label through its
                ' CheckedChanged handler.
                Me.ActiveRadio.Checked = True

                Me.ValueBox.Text = String.Empty

                Me.ShowOptionsCheck.Checked = False
                Me.ShowThresholdCheck.Checked = False

                Me.ThresholdOneBox.Text = String.Empty
                Me.ThresholdTwoBox.Text = String.Empty

                Me.StatusFlag.Signal(CType(1, NORRARA.Visual.InfoFlag.Flags))

            End If

            ' The flag is turned back on only after all fields are set, so the loads above cannot
            ' trigger StatusFlag handling.
            rst = Nothing

            Me.StatusFlag.Disabled = False

        End If

    End Sub

    Private Sub ShowOptionsCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowOptionsCheck.CheckedChanged

        ' The group shows only when the box is checked and the feature is off. Otherwise both
        ' thresholds are cleared, so a later save sends them through ValEx as empty text.
        If ShowOptionsCheck.Checked AndAlso Not FiscalItemRules.IsFeatureEnabled() Then

            OptionsGroup.Visible = True

        Else

            OptionsGroup.Visible = False
            Me.ThresholdOneBox.Text = String.Empty
            Me.ThresholdTwoBox.Text = String.Empty

        End If
    End Sub

    Private Sub MenuButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton.Click

        Dim pmMenu As New NORRARA.Visual.PopUpMenu

        pmMenu.Title = StringResources.GetCachedString(1276630645)

        ' The single menu entry is added only for users with full access; for others the menu
        ' opens with no entries, and no case below can match.
        If AppSession.Session.Logger.IsFullAccess() Then
            pmMenu.AddMenu(StringResources.GetCachedString(1276630607), _
                           StringResources.GetCachedString(1276630944), _
                           False, _
                           False, _
                           True, _
                           True, _
                           Nothing)
        End If

        Dim cSelecao As String = pmMenu.ShowPopupMenu(Me.MenuButton)

        ' The selection is trimmed and lower-cased before comparison, so it matches only if the
        ' cached string is also lower case.
        Select Case LCase(Trim(cSelecao))

            Case StringResources.GetCachedString(1276630944)
                ' The dialog is shown modally over this form, and klo runs only after it closes.
                AppHost.AppSession.vto().ShowDialog(Me)
                AppHost.AppSession.klo(Nothing)

        End Select

        pmMenu = Nothing

    End Sub
End Class
