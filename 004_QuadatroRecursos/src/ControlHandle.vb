' A form for editing one record, identified by the numeric code in CodeTextBox. Any change to that
' code loads the record's fields, or clears them when no row matches, and the status flag shows
' whether the screen is new, updated or out of date. Save and delete first pass an access check
' and then write through AppSession.GetDatabase(). The navigation buttons and the new-code button
' only replace the code text, and the code box's TextChanged handler does the loading. Two related
' codes show their descriptions as they change, and each can open its own form with the current
' value.
Imports NORRARA.Dados
Imports NORRARA.Visual

Public NotInheritable Class ControlHandle

    ''' <summary>
    ''' Sets up the form on load, then calls Initialize(False), which does the full setup only the
    ''' first time it runs.
    ''' </summary>
    Private Sub ControlHandle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Definição do ícone do formulário:
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)

        ' FormClosed makes the same call with the same arguments.
        My.Forms.MainForm.UpdateWindowList(Text, Me.Name, False)

        ' Inicialização:
        Initialize(False)
    End Sub

    Private Sub ControlHandle_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.UpdateWindowList(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Stays False until Initialize has finished once, so later calls do nothing unless they pass
    ''' reset = True.
    ''' </summary>
    Dim checkTrans As Boolean

    ''' <summary>
    ''' The flag is set last, so if any step throws, checkTrans stays False and the next call
    ''' repeats the whole setup.
    ''' </summary>
    Public Sub Initialize(Optional reset As Boolean = False)
        If reset OrElse Not checkTrans Then
            StatusFlagAccessor.Start(New System.Windows.Forms.Control() {Me.CodeTextBox})

            ' The numeric boxes are given their companion button, and the two related-code boxes
            ' also get their link control. The two free-text boxes get neither.
            Me.CodeTextBox.Configura(TiposDados.NumeroInteiro, Me.SearchButtonAccessor, Nothing, 0, False)
            Me.ExternalCodeTextBox.Configura(TiposDados.Texto, Nothing, Nothing, 0, False)
            Me.AlternateCodeTextBox.Configura(TiposDados.Texto, Nothing, Nothing, 0, False)
            Me.LookupCodeTextBox.Configura(TiposDados.NumeroInteiro, Me.LookupButton, Me.ShowSearchLinkAccessor, 0, False)
            Me.SecondaryCodeTextBox.Configura(TiposDados.NumeroInteiro, Me.SecondarySearchButtonAccessor, Me.SecondSearchLinkAccessor, 0, False)

            ' The handler never reads its arguments, so it is called with Nothing to assign the
            ' first new code, which in turn fires CodeTextBox_TextChanged.
            NewButton_Click(Nothing, Nothing)

            checkTrans = True
        End If
    End Sub
    ' ==============================================================================
    ' Link: abre o formulário de consulta do código
    ' ==============================================================================
    Public Sub ShowSearchLink_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles ShowSearchLinkAccessor.LinkClicked
        ' The lookup code is copied only when ShowOrActivateForm returns True, so the opened form
        ' starts at the same code shown here.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm8, False, False, True, True, StringResources.GetCachedString(1276643818), DialogMode.View, DialogResult.None) Then
            My.Forms.RecordEditForm8.CodeTextBox.Text = Me.LookupCodeTextBox.Text
        End If
    End Sub

    Public Sub SecondSearchLink_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles SecondSearchLinkAccessor.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.View, DialogResult.None) Then
            My.Forms.RecordEditorForm5.CodeTextBox.Text = Me.SecondaryCodeTextBox.Text
        End If
    End Sub
    ' ==============================================================================
    ' Pesquisa rápida
    ' ==============================================================================
    Private Sub LookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LookupButton.Click
        ' Each search button passes its own text box to the lookup dialog, and any change to that
        ' box's text then runs its TextChanged handler.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643818), LookupCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchButtonAccessor.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643783), CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub SecondarySearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondarySearchButtonAccessor.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), SecondaryCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub LookupCodeTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LookupCodeTextBox.TextChanged
        ' Runs on every change to the box, including when CodeTextBox_TextChanged fills or clears
        ' it. Val turns empty or non-numeric text into 0, so "" filters on 0 and "12abc" filters
        ' on 12.
        DescriptionTextBoxAccessor.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & Val(LookupCodeTextBox.Text), False)
    End Sub

    Private Sub SecondaryCodeTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SecondaryCodeTextBox.TextChanged
        ' Works the same way as the lookup description: same table string, a different field
        ' string, and the same filter prefix joined to Val of the box text.
        SecondaryDescriptionTextBoxAccessor.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(SecondaryCodeTextBox.Text), False)
    End Sub
    ' ==============================================================================
    ' Exclui o registro
    ' ==============================================================================
    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButtonAccessor.Click
        ' On success the flag goes to Novo. On failure it becomes Desatualizado if it was gray,
        ' and Atualizado otherwise.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643783), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            ' The form is disabled for the duration of the database call, so no other button can
            ' run while the record is being deleted.
            Me.Enabled = False
            Dim apagouREG As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            Me.Enabled = True
            StatusFlagAccessor.Signal(If(apagouREG, InfoFlag.Flags.Novo, If(StatusFlagAccessor.IsGray, InfoFlag.Flags.Desatualizado, InfoFlag.Flags.Atualizado)))
        End If
    End Sub
    ' ==============================================================================
    ' Grava o registro
    ' ==============================================================================
    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButtonAccessor.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643783), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            Dim gravouREG As Boolean
            ' The two labels and the two boxes are matched by position: the first label goes with
            ' CodeTextBox and the second with TitleTextBox.
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}, New System.Windows.Forms.TextBox() {CodeTextBox, TitleTextBox}, True) Then
                ' Rejects zero, negatives and any text whose leading part is not a number. For
                ' example, "abc" gives Val = 0, so the message is shown and focus returns to the
                ' code box.
                If Val(CodeTextBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)
                    Exit Sub
                End If

                ' The existence check runs only for a nonzero code, so an empty secondary box
                ' passes and is saved as 0.
                If Val(SecondaryCodeTextBox.Text) <> 0 Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(SecondaryCodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276508493), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(SecondaryCodeTextBox, True, True)
                        Exit Sub
                    End If
                End If

                Me.Enabled = False
                ' And does not short-circuit, so the existence query runs even when the flag is
                ' not gray. When both conditions hold, the lock stops CodeTextBox_TextChanged from
                ' overwriting the typed fields while NewButton_Click swaps in a fresh code. The
                ' typed data is then saved under that new code.
                If StatusFlagAccessor.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    LockButtonAccessor.Checked = True
                    NewButton_Click(NewButton, New EventArgs)
                    LockButtonAccessor.Checked = False
                End If

                ' The nine field names and the nine values are paired by position, so any field
                ' added or removed must change both arrays at the same index. The check boxes are
                ' passed as Boolean and the codes as Val numbers.
                gravouREG = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276706590),
                    New String() {StringResources.GetCachedString(1276868315), StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276511883), StringResources.GetCachedString(1276511900), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276870051), StringResources.GetCachedString(1276930452)},
                    New Object() {AlternateCodeTextBox.Text, Val(CodeTextBox.Text), TitleTextBox.Text, NotesTextBoxAccessor.Text, ScheduleCheckBoxAccessor.Checked, ActiveCheckBoxAccessor.Checked, ExternalCodeTextBox.Text, Val(LookupCodeTextBox.Text), Val(SecondaryCodeTextBox.Text)},
                    StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                ' These two updates run only after a successful write, and each only when its
                ' check box is ticked. They use a different filter prefix with the same code. A
                ' failure shows a message but leaves gravouREG True.
                If gravouREG Then
                    If ScheduleCheckBoxAccessor.Checked Then
                        If Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276511987), StringResources.GetCachedString(1276171891) & Val(CodeTextBox.Text), True, String.Empty) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276511946), MsgBoxStyle.Exclamation, String.Empty)
                        End If
                    End If

                    If ActiveCheckBoxAccessor.Checked Then
                        If Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276511756), StringResources.GetCachedString(1276171891) & Val(CodeTextBox.Text), True, String.Empty) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276511841), MsgBoxStyle.Exclamation, String.Empty)
                        End If
                    End If
                End If

                Me.Enabled = True
                ' On success the flag goes to Atualizado. On failure it becomes Desatualizado if
                ' it was gray, and Novo otherwise.
                StatusFlagAccessor.Signal(If(gravouREG, InfoFlag.Flags.Atualizado, If(StatusFlagAccessor.IsGray, InfoFlag.Flags.Desatualizado, InfoFlag.Flags.Novo)))
            End If
        End If

    End Sub
    '----------------------------------------------------------------------------------------------
    ' Navegação entre registros
    '----------------------------------------------------------------------------------------------
    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButtonAccessor.Click
        MoveRecord(TiposMov.bteGComMovPrimeiroRegistro)
    End Sub
    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButtonAccessor.Click
        MoveRecord(TiposMov.bteGComMovRegistroAnterior)
    End Sub
    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButtonAccessor.Click
        MoveRecord(TiposMov.bteGComMovProximoRegistro)
    End Sub
    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButtonAccessor.Click
        MoveRecord(TiposMov.bteGComMovUltimoRegistro)
    End Sub
    ''' <summary>
    ''' All four navigation buttons come here. TBMovimenta receives the current code's filter, the
    ''' code field string and the code box itself, and when the box's text changes,
    ''' CodeTextBox_TextChanged reloads the fields.
    ''' </summary>
    Private Sub MoveRecord(ByVal movto As TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text), StringResources.GetCachedString(1276644844), CodeTextBox, movto, String.Empty, False, String.Empty)
    End Sub
    '-------------------------------------------------------------------------------------
    ' Novo código no banco de dados
    '-------------------------------------------------------------------------------------
    Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Setting the text fires CodeTextBox_TextChanged first, so its Signal runs before the one
        ' below. The flag therefore always ends as Desatualizado after a new code. When the lock
        ' is checked, the fields are not cleared.
        CodeTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)
        StatusFlagAccessor.Signal(InfoFlag.Flags.Desatualizado)
    End Sub

    Private Sub CodeTextBox_TextChanged(sender As Object, e As EventArgs) Handles CodeTextBox.TextChanged
        ' Passed to TBExecutaSql and read only when that call returns more than 0.
        Dim q As Recordset = Nothing

        ' SaveButton_Click checks the lock so that a code change here leaves the typed fields and
        ' the flag untouched.
        If Not LockButtonAccessor.Checked Then
            ' The flag is kept Disabled while the fields are rewritten and released after the
            ' final Signal.
            StatusFlagAccessor.Disabled = True
            Dim x = AppSession.GetDatabase()

            ' A return greater than 0 counts as found. Setting the secondary and lookup codes
            ' fires their TextChanged handlers, so both descriptions refresh as well.
            If x.TBExecutaSql(StringResources.GetCachedString(1276512165) & Val(CodeTextBox.Text), q, String.Empty, True, String.Empty, False) > 0 Then
                TitleTextBox.Text = q.Value(StringResources.GetCachedString(1276650351))
                NotesTextBoxAccessor.Text = q.Value(StringResources.GetCachedString(1276644303))
                ExternalCodeTextBox.Text = q.Value(StringResources.GetCachedString(1276647699))
                AlternateCodeTextBox.Text = q.Value(StringResources.GetCachedString(1276868315))
                SecondaryCodeTextBox.Text = q.Value(StringResources.GetCachedString(1276930452))
                LookupCodeTextBox.Text = q.Value(StringResources.GetCachedString(1276870051))
                ' The flags are read through Val, so "1" or "-1" mean checked, and an empty value
                ' means unchecked.
                ScheduleCheckBoxAccessor.Checked = Val(q.Value(StringResources.GetCachedString(1276511883))) <> 0
                ActiveCheckBoxAccessor.Checked = Val(q.Value(StringResources.GetCachedString(1276511900))) <> 0
                StatusFlagAccessor.Signal(InfoFlag.Flags.Atualizado)
            Else
                TitleTextBox.Text = String.Empty
                NotesTextBoxAccessor.Text = String.Empty
                ExternalCodeTextBox.Text = String.Empty
                AlternateCodeTextBox.Text = String.Empty
                SecondaryCodeTextBox.Text = String.Empty
                LookupCodeTextBox.Text = String.Empty
                ScheduleCheckBoxAccessor.Checked = False
                ActiveCheckBoxAccessor.Checked = False
                StatusFlagAccessor.Signal(InfoFlag.Flags.Novo)
            End If
            StatusFlagAccessor.Disabled = False
        End If

    End Sub
End Class
