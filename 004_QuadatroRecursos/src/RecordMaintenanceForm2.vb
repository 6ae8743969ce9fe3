' Maintains the GRP table of product groups, with each row keyed by the numeric COD_GRP typed into
' CodeTextBox. Typing or setting a code makes CodeTextBox_TextChanged load the row into the form,
' unless LockButton is checked. StatusFlag is shared state: OK means the code has a stored row,
' Gray means no row was found, and LGray follows a freshly generated code. New, Save, Delete and
' the navigation buttons all work from the current code, and Initialize must run before use so the
' flag and code box are set up.
Imports NORRARA.Visual
Imports NORRARA
Imports NORRARA.Dados

Partial Public NotInheritable Class RecordMaintenanceForm2

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Dim deleted As Boolean
        Dim errorMessage As String = String.Empty

        ' Nothing is touched unless the user has delete rights on this screen.
        If Not AccessControl.CheckAccess("TGRP", "C_MST", DialogMode.Delete, True, String.Empty, False) Then Exit Sub
        ' The form stays disabled only for the database call and is re-enabled whatever the
        ' outcome.
        Enabled = False
        deleted = AppSession.GetDatabase().TBApagaRegistro("GRP", _
        "COD_GRP=" & Val(CodeTextBox.Text), True, _
                                    True, False, _
                                         "Não é possível excluir este grupo de produtos. " & _
                                         "Existem elementos na base de dados que referenciam este grupo!", _
                                         String.Empty, errorMessage)
        Enabled = True
        ' After a delete the code has no row, so the flag goes Gray. On failure, a Gray flag
        ' becomes LGray and any other flag becomes OK.
        StatusFlag.Signal(If(deleted, InfoFlag.Flags.Gray, If(StatusFlag.IsGray, InfoFlag.Flags.LGray, InfoFlag.Flags.OK)))
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        Dim saved As Boolean
        Dim errorMessage As String = String.Empty


        If Not AccessControl.CheckAccess("TGRP", "C_MST", DialogMode.Edit, True, String.Empty, False) Then Exit Sub


        ' Code and name must both be filled before the numeric check runs.
        If FormStateHelpers.ValidateRequiredFields(New String() {"TGRP", "SGRP"}, New System.Windows.Forms.TextBox() {CodeTextBox, NameTextBox}, True) Then
            ' Val turns text such as "0", "-3" or "abc" into a number of zero or less, so the save
            ' is refused and focus returns to the code box.
            If Val(CodeTextBox.Text) <= 0 Then
                NORRARA.Geral.MsgBox("O código do grupo é inválido, informe um código superior a zero!", _
                vbExclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)
            Else
                ' If the flag is Gray (no row was found when the code was typed) but a row with
                ' this code now exists, a new code replaces it before saving, so the insert does
                ' not collide.
                Enabled = False
                'Isto significa uma gravação de um novo registro
                If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste("GRP", "COD_GRP=" & _
                              Val(CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then

                    'determina o código do novo registro gravado
                    LockButton.Checked = True
                    ' With the lock checked, setting the new code does not make
                    ' CodeTextBox_TextChanged clear or overwrite the name and notes the user
                    ' entered.
                    NewButton_Click(NewButton, New System.EventArgs)
                    LockButton.Checked = False
                End If

                ' The filter on COD_GRP picks the row to write. ActiveCheckBox is saved even when
                ' the feature flag hides it.
                saved = AppSession.GetDatabase().TBGravaRegistro("GRP", _
                New String() {"COD_GRP", "NOM_GRP", "MSG_GRP", "ATV_GRP"}, _
                New Object() {Val(CodeTextBox.Text), NameTextBox.Text, NotesTextBox.Text, ActiveCheckBox.Checked}, _
                              "COD_GRP=" & Val(CodeTextBox.Text), _
                 True, True, _
                 StringResources.GetCachedString(1276648086), _
                 "Já existe outro grupo com este mesmo código. O registro não foi gravado!", _
                 True, False, False, _
                 String.Empty, errorMessage)
                Enabled = True
                ' A failed save keeps the prior state: a code with no stored record stays Gray, and
                ' an existing record keeps its flag.
                If saved Then StatusFlag.Signal(InfoFlag.Flags.OK)
            End If
        End If
    End Sub

    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        ' All four navigation buttons share MoveRecord and differ only in the direction passed.
        MoveRecord(TiposMov.Phrst)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        MoveRecord(TiposMov.Prvs)
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        MoveRecord(TiposMov.Nxt)
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        MoveRecord(TiposMov.Lst)
    End Sub

    ''' <summary>
    ''' TBMovimenta gets the current code filter together with CodeTextBox itself, so the move works
    ''' from whatever code is shown.
    ''' </summary>
    Private Sub MoveRecord(ByVal direction As TiposMov)
        'Procede com a movimentação

        AppSession.GetDatabase().TBMovimenta("GRP", _
        "COD_GRP=" & Val(CodeTextBox.Text), _
        "COD_GRP", CodeTextBox, direction, String.Empty, False, String.Empty)
    End Sub

    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click

        With CodeTextBox
            .Text = AppSession.GetDatabase().TBNovoCodigo("GRP", "COD_GRP", String.Empty, False, True, False, String.Empty, String.Empty)
            NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)
        End With
        StatusFlag.Signal(InfoFlag.Flags.LGray)

    End Sub

    Private Sub QuickSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        ' The lookup dialog is bound to CodeTextBox, so a pick lands there and triggers the normal
        ' load.
        FormStateHelpers.ShowLookupDialog("TGRP", CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub RecordMaintenanceForm2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon("g", 0)
        ' The main window is notified with this form's title and name on load and again on close.
        AppHost.AppSession.MainWindow().Update(Me.Text, Me.Name, False)
        Initialize()
    End Sub

    Private Sub RecordMaintenanceForm2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().Update(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Stops repeated Initialize calls from resetting the form; passing force=True runs it again.
    ''' </summary>
    Private isInitialized As Boolean
    Public Sub Initialize(Optional ByVal force As Boolean = False)

        If Not force Then
            If isInitialized Then Return
        End If

        ' The flag must be started before NewButton_Click, which signals it.
        StatusFlag.Start(CodeTextBox)
        CodeTextBox.Configura(TiposDados.Numerico, QuickSearchButton, Nothing, 0, False)
        ActiveCheckBox.Visible = AppSession.Session.FeatureFlags.UsesActiveFlag()
        ' Opens the form on a fresh code instead of an empty box.
        NewButton_Click(Nothing, Nothing)
        isInitialized = True

    End Sub

    Private Sub CodeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeTextBox.TextChanged

        Dim records As NORRARA.Dados.Recordset
        Dim errorMessage As String = String.Empty

        records = Nothing
        If Not LockButton.Checked Then
            ' The flag stays disabled during the query and is re-enabled once the fields are
            ' filled.
            StatusFlag.Disabled = True
            If AppSession.GetDatabase().TBExecutaSql("SELECT * FROM GRP " & _
            "WHERE COD_GRP = " & Val(CodeTextBox.Text), records, errorMessage, True, String.Empty, False) > 0 Then

                NameTextBox.Text = records.Value("NOM_GRP")
                NotesTextBox.Text = records.Value("MSG_GRP")
                ' ATV_GRP is read as a number: "1" checks the box and "0" or empty leaves it
                ' clear.
                ActiveCheckBox.Checked = (Val(records.Value("ATV_GRP")) <> 0)
                StatusFlag.Signal(InfoFlag.Flags.OK)

            Else

                NameTextBox.Text = String.Empty
                NotesTextBox.Text = String.Empty
                ActiveCheckBox.Checked = False
                ' An unmatched code, including 0 from non-numeric text, clears every field.
                StatusFlag.Signal(InfoFlag.Flags.Gray)

            End If
            records = Nothing

            StatusFlag.Disabled = False

        End If

    End Sub

End Class
