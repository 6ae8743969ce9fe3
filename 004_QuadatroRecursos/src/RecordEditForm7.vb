''' <summary>
''' Edits the records of one table, each keyed by the numeric code typed into CodeBox. Any change to
''' CodeBox's text, whether typed or set by the New, navigation or lookup paths, runs
''' CodeBox_TextChanged, which reloads the other controls from the matching row unless LockButton is
''' checked. Save and Delete are gated by AccessControl.CheckAccess and report their outcome through
''' InfoFlag as Novo, Regular or Limpo. Initialize does the one-time setup from Load and ends by
''' starting a new record.
''' </summary>
Public NotInheritable Class RecordEditForm7
    Dim initialized As Boolean

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' When CheckAccess refuses, nothing is deleted and the flag is left as it was.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            ' The form is disabled only for the span of the database call, so no second click can
            ' start while it runs.
            Me.Enabled = False
            Dim ok As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            Me.Enabled = True
            ' A successful delete shows Limpo, since the shown code no longer has a row. A failed
            ' one shows Novo for a record still marked new, and Regular otherwise.
            InfoFlag.Signal(If(ok, NORRARA.Visual.InfoFlag.Flags.Limpo, If(InfoFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Novo, NORRARA.Visual.InfoFlag.Flags.Regular)))
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1276644140), DialogMode.Save, True, String.Empty, False) Then
            Dim ok As Boolean
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}, New System.Windows.Forms.TextBox() {CodeBox, DescriptionBox}, True) Then
                ' Val reads only a leading number, so "12abc" saves as 12, while blank or
                ' non-numeric text gives 0 and is rejected like zero or a negative code.
                If Val(CodeBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodeBox, True, True)
                    Exit Sub
                End If
                ' The two boxes may not both be checked; the save stops and focus goes to
                ' FlagCheck.
                If ActiveCheck.Checked AndAlso FlagCheck.Checked Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276627677), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(FlagCheck, True, True)
                    Exit Sub
                End If
                Me.Enabled = False
                ' A new record whose code is already taken gets a fresh code. LockButton stays
                ' checked during that step so that setting CodeBox.Text does not reload the row
                ' and wipe what the user typed.
                If InfoFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    LockButton.Checked = True
                    NewButton_Click(NewButton, New System.EventArgs())
                    LockButton.Checked = False
                End If
                ok = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276694838), _
                    New String() {StringResources.GetCachedString(1276644844), "Vra43C73", "hhmdg", StringResources.GetCachedString(1276627542), StringResources.GetCachedString(1276627876), "hhmee"}, _
                    New Object() {Val(CodeBox.Text), DescriptionBox.Text, NotesBox.Text, Val(CategoryCombo.Text), If(FlagCheck.Checked, 1, 0), If(ActiveCheck.Checked, 1, 0)}, _
                    StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                ' The extra update runs only after a successful save with FlagCheck set. If it
                ' fails, the user is warned, but ok stays True and the flag still shows Regular.
                If ok AndAlso FlagCheck.Checked AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276627889), StringResources.GetCachedString(1276171891) & Val(CodeBox.Text), True, String.Empty) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276627840), MsgBoxStyle.Exclamation, String.Empty)
                End If
                Me.Enabled = True
                ' On failure a new record stays marked new, and any other record is marked changed and
                ' not saved (Limpo is the red sign).
                InfoFlag.Signal(If(ok, NORRARA.Visual.InfoFlag.Flags.Regular, If(InfoFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Novo, NORRARA.Visual.InfoFlag.Flags.Limpo)))
            End If
        End If
    End Sub

    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    Private Sub MoveRecord(ByVal direction As NORRARA.Dados.TiposMov)
        ' All four navigation buttons arrive here and differ only in direction. The current code
        ' is the starting point, and CodeBox is handed to TBMovimenta.
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), StringResources.GetCachedString(1276644844), CodeBox, direction, String.Empty, False, String.Empty)
    End Sub

    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Setting the text fires CodeBox_TextChanged first, which may signal Limpo. The Novo
        ' signal below comes after it and is the one that remains.
        CodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(CodeBox, True, True)
        InfoFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Novo)
    End Sub

    Private Sub QuickSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        ' CodeBox is the target control of the lookup dialog.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646155), CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub RecordEditForm7_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon("Organico.ico", 0)
        AppHost.AppSession.MainWindow().Update(Me.Text, Me.Name, False)
        Initialize()
    End Sub

    Private Sub RecordEditForm7_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().Update(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal force As Boolean = False)
        ' A repeat call does nothing unless force is True, which runs the whole setup again.
        If force OrElse initialized = False Then
            InfoFlag.Start(New System.Windows.Forms.Control() {CodeBox})
            CategoryCombo.Enabled = False
            NORRARA.Visual.Forms.MontaListaColecao(CategoryCombo, AccountingRules.GetPeriodLabels(), False, StringResources.GetCachedString(1276644933))
            CategoryCombo.Enabled = True
            ' The first item is the default, which is also what the not-found branch of
            ' CodeBox_TextChanged restores.
            CategoryCombo.SelectedIndex = 0
            CodeBox.Configura(NORRARA.Visual.TiposDados.Numero, QuickSearchButton, Nothing, 0, False)
            ' NewButton_Click uses neither argument, so passing Nothing is harmless.
            NewButton_Click(Nothing, Nothing)
            initialized = True
        End If
    End Sub

    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged
        Dim rs As NORRARA.Dados.Recordset = Nothing
        ' With LockButton checked, a code change leaves every control and the flag untouched.
        If LockButton.Checked = False Then
            ' InfoFlag stays disabled while the controls are filled from the row, and is enabled
            ' again only after the closing Signal.
            InfoFlag.Disabled = True
            Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            ' A count above zero means a row exists for the code. Blank text queries code 0.
            If db.TBExecutaSql(StringResources.GetCachedString(1276627965) & Val(CodeBox.Text), rs, String.Empty, True, String.Empty, False) > 0 Then
                DescriptionBox.Text = rs.Value("Vra43C73")
                NotesBox.Text = rs.Value("hhmdg")
                ' The stored hhmcx value is looked up among the combo items to choose the selected
                ' index.
                CategoryCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(CategoryCombo, Val(rs.Value("hhmcx")), True, True, -1)
                ' Only a stored 1 checks the box; any other value leaves it unchecked.
                FlagCheck.Checked = (rs.ValueInteger("hhmdh") = 1)
                ActiveCheck.Checked = (rs.ValueInteger("hhmee") = 1)
                InfoFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Regular)
            Else
                DescriptionBox.Text = String.Empty
                NotesBox.Text = String.Empty
                CategoryCombo.SelectedIndex = 0
                FlagCheck.Checked = False
                ActiveCheck.Checked = False
                InfoFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Limpo)
            End If
            rs = Nothing
            InfoFlag.Disabled = False
        End If
    End Sub
End Class
