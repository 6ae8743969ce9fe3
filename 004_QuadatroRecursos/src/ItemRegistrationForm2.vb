' Maintains rows of one table keyed by an integer code, each holding a date, a parent code, a
' value code and notes. The form also links that code to rows of a second table. Typing or moving
' to a code reloads the row, or resets the fields when no row exists. StatusFlag carries the
' form's state (Gray, Insert or Change): it is set after each load, new, save and delete, and save
' and delete read it to pick the state to show on failure. Initialize must run, on Load, before
' the buttons are used, because it configures the inputs and fetches the first new code. Save,
' delete, the action menu and printing all key their queries on the numeric value of CodeTextBox.
Imports NORRARA.Dados
Imports NORRARA.Visual

Partial Public NotInheritable Class ItemRegistrationForm2

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' On Load, sets the icon, registers the form in the main form's window list and runs the
    ''' one-time setup. Because it passes False, a form that is already initialized is not reset.
    ''' </summary>
    Private Sub ProcConfiguraControles(sender As Object, e As EventArgs) Handles MyBase.Load

        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)

        My.Forms.MainForm.RefreshWindowList(Text, Name, False)

        Call Initialize(False)

    End Sub

    ''' <summary>
    ''' On close, refreshes the main form's window list with the same arguments used on Load, then
    ''' disposes the form.
    ''' </summary>
    Private Sub ProcDispose(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        My.Forms.MainForm.RefreshWindowList(Text, Name, False)

        MyBase.Dispose()

    End Sub

#End Region

    ''' <summary>
    ''' Set only at the end of Initialize, so a second call without fpReinicializar does nothing and
    ''' keeps the user's current data.
    ''' </summary>
    Dim fgInicializado As Boolean

    ''' <summary>
    ''' Configures the three code boxes as integer inputs, each bound to its search button. The
    ''' parent and value boxes are also bound to link labels; the code box has none. The form then
    ''' starts on a fresh code. Passing True repeats all of this and discards whatever is on screen.
    ''' </summary>
    Public Sub Initialize(Optional fpReinicializar As Boolean = False)

        If fpReinicializar OrElse Not fgInicializado Then

            Call StatusFlag.Start(New System.Windows.Forms.Control() {CodeTextBox})

            Call PrintButton.PermiteImprimir(True)
            Call PrintPreviewButton.PermiteImprimir(True)

            Call CodeTextBox.Configura(TiposDados.Inteiro, CodeSearchButton, Nothing, 0, False)
            Call ParentCodeTextBox.Configura(TiposDados.Inteiro, ParentSearchButton, ParentLinkLabel, 0, False)
            Call ValueTextBox.Configura(TiposDados.Inteiro, DescriptionSearchButton, DescriptionLinkLabel, 0, False)

            ' ProcNovo does not use its sender or event arguments, so Nothing is passed for both.
            Call ProcNovo(Nothing, Nothing)

            fgInicializado = True

        End If

    End Sub

    Private Sub ProcPesqCodigoPai(sender As Object, e As EventArgs) Handles ParentSearchButton.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), ParentCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    ''' <summary>
    ''' Deletes the current code's row after an access check for deletion. It refuses while the code
    ''' still has rows in the second table. On success the state becomes Insert, so the data still
    ''' on screen can be saved again as a new row.
    ''' </summary>
    Private Sub ProcExcluir(sender As Object, e As EventArgs) Handles DeleteButton.Click

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646811), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then

            Dim lfOk As Boolean

            ' The condition uses the code alone, so any linked row in the second table blocks the
            ' delete. Focus then returns to the code box.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1277028090) & Val(CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then

                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277028045), _
                                  MsgBoxStyle.Exclamation, _
                                  String.Empty)

                NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)

                Exit Sub

            End If

            ' The form is disabled while the database call runs, so no button can start a second
            ' operation during it.
            Me.Enabled = False
            lfOk = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276771995), _
                              StringResources.GetCachedString(1276823411) & Val(CodeTextBox.Text), _
                              True, _
                              True, _
                              False, _
                              StringResources.GetCachedString(1277028269) & Val(CodeTextBox.Text) & StringResources.GetCachedString(1276645316), _
                              String.Empty, _
                              String.Empty)
            Me.Enabled = True
            ' The state after delete is Insert on success. On failure a Gray form stays Gray; any
            ' other state becomes Change.
            StatusFlag.Signal(If(lfOk, InfoFlag.Flags.Insert, If(StatusFlag.IsGray, InfoFlag.Flags.Gray, InfoFlag.Flags.Change)))

        End If

    End Sub

    ''' <summary>
    ''' Runs its checks in a fixed order and stops at the first failure, moving focus to the box at
    ''' fault. The order is: code present, code positive, parent row exists, no row in the second
    ''' table for this code and parent, then the value check. Only after all of them pass is the row
    ''' written.
    ''' </summary>
    Private Sub ProcGravar(sender As Object, e As EventArgs) Handles SaveButton.Click

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646811), StringResources.GetCachedString(1276644140), DialogMode.Save, True, String.Empty, False) Then

            Dim lfOk As Boolean

            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276823421)}, _
                                                       New NORRARA.Visual.TextBox() {CodeTextBox}, True) Then

                ' Val reads only the leading number, so "12abc" passes as 12. "abc" gives 0 and
                ' "-3" gives -3, and both are rejected here.
                If Val(CodeTextBox.Text) <= 0 Then

                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276823372),
                                      MsgBoxStyle.Exclamation,
                                      String.Empty)

                    NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)

                    Exit Sub

                End If

                ' The parent code must already exist in its own table. An empty parent box gives
                ' Val 0, so a row keyed by 0 would have to exist for the save to continue.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(ParentCodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then

                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276825518),
                                      MsgBoxStyle.Exclamation,
                                      String.Empty)

                    NORRARA.Visual.Forms.Foco(ParentCodeTextBox, True, True)

                    Exit Sub

                End If

                ' Looks for a row in the second table that matches both this code and this parent.
                ' If one exists, the warning message includes a field read from that same row, and
                ' focus moves to the parent box.
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1277028090) & Val(CodeTextBox.Text) & StringResources.GetCachedString(1277014020) & Val(ParentCodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then

                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277028348) & Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1277028090) & Val(CodeTextBox.Text) & StringResources.GetCachedString(1277014020) & Val(ParentCodeTextBox.Text), False)) & StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation, String.Empty)

                    NORRARA.Visual.Forms.Foco(ParentCodeTextBox, True, True)

                    Exit Sub

                End If

                ' Val returns a Double, and assigning it to an Integer rounds to the nearest even
                ' number, so "2.5" becomes 2 and "3.5" becomes 4.
                Dim liPadrao As Integer = Val(ValueTextBox.Text)
                Dim lgAuxX01 As Boolean = True
                Dim lgAuxX02 As Boolean = True
                Dim loAuxX01 As TriState = TriState.UseDefault

                ' ValidateRecordStatus decides whether the value code is acceptable. On failure
                ' only the focus is moved here, and no message is shown by this method.
                If Not AccountingRules.ValidateRecordStatus(liPadrao,
                                                            lgAuxX01, lgAuxX02,
                                                            loAuxX01, StringResources.GetCachedString(1276825204)) Then

                    NORRARA.Visual.Forms.Foco(ValueTextBox, True, True)

                    Exit Sub

                End If

                Me.Enabled = False

                ' This case covers a form still in the Gray state whose code now already exists in
                ' the table. LockButton is checked so that ProcPreencheCodigo skips reloading, and
                ' ProcNovo puts a fresh code in the box. The write below then inserts under that
                ' new code rather than overwriting the existing row. Because And is used, the
                ' existence query runs even when the form is not Gray.
                If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276771995), StringResources.GetCachedString(1276823411) & Val(CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then

                    LockButton.Checked = True
                    Call ProcNovo(NewButton, New EventArgs())
                    LockButton.Checked = False

                End If

                ' Writes the code, date, parent, value and notes under a condition keyed by the
                ' code box. After the branch above, that may be a newly assigned code. The date is
                ' turned into text with CStr, so its format follows the current culture.
                lfOk = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276771995), _
                                                               New String() {StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276822729), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1276644303)}, _
                                                               New String() {CStr(Val(CodeTextBox.Text)), CStr(DatePicker.Value), CStr(Val(ParentCodeTextBox.Text)), CStr(Val(ValueTextBox.Text)), NotesTextBox.Text}, _
                                                               StringResources.GetCachedString(1276823411) & Val(CodeTextBox.Text), _
                                                               True, _
                                                               True, _
                                                               StringResources.GetCachedString(1276648086), _
                                                               StringResources.GetCachedString(1276648177), _
                                                               True, _
                                                               False, _
                                                               False, _
                                                               String.Empty, _
                                                               String.Empty)
                Me.Enabled = True
                ' The state after save is Change on success. On failure a Gray form stays Gray
                ' (always the case after the branch above); any other state becomes Insert.
                StatusFlag.Signal(If(lfOk, InfoFlag.Flags.Change, If(StatusFlag.IsGray, InfoFlag.Flags.Gray, InfoFlag.Flags.Insert)))

            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs on every keystroke in the value box. It reads the description from another table for
    ''' Val of the text, so an empty box looks up code 0.
    ''' </summary>
    Private Sub ProcPreencheDescricao(sender As Object, e As EventArgs) Handles ValueTextBox.TextChanged

        DescriptionTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(ValueTextBox.Text), False)

    End Sub

    ''' <summary>
    ''' Opens the lookup dialog, which can write the chosen code into ValueTextBox; that change then
    ''' refreshes the description.
    ''' </summary>
    Private Sub ProcPesqDescricao(sender As Object, e As EventArgs) Handles DescriptionSearchButton.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), ValueTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    ''' <summary>
    ''' Runs on every change of the parent box, including changes made by ProcPreencheCodigo. It
    ''' reads the parent's name, using 0 for an empty box.
    ''' </summary>
    Private Sub ProcPreenchePai(sender As Object, e As EventArgs) Handles ParentCodeTextBox.TextChanged

        ParentNameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(ParentCodeTextBox.Text), False)

    End Sub

    ''' <summary>
    ''' The lookup can write a code into CodeTextBox, which reloads the form through
    ''' ProcPreencheCodigo.
    ''' </summary>
    Private Sub ProcPesqCodigo(sender As Object, e As EventArgs) Handles CodeSearchButton.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646811), CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

