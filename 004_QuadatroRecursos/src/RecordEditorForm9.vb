''' <summary>
''' A form for editing records keyed by a numeric code, with a description and notes. Changing the
''' code box triggers a database lookup that fills or clears the other fields. Save, delete,
''' new-code and navigation buttons all pass that code to the shared database object. StatusFlag
''' carries the form's state: gray marks a freshly assigned unsaved code, and save and delete read
''' that state. LockButton, when checked, stops the lookup from running, and save uses it while it
''' swaps in a fresh code.
''' </summary>
Public NotInheritable Class RecordEditorForm9

#Region "Declarações"
    ''' <summary>
    ''' Set once setup has run, so later Initialize calls without Force do nothing.
    ''' </summary>
    Private Initialized As Boolean
#End Region

#Region "Eventos de Controle"

    ''' <summary>
    ''' While LockButton is checked, edits to the code box do not reach the database at all. Val
    ''' reads the leading number only, so "12a" looks up 12 and "abc" looks up 0.
    ''' </summary>
    Private Sub NumeroPropaganda_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeTextBox.TextChanged
        Dim recordset As NORRARA.Dados.Recordset = Nothing
        If Not LockButton.Checked Then
            StatusFlag.Disabled = True
            ' A count above zero means a matching row came back; its columns fill the description
            ' and notes, otherwise both are blanked and the flag shows an error.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275744481) & Val(CodeTextBox.Text), recordset, String.Empty, True, String.Empty, False) > 0 Then
                DescriptionTextBox.Text = CStr(recordset.Value(StringResources.GetCachedString(1276650351)))
                NotesTextBox.Text = CStr(recordset.Value(StringResources.GetCachedString(1276644303)))
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Vazio)
            Else
                DescriptionTextBox.Text = ""
                NotesTextBox.Text = ""
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Erro)
            End If
            recordset = Nothing
            StatusFlag.Disabled = False
        End If
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' Runs only if the user passes the access check for delete mode; otherwise the click does
        ' nothing.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646742), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            ' The form stays disabled for the duration of the database call and is re-enabled
            ' whatever the result.
            Me.Enabled = False
            Dim deleted As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276758725), StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            Me.Enabled = True
            ' When deleted is true the flag shows Erro. Otherwise it keeps Cinza if it was gray,
            ' or shows Vazio.
            StatusFlag.Signal(If(deleted, NORRARA.Visual.InfoFlag.Flags.Erro, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Cinza, NORRARA.Visual.InfoFlag.Flags.Vazio)))
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646742), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            Dim saved As Boolean
            ' Code and description must both be filled before anything is written.
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}, New TextBox() {CodeTextBox, DescriptionTextBox}, True) Then
                ' A filled but non-positive code, such as "0" or "-3", is rejected here, before
                ' the form is disabled. Focus goes back to the code box.
                If Val(CodeTextBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)
                    Exit Sub
                End If
                Me.Enabled = False
                ' A gray flag means the code came from NewButton_Click. If a record with that code
                ' now exists, a fresh code is fetched. LockButton is held checked during that call
                ' so the TextChanged lookup does not run, and it is released afterwards. Because
                ' And is used, the existence check runs even when the flag is not gray.
                If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276758725), StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    LockButton.Checked = True
                    NewButton_Click(NewButton, New EventArgs())
                    LockButton.Checked = False
                End If
                ' Writes the numeric code, the description and the notes into the three named
                ' columns, targeting the row that matches the current code.
                saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276758725),
                    New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303)},
                    New Object() {Val(CodeTextBox.Text), DescriptionTextBox.Text, NotesTextBox.Text},
                    StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text),
                    True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                Me.Enabled = True
                ' On success the flag shows Vazio. On failure it shows Cinza if still gray,
                ' otherwise Erro.
                StatusFlag.Signal(If(saved, NORRARA.Visual.InfoFlag.Flags.Vazio, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Cinza, NORRARA.Visual.InfoFlag.Flags.Erro)))
            End If
        End If
    End Sub

    Private Sub FirstButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        Navigate(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        Navigate(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Navigate(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastButton.Click
        Navigate(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' All four navigation buttons share this method. It passes the current code as the starting
    ''' filter and hands over CodeTextBox as the target control.
    ''' </summary>
    Private Sub Navigate(ByVal direction As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276758725), StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text), StringResources.GetCachedString(1276644844), CodeTextBox, direction, String.Empty, False, String.Empty)
    End Sub

    Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Fetches the next code from the database and puts it in the box. A change to the text
        ' raises TextChanged, so the lookup runs unless LockButton is checked. The gray flag then
        ' marks the code as new.
        CodeTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276758725), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)
        StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Cinza)
    End Sub

    Private Sub QuickSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        ' Opens the lookup dialog bound to CodeTextBox, so a picked result lands in the code box.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646742), CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
#End Region

#Region "Eventos de Menu"

    Private Sub Propaganda_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Passes this form's caption and name to the main window before the form is disposed.
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Private Sub Propaganda_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        ' The first load performs the one-time setup.
        Initialize(False)
    End Sub

    ''' <summary>
    ''' Passing Force as True repeats the setup even after Initialized is set.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Force As Boolean = False)
        If Force OrElse Not Initialized Then
            StatusFlag.Start(New Control() {CodeTextBox})
            ' Configures the code box for numeric input with QuickSearchButton attached.
            CodeTextBox.Configura(NORRARA.Visual.TiposDados.Numero, QuickSearchButton, Nothing, 0, False)
            ' The handler ignores its arguments, so passing Nothing still assigns a starting code
            ' and the gray flag.
            NewButton_Click(Nothing, Nothing)
            Initialized = True
        End If
    End Sub
#End Region

End Class
