' Edits one row of a code-keyed table through a single code box: any change to its text reloads
' the name, notes and six checkboxes from the row with that numeric code, or clears them when no
' row exists. The new, save, delete and navigation buttons all key their database calls on Val of
' the code box, and afterwards pass StatusFlag a small integer for the outcome. The LockButton
' checkbox turns that reload off, which lets the save handler swap in a fresh code without losing
' what the user typed. Initialize must run before the form is used, and the Load handler calls it.
Imports NORRARA
Imports QUAVOTRA
Imports NORRARA.Dados

Public NotInheritable Class RecordForm5

    ''' <summary>
    ''' Deletes the row whose code matches the code box, after an access check for delete mode that
    ''' can cancel the click.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If Not AccessControl.CheckAccess("CadDepartamentos", StringResources.GetCachedString(1276644140), DialogMode.Delete, True, "", False) Then Exit Sub
        ' The form is disabled for the whole database call so the user cannot click again or edit
        ' fields until the call returns.
        Me.Enabled = False
        Dim lErro As String = ""
        Dim lApagou As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276644303), "Codigo=" & Val(CodeBox.Text), True, True, False, StringResources.GetCachedString(1276647978), "", lErro)
        Me.Enabled = True
        ' A successful delete sends 1, the same value the reload sends when no row matches. A
        ' failed delete sends 2 if StatusFlag.IsGray, otherwise 0.
        StatusFlag.Signal(If(lApagou, 1, If(StatusFlag.IsGray, 2, 0)))
    End Sub

    ''' <summary>
    ''' Checks access and the required fields, then writes the name, notes and six checkbox values
    ''' under the current code. For each checked box it then makes one extra update call.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If Not AccessControl.CheckAccess("CadDepartamentos", StringResources.GetCachedString(1276644140), DialogMode.Edit, True, "", False) Then Exit Sub
        Dim lValidados() As String = {"CODIGO", "NOME", "OBSERVACAO"}
        Dim CtrlsValidados As Object = New System.Windows.Forms.TextBox() {CodeBox, NameBox, NotesBox}
        If Not FormStateHelpers.ValidateRequiredFields(lValidados, CtrlsValidados, True) Then Exit Sub
        ' Val takes the leading number, so "12abc" becomes 12, while "" or "abc" becomes 0 and is
        ' rejected here. Only positive codes reach the database.
        If Val(CodeBox.Text) <= 0 Then
            Geral.MsgBox("Informe um codigo válido.", MsgBoxStyle.Exclamation, "")
            NORRARA.Visual.Forms.Foco(CodeBox, True, True)
            Exit Sub
        End If

        Me.Enabled = False
        ' When StatusFlag.IsGray and a row with this code already exists, the code is replaced
        ' with a new one. LockButton is checked first so the CodeBox_TextChanged caused by
        ' NewButton_Click does not reload that row over the typed values, and the save therefore
        ' goes to the fresh code.
        If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276644303), "Codigo=" & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
            LockButton.Checked = True
            NewButton_Click(NewButton, New System.EventArgs)
            LockButton.Checked = False
        End If
        Dim lErro As String = ""
        ' The column array and the value array are matched by position, so the name at index 1
        ' goes with NameBox and the name at index 3 goes with ItemFourCheck. Reordering one array
        ' without the other writes values into the wrong columns.
        Dim lGravou As Boolean = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276644303), _
                                  New String() {"Codigo", "Nome", StringResources.GetCachedString(1276644303), _
                                                StringResources.GetCachedString(1276508932), StringResources.GetCachedString(1275597601), _
                                                StringResources.GetCachedString(1275597621), StringResources.GetCachedString(1275597580), _
                                                StringResources.GetCachedString(1275597670), StringResources.GetCachedString(1275597633)}, _
                                  New Object() {Val(CodeBox.Text), NameBox.Text, NotesBox.Text, _
                                                ItemFourCheck.Checked, ItemOneCheck.Checked, _
                                                ItemThreeCheck.Checked, ItemTwoCheck.Checked, _
                                                ItemFiveCheck.Checked, ItemSixCheck.Checked}, _
                                  "Codigo=" & Val(CodeBox.Text), True, True, _
                                  StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), _
                                  True, False, False, "", lErro)
        ' These updates run only after a successful write and only for checked boxes, each with a
        ' condition built from a cached prefix plus the code. A failed update shows a warning that
        ' includes that checkbox's caption and does not undo the main save.
        If lGravou Then
            If ItemFourCheck.Checked AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276509009), StringResources.GetCachedString(1276171891) & Val(CodeBox.Text), True, "") Then Geral.MsgBox(StringResources.GetCachedString(1275596961) & ItemFourCheck.Text & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, "")
            If ItemOneCheck.Checked AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1275596950), StringResources.GetCachedString(1276171891) & Val(CodeBox.Text), True, "") Then Geral.MsgBox(StringResources.GetCachedString(1275596961) & ItemOneCheck.Text & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, "")
            If ItemThreeCheck.Checked AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1275597032), StringResources.GetCachedString(1276171891) & Val(CodeBox.Text), True, "") Then Geral.MsgBox(StringResources.GetCachedString(1275596961) & ItemThreeCheck.Text & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, "")
            If ItemTwoCheck.Checked AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1275596993), StringResources.GetCachedString(1276171891) & Val(CodeBox.Text), True, "") Then Geral.MsgBox(StringResources.GetCachedString(1275596961) & ItemTwoCheck.Text & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, "")
            If ItemFiveCheck.Checked AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1275597017), StringResources.GetCachedString(1276171891) & Val(CodeBox.Text), True, "") Then Geral.MsgBox(StringResources.GetCachedString(1275596961) & ItemFiveCheck.Text & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, "")
            If ItemSixCheck.Checked AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1275596862), StringResources.GetCachedString(1276171891) & Val(CodeBox.Text), True, "") Then Geral.MsgBox(StringResources.GetCachedString(1275596961) & ItemSixCheck.Text & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, "")
        End If
        Me.Enabled = True
        ' A successful save sends 0, the same value as a successful reload. A failed save sends 2
        ' if StatusFlag.IsGray, otherwise 1.
        StatusFlag.Signal(If(lGravou, 0, If(StatusFlag.IsGray, 2, 1)))
    End Sub

    Private Sub FirstButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        __Movimenta(TiposMov.TipoPrimeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        __Movimenta(TiposMov.TipoAnterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        __Movimenta(TiposMov.TipoProximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastButton.Click
        __Movimenta(TiposMov.TipoUltimo)
    End Sub

    ''' <summary>
    ''' Shared by the first, previous, next and last buttons, which differ only in the move type.
    ''' CodeBox is passed as the control that receives the result, and any change to its text
    ''' reloads the fields through CodeBox_TextChanged.
    ''' </summary>
    Private Sub __Movimenta(ByVal Tipo As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276644303), "Codigo=" & Val(CodeBox.Text), "Codigo", CodeBox, Tipo, "", False, "")
    End Sub

    Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        Dim lErro As String = ""
        ' Asks the database for a new code in the Codigo column. Assigning it to CodeBox raises
        ' TextChanged, which clears the fields when no row has that code, unless LockButton is
        ' checked.
        CodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276644303), "Codigo", "", False, True, False, "", lErro)
        NORRARA.Visual.Forms.Foco(CodeBox, True, True)
        ' Signals 2 after the reload done by TextChanged, so this value replaces whatever that
        ' reload sent.
        StatusFlag.Signal(2)
    End Sub

    Private Sub QuickSearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QuickSearchButton.Click
        ' Opens the lookup dialog with CodeBox as its target, so a chosen code reaches the form
        ' through the same TextChanged reload.
        FormStateHelpers.ShowLookupDialog("CadDepartamentos", CodeBox, "", "", AddressSearchForm.FieldSlot.None, "")
    End Sub

    ''' <summary>
    ''' Sets the icon, tells the main window the form is open, and then runs the one-time setup.
    ''' </summary>
    Private Sub RecordForm5_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon("Cliente", 0)
        AppHost.AppSession.MainWindow.TelaAberta(Me.Text, Me.Name, False)

        Initialize(False)
    End Sub

    ''' <summary>
    ''' Reports to the main window with the same Text, Name and flag as Load, then disposes the
    ''' form.
    ''' </summary>
    Private Sub RecordForm5_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow.TelaAberta(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Set by Initialize, so setup runs only once unless the caller asks for it again.
    ''' </summary>
    Private fFormInicializado As Boolean

    ''' <summary>
    ''' Pass True to redo the whole setup, including hiding checkboxes and taking a new code, even
    ''' after the form has been set up.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Reinicia As Boolean = False)
        If Reinicia OrElse Not fFormInicializado Then

            ' StatusFlag is started on CodeBox before any handler can call Signal.
            StatusFlag.Start(CodeBox)
            ' Checkboxes for features that are turned off are hidden but not unchecked. Their
            ' values, including any loaded from a row, are still saved.
            If Not AppSession.Session.FeatureFlags.Compras Then
                ItemFourCheck.Visible = False
                ItemThreeCheck.Visible = False
            End If

            If Not AppSession.Session.FeatureFlags.IsInstalacao(False, False) Then
                ItemOneCheck.Visible = False
                ItemTwoCheck.Visible = False
                ItemFiveCheck.Visible = False
            End If

            If Not AppSession.Session.FeatureFlags.Contabil Then ItemSixCheck.Visible = False
            ' Configures CodeBox for integer input and links QuickSearchButton to it.
            CodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, QuickSearchButton, Nothing, 0, False)
            ' Calling NewButton_Click with Nothing as the sender fills in a fresh code, so the
            ' form opens on an empty new entry.
            NewButton_Click(Nothing, Nothing)
            fFormInicializado = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads the whole form every time the code text changes, including on each keystroke, unless
    ''' LockButton is checked.
    ''' </summary>
    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CodeBox.TextChanged
        Dim fRS As Recordset = Nothing
        If Not LockButton.Checked Then
            ' StatusFlag is disabled while the fields are overwritten, then enabled again, and
            ' only the final Signal call reports the result.
            StatusFlag.Disabled = True
            Dim lSQL As String = "SELECT * FROM Departamentos WHERE Codigo=" & Val(CodeBox.Text)
            Dim lErro As String = ""
            ' A result greater than zero counts as found. Fields are then read from the first row;
            ' otherwise every field is reset and 1 is sent.
            If AppSession.GetDatabase().TBExecutaSql(lSQL, fRS, lErro, True, "", False) > 0 Then
                NameBox.Text = fRS("Nome")
                NotesBox.Text = fRS(StringResources.GetCachedString(1276644303))
                ' Stored flags go through Val and then CBool, so any nonzero number checks the box
                ' and zero or text with no leading digits clears it.
                ItemFourCheck.Checked = CBool(Val(fRS(StringResources.GetCachedString(1276508932))))
                ItemOneCheck.Checked = CBool(Val(fRS(StringResources.GetCachedString(1275597601))))
                ItemThreeCheck.Checked = CBool(Val(fRS(StringResources.GetCachedString(1275597621))))
                ItemTwoCheck.Checked = CBool(Val(fRS(StringResources.GetCachedString(1275597580))))
                ItemFiveCheck.Checked = CBool(Val(fRS(StringResources.GetCachedString(1275597670))))
                ItemSixCheck.Checked = CBool(Val(fRS(StringResources.GetCachedString(1275597633))))
                StatusFlag.Signal(0)
            Else
                NameBox.Text = ""
                NotesBox.Text = ""
                ItemFourCheck.Checked = False
                ItemOneCheck.Checked = False
                ItemThreeCheck.Checked = False
                ItemTwoCheck.Checked = False
                ItemFiveCheck.Checked = False
                ItemSixCheck.Checked = False
                StatusFlag.Signal(1)
            End If
            fRS = Nothing
            StatusFlag.Disabled = False
        End If
    End Sub

    ''' <summary>
    ''' Passes NotesBox and SwapButton to AccountingRules.InsertFromPopupMenu.
    ''' </summary>
    Private Sub SwapButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SwapButton.Click
        AccountingRules.InsertFromPopupMenu(NotesBox, SwapButton)
    End Sub
End Class