#Region "Rotinas Padrões da Tela"

    ''' <summary>
    ''' Builds a popup menu, shown only when the current code is already saved. It has three fixed
    ''' actions. When the query finds related rows, it also gets a submenu with one entry per row.
    ''' Each submenu key is a fixed prefix followed by the row's number, which the Case Else branch
    ''' strips off to recover the number.
    ''' </summary>
    Private Sub ProcMenuAcoes(sender As Object, e As EventArgs) Handles ActionButton.Click

        Dim loSelecionar As NORRARA.Visual.Telas.frmSelecionar
        Dim loRecord As Recordset = Nothing

        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276771995), StringResources.GetCachedString(1276823411) & Val(CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then

            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277025378), _
                              MsgBoxStyle.Exclamation, _
                              String.Empty)

            Exit Sub

        End If

        Dim loMenu As PopUpMenu
        Dim liIndice As Integer
        Dim loItem As ItemText

        ' A wait cursor is shown while the query runs and the menu is built. It is cleared before
        ' the popup is shown, so the cursor is normal while the user chooses.
        Call NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)

        loMenu = New PopUpMenu()

        loMenu.Title = StringResources.GetCachedString(1277025706)

        Dim loPopMenu As PopUpMenu
        Dim lsResposAuxY01 As String

        loMenu.AddMenu(StringResources.GetCachedString(1277025689), StringResources.GetCachedString(1277025788), False, False, True, True, Nothing)
        loMenu.AddMenu(StringResources.GetCachedString(1277025747), StringResources.GetCachedString(1277025594), False, False, True, True, Nothing)
        loMenu.AddMenu(StringResources.GetCachedString(1277025554), StringResources.GetCachedString(1277025608), False, False, True, True, Nothing)

        Dim lsASQL As String

        lsASQL = StringResources.GetCachedString(1277025629) & Val(CodeTextBox.Text) & StringResources.GetCachedString(1277024790)

        Dim lsComplemento As String

        ' TBExecutaSql returns a row count, and loRecord is only read when that count is positive.
        ' With no rows, neither the submenu nor its extra item is added.
        If AppSession.GetDatabase().TBExecutaSql(lsASQL, loRecord, String.Empty, True, String.Empty, False) > 0 Then

            loPopMenu = New PopUpMenu()

            While Not loRecord.EOF

                ' The label comes from InstallmentData, using one integer field and a second field
                ' tested for equality with 1. An empty label adds nothing. A non-empty label is
                ' wrapped in the two surrounding strings.
                lsComplemento = InstallmentData.FindLabelForNumber(loRecord.ValueInteger(StringResources.GetCachedString(1276824784)) _
                    , loRecord.ValueInteger(StringResources.GetCachedString(1276644508)) = 1)

                If lsComplemento.Length > 0 Then

                    lsComplemento = StringResources.GetCachedString(1276641359) & lsComplemento & StringResources.GetCachedString(1276644587)

                End If

                ' The caption joins an upper-cased, trimmed field, a second field and the row
                ' number. The key is the submenu prefix followed by the same number.
                loPopMenu.AddMenu(StringResources.GetCachedString(1276645193) & UCase(Trim(loRecord.Value(StringResources.GetCachedString(1277004799)))) & StringResources.GetCachedString(1276645201) & loRecord.Value(StringResources.GetCachedString(1277003928)) & StringResources.GetCachedString(1277024844) & Val(loRecord.Value(StringResources.GetCachedString(1276647699))) & lsComplemento, _
                                  StringResources.GetCachedString(1277024853) & Val(loRecord.Value(StringResources.GetCachedString(1276647699))), _
                                  False, False, True, True, Nothing)

                loRecord.MoveNext()

            End While

            ' The submenu's Title is used both as the caption of its parent entry and as the
            ' submenu's own title.
            loMenu.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938790), False, False, True, True, Nothing)
            loPopMenu.Title = StringResources.GetCachedString(1277025190)
            loMenu.AddMenu(loPopMenu.Title, StringResources.GetCachedString(1277025163), False, False, True, True, loPopMenu)

        End If

        loRecord = Nothing

        Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

        ' The chosen key is trimmed and lower-cased before it is compared with the keys below.
        lsResposAuxY01 = LCase(Trim(loMenu.ShowPopupMenu(ActionButton)))

        Select Case lsResposAuxY01

            Case StringResources.GetCachedString(1277025788)

                ' Opens or activates the other form, starts a new entry there and passes this
                ' form's code into its item code box.
                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm2, False, False, True, True, StringResources.GetCachedString(1276646869), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
                    My.Forms.RecordEditForm2.GetNewButton.PerformClick()
                    My.Forms.RecordEditForm2.ItemCodeTextBox.Text = CodeTextBox.Text
                End If

            Case StringResources.GetCachedString(1277025594)

                ' Starts with an empty item, which the lookup fills. The lookup's filter is built
                ' from the current parent code, so the choices are limited to that parent.
                loItem = New ItemText(String.Empty, String.Empty, String.Empty)

                loItem.Text = String.Empty

                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276902643), _
                                                     loItem, _
                                                     StringResources.GetCachedString(1277025180) & Val(ParentCodeTextBox.Text), _
                                                     String.Empty, _
                                                     CType(StringResources.GetCachedString(1277025027), AddressSearchForm.FieldSlot), _
                                                     String.Empty) Then

                    ' Runs only if the lookup is confirmed. It writes this form's code into a
                    ' single numeric field of the row selected by the chosen item's code.
                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276653497), _
                                                             New String() {StringResources.GetCachedString(1277019974)}, _
                                                             New Double() {Val(CodeTextBox.Text)}, _
                                                             StringResources.GetCachedString(1276823411) & Val(loItem.Text), _
                                                             True, _
                                                             True, _
                                                             StringResources.GetCachedString(1277025098), _
                                                             StringResources.GetCachedString(1276648177), _
                                                             True, _
                                                             False, _
                                                             False, _
                                                             String.Empty, _
                                                             String.Empty)

                End If

                loItem = Nothing

            Case StringResources.GetCachedString(1277025608)

                ' Opens a multi-row selection dialog over the query for the current parent code,
                ' and requires at least one marked row.
                loSelecionar = New NORRARA.Visual.Telas.frmSelecionar()
                loSelecionar.Hide()
                loSelecionar.ObrigarSelecionarUmItem = True

                Dim loBase As BaseDadosX = AppSession.GetDatabase()
                loSelecionar.PassarSQL(loBase, StringResources.GetCachedString(1277024386) & Val(ParentCodeTextBox.Text) & StringResources.GetCachedString(1277024790), False)
                AppSession.SetDatabase(loBase)

                loSelecionar.ConfiguraForm(StringResources.GetCachedString(1277024767), StringResources.GetCachedString(1277024516), False, True)

                ' The dialog is shown only when the query returned rows. Otherwise the exclamation
                ' message below is shown instead.
                If loSelecionar.TotalLinhas > 0 Then

                    loSelecionar.ShowDialog(Me)

                    If loSelecionar.Ok Then

                        For liIndice = 0 To loSelecionar.TotalLinhas - 1

                            ' Column 1 of each marked row selects the target row, and this form's
                            ' code is written into it, one write per marked row. The information
                            ' message follows the loop whenever the dialog returned Ok.
                            If loSelecionar.LinhaMarcada(liIndice) Then

                                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276653497), _
                                                                         New String() {StringResources.GetCachedString(1277019974)}, _
                                                                         New Double() {Val(CodeTextBox.Text)}, _
                                                                         StringResources.GetCachedString(1276823411) & Val(loSelecionar.DadosSelecao(liIndice, 1)), _
                                                                         False, _
                                                                         True, _
                                                                         StringResources.GetCachedString(1276648086), _
                                                                         StringResources.GetCachedString(1276648177), _
                                                                         True, _
                                                                         False, _
                                                                         False, _
                                                                         String.Empty, _
                                                                         String.Empty)

                            End If

                        Next

                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277024597), MsgBoxStyle.Information, String.Empty)

                    End If

                Else

                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277028019), MsgBoxStyle.Exclamation, String.Empty)

                End If

                loSelecionar.Dispose()
                loSelecionar = Nothing

            Case Else

                ' The submenu prefix is removed without regard to case (CompareMethod.Text), and
                ' the rest is read as a number. For example, the prefix followed by "57" gives 57,
                ' and 57 is typed into the other form's quick-search box. Any text that yields 0
                ' or less after this is ignored.
                liIndice = CInt(Val(Replace(lsResposAuxY01, StringResources.GetCachedString(1277024853), String.Empty, 1, -1, CompareMethod.Text)))

                If liIndice > 0 Then

                    If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm2, False, False, True, True, StringResources.GetCachedString(1276646869), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
                        My.Forms.RecordEditForm2.GetQuickSearchTextBox.Text = CStr(liIndice)
                    End If

                End If

        End Select

        loMenu = Nothing
        loPopMenu = Nothing

    End Sub

    ''' <summary>
    ''' Asks the database for a new code for the code field and places it in the code box. This
    ''' fires ProcPreencheCodigo unless LockButton is checked. The Gray signal comes last, so it
    ''' overrides whatever state that reload set. If the new code equals the text already in the
    ''' box, TextChanged does not fire and the other fields are not reset.
    ''' </summary>
    Private Sub ProcNovo(sender As Object, e As EventArgs) Handles NewButton.Click

        CodeTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276771995), _
                                           StringResources.GetCachedString(1276647699), _
                                           String.Empty, _
                                           False, _
                                           True, _
                                           False, _
                                           String.Empty, _
                                           String.Empty)

        NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)

        StatusFlag.Signal(InfoFlag.Flags.Gray)

    End Sub

