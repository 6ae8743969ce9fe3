' A record-entry form for a master table keyed by a whole-number code, with a tree that lists the
' child items stored under the current code. Changing CodeBox reloads the fields through
' CodeBox_TextChanged, and the delayed TextChangedTimer event rebuilds the tree through LoadTree.
' Save and Delete change the master row after an access check. The popup menu inserts, renames or
' removes child rows of the current code, and each of these ends in LoadTree. Initialize must run
' before the form is used; LockButton.Checked stops TextChanged from overwriting the fields, and
' SaveButton relies on that.
Imports NORRARA

Partial Public NotInheritable Class PageEntryForm

    ''' <summary>
    ''' The Load handler sets the icon and notifies the main window, then runs the one-time setup.
    ''' </summary>
    Private Sub PageEntryForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Adiciona o ícone ao formulário
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Name, False)

        ' Called with no argument, so it does its work only on the first call for this form.
        Call Initialize()
    End Sub

    Private Sub PageEntryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Repeats the call made in Load, so the main window is notified again when the form
        ' closes, before Dispose releases the form.
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Name, False)
        ' Exclui formulário da tela
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' The Static _Start belongs to this form instance and keeps its value between calls, so a
    ''' later call with Refazer False does nothing. Refazer True reruns all setup and ends by
    ''' proposing a new code again.
    ''' </summary>
    Public Sub Initialize(Optional Refazer As Boolean = False)
        Static _Start As Boolean
        If Refazer OrElse _Start = False Then
            ' A bound of 0 gives a one-element array, so CodeBox is the only control handed to
            ' StatusFlag.Start.
            Dim TabelasUsadas(0) As Control

            TabelasUsadas(0) = CodeBox

            StatusFlag.Start(TabelasUsadas)
            ' Clearing first keeps a Refazer rerun from adding a second copy of each image.
            TreeImages.Images.Clear()
            TreeImages.ImageSize = New Size(16, 16)
            ' These keys are the same strings LoadTree passes as image keys: the first is used for
            ' the root node and the second for each child node.
            TreeImages.Images.Add(StringResources.GetCachedString(1276648123), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276648123), 0))
            TreeImages.Images.Add(StringResources.GetCachedString(1276628083), ResourceLoader.LoadIcon(StringResources.GetCachedString(1276628083), 0))

            NavTree.ImageList = TreeImages

            ' CategoryCombo is filled here; CodeBox_TextChanged selects an entry by the stored
            ' number, and SaveButton reads the number back with Val.
            Call Visual.Forms.MontaListaColecao(CategoryCombo, AccountingRules.LoadSelectItems(False), False,
                                                  StringResources.GetCachedString(1276644933))

            ' CodeBox takes only whole numbers and is linked to QuickSearchButton; AtivaTimer
            ' enables the delayed TextChangedTimer event that is handled at the end of the file.
            CodeBox.Configura(Visual.TiposDados.Inteiro, QuickSearchButton, Nothing, 0, False)
            CodeBox.AtivaTimer(500)
            ParentCodeBox.Configura(Visual.TiposDados.Maiusculas, Nothing, Nothing, 0, False)
            ' The feature flag only shows or hides the parent-code controls. SaveButton writes
            ' ParentCodeBox.Text in either case.
            If AppSession.Session.FeatureFlags.myg() Then
                ParentLabel.Visible = True
                ParentCodeBox.Visible = True
                HintLabel.Visible = True
            Else
                ParentLabel.Visible = False
                ParentCodeBox.Visible = False
                HintLabel.Visible = False
            End If
            ' Proposing a new code changes CodeBox, which runs CodeBox_TextChanged first;
            ' NewButton_Click then signals INATIVO, so that is the status left on screen.
            Call NewButton_Click(Nothing, Nothing)
            ' Set only after all the steps above have finished.
            _Start = True
        End If
    End Sub

    ''' <summary>
    ''' Looks up the master row for the typed code. If it is found, the fields are filled and SAVED
    ''' is signalled; if not, they are cleared and MODIFIED is signalled. Nothing happens while
    ''' LockButton is checked.
    ''' </summary>
    Private Sub CodeBox_TextChanged(sender As Object, e As EventArgs) Handles CodeBox.TextChanged

        Dim R As Dados.Recordset = Nothing

        If LockButton.Checked = False Then
            ' StatusFlag stays disabled while the fields are filled by code; the explicit Signal
            ' calls below set the status.
            StatusFlag.Disabled = True
            ' A row count above zero means the code exists. Val turns non-numeric text into 0 and
            ' reads only the leading number, so "12x" looks up 12.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275593858) & Val(CodeBox.Text), R, String.Empty, True, String.Empty, False) > 0 Then

                NameBox.Text = R.Value(StringResources.GetCachedString(1276650351))
                NotesBox.Text = R.Value(StringResources.GetCachedString(1276644303))
                ' The stored category goes through Val and CStr, so a stored "007" is searched in
                ' the combo as "7".
                CategoryCombo.SelectedIndex = Visual.Forms.LocalizaItemCombo(CategoryCombo, CStr(Val(R.Value(StringResources.GetCachedString(1277076386)))), True, True, -1)
                ParentCodeBox.Text = R.Value(StringResources.GetCachedString(1277085833))
                StatusFlag.Signal(Visual.InfoFlag.Flags.SAVED)

            Else
                NameBox.Text = String.Empty
                NotesBox.Text = String.Empty
                ' For an unknown code, the category goes back to the first entry.
                CategoryCombo.SelectedIndex = 0
                ParentCodeBox.Text = String.Empty
                StatusFlag.Signal(Visual.InfoFlag.Flags.MODIFIED)
            End If
            R = Nothing
            StatusFlag.Disabled = False
        End If


    End Sub


    ''' <summary>
    ''' Rebuilds the tree: one expanded root node, plus one child node per row returned for the
    ''' current code. Each child's text starts with its item code, and the other routines recover
    ''' that code with Val(Text).
    ''' </summary>
    Public Sub LoadTree(CampoParaPosicionar As Integer)

        Dim R As Dados.Recordset = Nothing

        NavTree.Nodes.Clear()

        Call NavTree.Nodes.Add(StringResources.GetCachedString(1276902586), StringResources.GetCachedString(1275593963), StringResources.GetCachedString(1276648123), StringResources.GetCachedString(1276648123)).Expand()

        ' If the query returns no rows, only the root node is left.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275593979) & Val(CodeBox.Text) & StringResources.GetCachedString(1276363374), R, String.Empty, True, String.Empty, False) > 0 Then
            Do While R.EOF = False
                Call NavTree.Nodes(StringResources.GetCachedString(1276902586)).Nodes.Add(StringResources.GetCachedString(1276871452) & Val(R.Value(StringResources.GetCachedString(1276644844))), Val(R.Value(StringResources.GetCachedString(1276644844))) & StringResources.GetCachedString(1276641789) & R.Value(StringResources.GetCachedString(1276650351)), StringResources.GetCachedString(1276628083), StringResources.GetCachedString(1276628083))
                R.MoveNext()
            Loop
        End If
        R = Nothing

        ' A positive code selects the matching child and gives the tree focus. Passing 0 leaves
        ' nothing selected.
        If CampoParaPosicionar > 0 Then
            Dim Raiz As TreeNode = NavTree.Nodes(StringResources.GetCachedString(1276902586))
            Dim I1 As Integer
            ' The loop does not stop at the first match, so if several nodes match, the last one
            ' stays selected.
            For I1 = 0 To Raiz.Nodes.Count - 1
                If Val(Raiz.Nodes(I1).Text) = CampoParaPosicionar Then
                    NavTree.SelectedNode = Raiz.Nodes(I1)
                    Call Visual.Forms.Foco(NavTree, True, True)
                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' Builds the menu from the current state. The insert entry appears only when the master row
    ''' exists. The entries that act on one item are added only when a child node is selected, not
    ''' the root.
    ''' </summary>
    Private Sub MenuButton_Click(sender As Object, e As EventArgs) Handles MenuButton.Click

        With New Visual.PopUpMenu

            .Title = StringResources.GetCachedString(1276639630)

            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                Call .AddMenu(StringResources.GetCachedString(1276639715), StringResources.GetCachedString(1276639737), False, False, True, True, Nothing)
                If NavTree.SelectedNode IsNot Nothing Then
                    If NavTree.SelectedNode.Name <> StringResources.GetCachedString(1276902586) Then
                        Call .AddMenu(StringResources.GetCachedString(1276639692), StringResources.GetCachedString(1276639527), False, False, True, True, Nothing)
                        Call .AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938790), False, False, True, True, Nothing)
                        Call .AddMenu(StringResources.GetCachedString(1276639544), StringResources.GetCachedString(1276639504), False, False, True, True, Nothing)
                    End If
                End If
            End If

            ' The chosen entry is trimmed and lowercased, then compared with the keys passed as
            ' the second argument of AddMenu.
            Select Case LCase(Trim(.ShowPopupMenu(MenuButton)))
                Case StringResources.GetCachedString(1276639737)

                    'Inserir item
                    Dim Novo As String = String.Empty
                    ' Asks for an item code of up to 9 digits. Cancelling leaves the whole Select,
                    ' so nothing is written. A blank or zero answer takes the next free code under
                    ' this master. A code that is already used shows a warning and asks again.
                    Do
                        If Visual.Forms.Digitar(StringResources.GetCachedString(1276639594), StringResources.GetCachedString(1276639613), Novo, 9, Visual.TiposDados.Inteiro, False, String.Empty) = False Then Exit Select

                        If Val(Novo) = 0 Then
                            Novo = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276689759), StringResources.GetCachedString(1276964611), StringResources.GetCachedString(1276445844) & Val(CodeBox.Text), False, True, False, String.Empty, String.Empty)
                            Exit Do
                        End If

                        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276689759), StringResources.GetCachedString(1276445844) & Val(CodeBox.Text) & StringResources.GetCachedString(1276682602) & Val(Novo), True, StringResources.GetCachedString(1276682617)) Then
                            Call Geral.MsgBox(StringResources.GetCachedString(1275594476), MsgBoxStyle.Exclamation, String.Empty)
                        Else
                            Exit Do
                        End If
                    Loop

                    ' Writes the child row with its code, an initial name and the master code.
                    ' LoadTree then selects the new node, so EditItemDescription renames the item
                    ' just created.
                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689759), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685207)}, New Object() {Val(Novo), StringResources.GetCachedString(1275594264), Val(CodeBox.Text)}, StringResources.GetCachedString(1276445844) & Val(CodeBox.Text) & StringResources.GetCachedString(1276682602) & Val(Novo), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                    ' At most 9 digits, so the value fits in an Integer.
                    Call LoadTree(CInt(Val(Novo)))
                    Call EditItemDescription()
                Case StringResources.GetCachedString(1276639527)
                    Call EditItemDescription()
                Case StringResources.GetCachedString(1276639504)

                    ' An item is not deleted while rows in another table still refer to this
                    ' master code and item code.
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276445844) & Val(CodeBox.Text) & StringResources.GetCachedString(1275594348) & Val(NavTree.SelectedNode.Text), True, StringResources.GetCachedString(1276682617)) Then

                        Call Geral.MsgBox(StringResources.GetCachedString(1275594305), MsgBoxStyle.Exclamation, String.Empty)

                    Else

                        Call AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276689759), StringResources.GetCachedString(1276445844) & Val(CodeBox.Text) & StringResources.GetCachedString(1276682602) & Val(NavTree.SelectedNode.Text), True, True, False, StringResources.GetCachedString(1275594739), String.Empty, String.Empty)
                        ' Reloads with 0, so no item is selected after the deletion.
                        Call LoadTree(0)

                    End If

            End Select

        End With
    End Sub

    ''' <summary>
    ''' Renames the selected child. The current name is offered for editing, up to 40 characters. A
    ''' blank answer opens the prompt again, cancelling leaves without saving, and the first
    ''' non-blank answer is saved.
    ''' </summary>
    Private Sub EditItemDescription()

        If NavTree.SelectedNode IsNot Nothing Then

            If NavTree.SelectedNode.Name <> StringResources.GetCachedString(1276902586) Then

                Dim Resp As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276689759), StringResources.GetCachedString(1276445844) & Val(CodeBox.Text) & StringResources.GetCachedString(1276682602) & Val(NavTree.SelectedNode.Text), False)

                Do While Visual.Forms.Digitar(StringResources.GetCachedString(1275594717), StringResources.GetCachedString(1275594554), Resp, 40, Visual.TiposDados.Caractere, False, String.Empty) = True

                    ' Continue Do checks the While condition again, which opens the prompt again.
                    If Trim(Resp) = String.Empty Then Continue Do

                    Call AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689759), New String() {StringResources.GetCachedString(1276650351)}, New String() {Resp}, StringResources.GetCachedString(1276445844) & Val(CodeBox.Text) & StringResources.GetCachedString(1276682602) & Val(NavTree.SelectedNode.Text), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)

                    ' The argument is worked out before LoadTree clears the nodes, so the renamed
                    ' item is found by its code and selected again.
                    Call LoadTree(CInt(Val(NavTree.SelectedNode.Text)))

                    Exit Do

                Loop

            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletes the master row after a delete-mode access check. The deletion is refused while child
    ''' rows exist for the code. The form is disabled during the write, and ActiveHandle is notified
    ''' only if the deletion succeeded.
    ''' </summary>
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click


        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645968), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) = True Then

            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276689759), StringResources.GetCachedString(1276445844) & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                Call Geral.MsgBox(StringResources.GetCachedString(1275594619), MsgBoxStyle.Exclamation, String.Empty)
                Exit Sub
            End If

            Me.Enabled = False

            Dim EventoModFlag As Boolean
            EventoModFlag = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            If EventoModFlag AndAlso AppSession.ActiveHandle IsNot Nothing Then AppSession.ActiveHandle.vcz()
            Me.Enabled = True

            ' After a successful deletion the fields still show the removed record, so MODIFIED is
            ' signalled. If the deletion failed, the status goes back to INATIVO when the flag is
            ' gray and to SAVED otherwise.
            StatusFlag.Signal(If(EventoModFlag, Visual.InfoFlag.Flags.MODIFIED, If(StatusFlag.IsGray, Visual.InfoFlag.Flags.INATIVO, Visual.InfoFlag.Flags.SAVED)))

        End If

    End Sub

    ''' <summary>
    ''' Saves the master row after an edit-mode access check. CodeBox and NameBox must not be empty,
    ''' and the code must be above zero.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645968), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) = True Then

            Dim EventoModFlag As Boolean

            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}, New TextBox() {CodeBox, NameBox}, True) = True Then

                ' For example, "0" or "-3" gives a message and puts the focus back in CodeBox.
                If Val(CodeBox.Text) <= 0 Then

                    Call Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)

                    Call Visual.Forms.Foco(CodeBox, True, True)
                Else

                    Me.Enabled = False
                    ' A gray status means a new record, so an existing row with this code must
                    ' have been written elsewhere. Example: the user fills in code 12, but 12
                    ' already exists. LockButton keeps NewButton's TextChanged from clearing the
                    ' typed fields, the code moves to the next free value, and the values are
                    ' saved there instead of over 12.
                    If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) = True Then
                        LockButton.Checked = True
                        NewButton_Click(NewButton, New System.EventArgs)
                        LockButton.Checked = False
                    End If

                    ' The category is saved as the leading number of the combo's displayed text.
                    EventoModFlag = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276684513), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1277076386), StringResources.GetCachedString(1277085833)}, New Object() {Val(CodeBox.Text), NameBox.Text,
                                                       NotesBox.Text, Val(CategoryCombo.Text), ParentCodeBox.Text},
                                                     StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)

                    ' On success, ActiveHandle receives the saved code.
                    If EventoModFlag AndAlso AppSession.ActiveHandle IsNot Nothing Then AppSession.ActiveHandle.amy(CInt(Val(CodeBox.Text)), False)

                    Me.Enabled = True

                    ' Success gives SAVED. On failure, a still-gray record stays INATIVO and an
                    ' existing one shows MODIFIED.
                    StatusFlag.Signal(If(EventoModFlag, Visual.InfoFlag.Flags.SAVED, If(StatusFlag.IsGray, Visual.InfoFlag.Flags.INATIVO, Visual.InfoFlag.Flags.MODIFIED)))

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' The four navigation buttons differ only in the direction they pass to NavigateRecords.
    ''' </summary>
    Private Sub FirstButton_Click(sender As Object, e As EventArgs) Handles FirstButton.Click

        Call NavigateRecords(Dados.TiposMov.Primeiro)

    End Sub

    Private Sub PreviousButton_Click(sender As Object, e As EventArgs) Handles PreviousButton.Click

        Call NavigateRecords(Dados.TiposMov.Anterior)

    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click

        Call NavigateRecords(Dados.TiposMov.Proximo)

    End Sub

    Private Sub LastButton_Click(sender As Object, e As EventArgs) Handles LastButton.Click

        Call NavigateRecords(Dados.TiposMov.Ultimo)

    End Sub

    Private Sub NavigateRecords(ByVal Tipo As Dados.TiposMov)
        ' Moves through the master table starting from the current code. CodeBox is passed along
        ' with the key field and the direction.
        Call AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), StringResources.GetCachedString(1276644844), CodeBox, Tipo, String.Empty, False, String.Empty)
    End Sub

    ''' <summary>
    ''' Takes the next free code in the master table. This handler is also called by Initialize and
    ''' SaveButton with other arguments.
    ''' </summary>
    Private Sub NewButton_Click(sender As Object, e As EventArgs) Handles NewButton.Click
        CodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)

        Call Visual.Forms.Foco(CodeBox, True, True)
        ' Signalled after the TextChanged lookup has run, so a fresh code shows as INATIVO rather
        ' than MODIFIED.
        StatusFlag.Signal(Visual.InfoFlag.Flags.INATIVO)
    End Sub

    Private Sub QuickSearchButton_Click(sender As Object, e As EventArgs) Handles QuickSearchButton.Click

        ' Opens the lookup dialog bound to CodeBox.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645968), CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    ''' <summary>
    ''' The tree is rebuilt in this delayed event instead of in TextChanged. LoadTree(0) leaves no
    ''' item preselected.
    ''' </summary>
    Private Sub CodeBox_TextChangedTimer() Handles CodeBox.TextChangedTimer
        'Recriar Treeview
        Call LoadTree(0)

    End Sub

End Class
