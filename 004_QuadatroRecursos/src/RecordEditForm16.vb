' Edits rows of table T00096, keyed by the numeric Codigo, with Nome and Email shown in
' TitleTextBox and NotesTextBox. Any change to the text in CodeBox runs CodeBox_TextChanged, which
' reloads the two text fields and sets StatusFlag to Passed or Failed. Save, delete, navigation
' and new-code actions all work through that code box and the database from AppSession. LockButton
' is the switch that stops this reload while the save path swaps in a fresh code. StatusFlag's
' Gray state marks a code issued by NewButton_Click, and Initialize starts the flag before the
' first new code is issued.
Partial Public NotInheritable Class RecordEditForm16

#Region "Modulo Form"

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click

        ' Delete runs only when the module access check passes in deletion mode; otherwise the
        ' click does nothing.
        If AccessControl.CheckAccess("MB_EXIBIR_MODULO", StringResources.GetCachedString(1276644140), DialogMode.Exclusao, True, String.Empty, False) Then
            ' The form stays disabled during the database call so no second click can start
            ' another operation, and it is enabled again whatever the result.
            Enabled = False
            Dim database = AppSession.GetDatabase()
            Dim tableName = "T00096"
            ' Val reads the leading number of the text, so " 7" gives "Codigo=7" and an empty box
            ' gives "Codigo=0".
            Dim whereClause = "Codigo=" & Val(CodeBox.Text)
            Dim confirmDelete = True
            Dim logChange = True
            Dim quiet = False
            Dim requiredMessage = "Informe o Código de referência do alerta."
            Dim extra = String.Empty
            Dim errorMessage = String.Empty
            Dim deleted = database.TBApagaRegistro(tableName, whereClause, confirmDelete, logChange, quiet, requiredMessage, extra, errorMessage)
            Enabled = True
            StatusFlag.Signal(If(deleted, NORRARA.Visual.InfoFlag.Flags.Failed, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Passed)))
        End If

    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click

        If AccessControl.CheckAccess("MB_EXIBIR_MODULO", StringResources.GetCachedString(1276644140), DialogMode.Gravacao, True, String.Empty, False) Then

            Dim fieldNames() As String = {"Codigo", "Observacao"}
            ' Both the code and the title must be filled before anything else is checked; the
            ' labels Codigo and Observacao are passed by position with those two boxes.
            Dim requiredFields As Object = New System.Windows.Forms.TextBox() {CodeBox, TitleTextBox} : If FormStateHelpers.ValidateRequiredFields(fieldNames, requiredFields, True) Then

                ' Val returns 0 for empty or non-numeric text, so "abc" or "-3" stop here with a
                ' message and focus goes back to the code box.
                If Val(CodeBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox("Código de referência inválido!", MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodeBox, True, True)
                    Return
                End If

                Enabled = False
                ' While the flag is Gray the code came from a new-code request; if a row already
                ' holds that code by now, a fresh code is fetched instead of overwriting that row.
                If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste("T00096", "Codigo=" & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    ' LockButton is checked around the call so the code change does not run the
                    ' lookup in CodeBox_TextChanged, which would replace the typed title and
                    ' notes.
                    LockButton.Checked = True : NewButton_Click(NewButton, New EventArgs()) : LockButton.Checked = False
                End If

                Dim database = AppSession.GetDatabase()
                Dim tableName = "T00096"
                Dim columns = New String() {"Codigo", "Nome", "Email"}
                ' Values line up by position with columns, so the title goes to Nome and the notes
                ' go to Email.
                Dim values() As Object = {Val(CodeBox.Text), TitleTextBox.Text, NotesTextBox.Text}
                Dim whereClause = "Codigo=" & Val(CodeBox.Text)
                Dim option1 = True
                Dim option2 = True
                Dim codeMessage = "Informe o Código de referência do alerta."
                Dim nameMessage = "Informe o nome do alerta."
                Dim option3 = True
                Dim option4 = False
                Dim option5 = False
                Dim extra = String.Empty
                Dim errorMessage = String.Empty
                Dim saved = database.TBGravaRegistro(tableName, columns, values, whereClause, option1, option2, codeMessage, nameMessage, option3, option4, option5, extra, errorMessage)
                Enabled = True
                ' A successful save shows Passed; a failed one keeps Gray for a record that is
                ' still new, and shows Failed otherwise.
                StatusFlag.Signal(If(saved, NORRARA.Visual.InfoFlag.Flags.Passed, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Failed)))

            End If

        End If

    End Sub

#End Region


#Region "Navegação"

    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        Navigate(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        Navigate(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Navigate(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        Navigate(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' All four navigation buttons share this routine. The current code is the starting point of
    ''' the move, and CodeBox is the box the move acts on, so any new text there runs
    ''' CodeBox_TextChanged and loads that record.
    ''' </summary>
    Private Sub Navigate(ByVal direction As NORRARA.Dados.TiposMov)
        Dim database = AppSession.GetDatabase()
        Dim tableName = "T00096"
        Dim whereClause = "Codigo=" & Val(CodeBox.Text)
        Dim keyField = "Codigo"
        database.TBMovimenta(tableName, whereClause, keyField, CodeBox, direction, String.Empty, False, String.Empty)
    End Sub

#End Region


#Region "Rotinas Genéricas"

    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        Dim target = CodeBox
        Dim database = AppSession.GetDatabase()
        ' Writing the new code runs CodeBox_TextChanged unless LockButton is checked; a code with
        ' no row clears the fields and signals Failed, which the Gray signal below then replaces.
        target.Text = database.TBNovoCodigo("T00096", "Codigo", String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(CodeBox, True, True)
        StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Gray)
    End Sub

    Private Sub QuickSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        FormStateHelpers.ShowLookupDialog("MB_EXIBIR_MODULO", CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

#End Region


    Private Sub RecordEditForm16_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Name, False)
        Initialize(False)
    End Sub

    Private Sub RecordEditForm16_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Name, False)
        MyBase.Dispose()
    End Sub

    ' Inicialização do Form =================================================================
    ' Argumentos: - force, Flag indicando que é para forçar inicialização, sobrepondo
    '                   qualquer condição que tenha anteriormente sido definida para o 
    '                   Form (padrão = False);
    ' --------------------------------------------------------------------------------------
    Private formInitialized As Boolean
    ''' <summary>
    ''' The setup runs once per form instance; later calls skip it unless force is True.
    ''' </summary>
    Public Sub Initialize(Optional ByVal force As Boolean = False)

        ' Inicialização do Form....
        If force OrElse Not formInitialized Then

            ' The flag is started with the code box before NewButton_Click signals Gray on it.
            StatusFlag.Start(New System.Windows.Forms.Control() {CodeBox})

            ' Configuração de CODIGO
            CodeBox.Configura(NORRARA.Visual.TiposDados.Codigo, QuickSearchButton, Nothing, 0, False)

            ' Configuração Inicial dos RecordSets ------------------------------------------
            NewButton_Click(Nothing, Nothing)
            formInitialized = True

        End If

    End Sub

    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged

        Dim records As NORRARA.Dados.Recordset = Nothing

        ' While LockButton is checked, the text change is ignored and the other fields keep their
        ' values.
        If Not LockButton.Checked Then
            ' Disabled is set only for the span of the query and is cleared again after both
            ' branches.
            StatusFlag.Disabled = True
            Dim database = AppSession.GetDatabase()
            Dim sql = "Select Nome, Email from T00096 where Codigo = " & Val(CodeBox.Text)
            Dim errorMessage = String.Empty
            ' Any count above zero means a row was found, and its Nome and Email fill the two text
            ' boxes; zero rows empty them.
            If database.TBExecutaSql(sql, records, errorMessage, True, String.Empty, False) > 0 Then
                TitleTextBox.Text = CStr(records.Value("Nome"))
                NotesTextBox.Text = CStr(records.Value("Email"))
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Passed)
            Else
                TitleTextBox.Text = String.Empty
                NotesTextBox.Text = String.Empty
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Failed)
            End If
            records = Nothing
            StatusFlag.Disabled = False
        End If

    End Sub

End Class