#End Region

#Region "Rotinas Auxiliares"

    ''' <summary>
    ''' The four navigation buttons differ only in the movement type they pass to ProcMovimenta.
    ''' </summary>
    Private Sub ProcPrimeiro(sender As Object, e As EventArgs) Handles FirstButton.Click

        Call ProcMovimenta(TiposMov.Primeiro)

    End Sub

    Private Sub ProcAnterior(sender As Object, e As EventArgs) Handles PreviousButton.Click

        Call ProcMovimenta(TiposMov.Anterior)

    End Sub

    Private Sub ProcProximo(sender As Object, e As EventArgs) Handles NextButton.Click

        Call ProcMovimenta(TiposMov.Proximo)

    End Sub

    Private Sub ProcUltimo(sender As Object, e As EventArgs) Handles LastButton.Click

        Call ProcMovimenta(TiposMov.Ultimo)

    End Sub

    ''' <summary>
    ''' Moves from the row matching the current code in the given direction. CodeTextBox is passed
    ''' in, so any code the call writes into it reloads the form through ProcPreencheCodigo.
    ''' </summary>
    Private Sub ProcMovimenta(ByVal fpTmMov As TiposMov)

        Call AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276771995), _
                                   StringResources.GetCachedString(1276823411) & Val(CodeTextBox.Text), _
                                   StringResources.GetCachedString(1276647699), _
                                   CodeTextBox, _
                                   fpTmMov, _
                                   String.Empty, _
                                   False, _
                                   String.Empty)

    End Sub

#End Region

#Region " ProcPesq - Pai "

    ''' <summary>
    ''' Opens or activates the parent's own form and shows the current parent code there.
    ''' </summary>
    Public Sub OnParentLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ParentLinkLabel.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditorForm5.CodeTextBox.Text = ParentCodeTextBox.Text
        End If

    End Sub

    ''' <summary>
    ''' Reloads the form whenever the code changes, unless LockButton is checked; ProcGravar checks
    ''' it while it swaps in a new code. StatusFlag is disabled for the duration and re-enabled at
    ''' the end. Setting the parent and value boxes here also fires their own handlers, which
    ''' refresh the parent name and the description.
    ''' </summary>
    Private Sub ProcPreencheCodigo(sender As Object, e As EventArgs) Handles CodeTextBox.TextChanged

        If Not LockButton.Checked Then

            StatusFlag.Disabled = True

            Dim loRecord As Recordset = Nothing

            Dim lsASQL As String

            lsASQL = StringResources.GetCachedString(1277028115) & Val(CodeTextBox.Text)

            ' A found row fills the fields and sets the Change state. No row resets the fields and
            ' sets Insert: the date becomes today, the parent is empty, the value takes the
            ' session default, and the notes are empty.
            If AppSession.GetDatabase().TBExecutaSql(lsASQL, loRecord, String.Empty, True, String.Empty, False) > 0 Then

                Me.DatePicker.Value = loRecord.ValueDate(StringResources.GetCachedString(1276822729))
                Me.NotesTextBox.Text = loRecord.Value(StringResources.GetCachedString(1276644303))
                Me.ParentCodeTextBox.Text = loRecord.Value(StringResources.GetCachedString(1276685264))
                Me.ValueTextBox.Text = loRecord.Value(StringResources.GetCachedString(1276682548))

                StatusFlag.Signal(InfoFlag.Flags.Change)

            Else

                Me.DatePicker.Value = Today
                Me.ParentCodeTextBox.Text = String.Empty
                ' The default is looked up under the same field name that the value column uses
                ' when the row is saved.
                Me.ValueTextBox.Text = AppSession.Session.Logger.GetDefaultValue(StringResources.GetCachedString(1276682548))
                Me.NotesTextBox.Text = String.Empty

                StatusFlag.Signal(InfoFlag.Flags.Insert)

            End If

            StatusFlag.Disabled = False

        End If

    End Sub

#End Region

#Region " ProcPesq - Descrição "

    ''' <summary>
    ''' Opens or activates the form for the value code and shows the current value code there.
    ''' </summary>
    Public Sub OnDescriptionLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles DescriptionLinkLabel.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            My.Forms.CustomerForm2.CodeTextBox.Text = ValueTextBox.Text
        End If

    End Sub

#End Region

#Region " Impressões "

    ''' <summary>
    ''' Switches the output mode to the printer and runs the preview handler, so both buttons share
    ''' one report path. Afterwards the mode is set to Video, whatever it was before.
    ''' </summary>
    Private Sub ProcImpCons(sender As Object, e As EventArgs) Handles PrintButton.Click

        AppSession.OutputMode = TiposSaida.Impressora

        Call ProcImpCon(PrintPreviewButton, New EventArgs())

        AppSession.OutputMode = TiposSaida.Video

    End Sub

    ''' <summary>
    ''' Runs only when the code has a saved row and at least one row in the second table. It then
    ''' shows the print-options dialog with two parameters. A return of -1 means nothing is printed,
    ''' and of the other returns only 1 produces a report.
    ''' </summary>
    Private Sub ProcImpCon(sender As Object, e As EventArgs) Handles PrintPreviewButton.Click

        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276771995), StringResources.GetCachedString(1276823411) & Val(CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then

            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277025378), MsgBoxStyle.Exclamation, String.Empty)

            Exit Sub

        End If

        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1277028090) & Val(CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then

            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277028220), MsgBoxStyle.Exclamation, String.Empty)

            Exit Sub

        End If

        Dim lsParametro As Object = New String() {StringResources.GetCachedString(1277027486), StringResources.GetCachedString(1277027578)}

        Dim lsParametroLido() As String = {StringResources.GetCachedString(1277027542)}

        Dim lliIndice As Integer
        lliIndice = ReportHelper.ShowPrintOptions(lsParametroLido, lsParametro, Me.Name, 0, 0, String.Empty, False)

        If lliIndice <> -1 Then

            ' A parameter counts as set only if its numeric value is exactly 1: "1" gives True,
            ' while "0" or "" gives False. PrintReport takes them in the reverse order of the
            ' array: the second parameter comes first, then the first.
            Dim lfCodigoFil As Boolean = Val(lsParametro(0)) = 1
            Dim lfCodigoLoj As Boolean = Val(lsParametro(1)) = 1

            Dim loImp As New DayCalendar()

            Select Case lliIndice

                Case 1

                    loImp.PrintReport(CInt(Val(CodeTextBox.Text)), lfCodigoLoj, lfCodigoFil)

            End Select

            loImp = Nothing

            ' After the dialogs and the report, the form is brought back to the front and given
            ' focus.
            Me.BringToFront()
            NORRARA.Visual.Forms.Foco(Me, True, True)

        End If

    End Sub

#End Region

End Class
