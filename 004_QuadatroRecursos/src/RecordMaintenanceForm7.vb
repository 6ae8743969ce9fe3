' Maintains one table's records keyed by a numeric code: typing or navigating to a code loads its
' date and notes, and the buttons save, delete, browse or clear the record. Each database call
' builds the same key filter from CodeTextBox.Text, passed through SqlText, and goes through the
' database object from AppSession. CodeTextBox_TextChanged is the single place where fields get
' filled, so any change to the code text, including clearing it, refreshes the date and notes
' unless LockButton is checked. StatusFlag shows the outcome of each action, and Initialize must
' run once before use so that the flag and code box are configured.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms

Partial Public NotInheritable Class RecordMaintenanceForm7
#Region " -- Form/Funções -- "
    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' Runs only when the access check in delete mode passes; otherwise the click does nothing.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646824), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            ' Disabling the form around the database call blocks further clicks until the call
            ' returns.
            Me.Enabled = False
            Dim db As BaseDadosX = AppSession.GetDatabase()
            Dim ok As Boolean = db.TBApagaRegistro(StringResources.GetCachedString(1276770959), StringResources.GetCachedString(1277026663) & SqlText(CodeTextBox.Text) & StringResources.GetCachedString(1276645316), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            Me.Enabled = True
            ' After a successful delete the flag shows the empty state. After a failed one it
            ' stays neutral if it was gray, and otherwise shows success.
            StatusFlag.Signal(If(ok, InfoFlag.Flags.Vazio, If(StatusFlag.IsGray, InfoFlag.Flags.Neutro, InfoFlag.Flags.Sucesso)))
        End If
    End Sub
    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Uses the same access check as delete but in edit mode.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646824), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            Dim ok As Boolean
            ' The code box is the only required field, so an empty code stops the save here.
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1277026678)}, New NORRARA.Visual.TextBox() {CodeTextBox}, True) Then
                ' A date on or before 1 Jan 1753 shows a message, moves focus to the picker and
                ' returns, so nothing is written.
                If DatePicker.Value <= #1/1/1753# Then
                    Geral.MsgBox(StringResources.GetCachedString(1277026633), MsgBoxStyle.Exclamation, String.Empty)
                    Foco(DatePicker, True, True)
                    Return
                End If
                Me.Enabled = False
                Dim db As BaseDadosX = AppSession.GetDatabase()
                ' The field-name array and the value array are matched by position: code, date,
                ' notes. The key filter is built the same way as in delete and navigation.
                ok = db.TBGravaRegistro(StringResources.GetCachedString(1276770959), New String() {StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1277030069), StringResources.GetCachedString(1276644303)}, New Object() {CodeTextBox.Text, DatePicker.Value, NotesTextBox.Text}, StringResources.GetCachedString(1277026663) & SqlText(CodeTextBox.Text) & StringResources.GetCachedString(1276645316), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                Me.Enabled = True
                StatusFlag.Signal(If(ok, InfoFlag.Flags.Sucesso, If(StatusFlag.IsGray, InfoFlag.Flags.Neutro, InfoFlag.Flags.Vazio)))
            End If
        End If
    End Sub
    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        BtnMove(NORRARA.Dados.TiposMov.Primeiro)
    End Sub
    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        BtnMove(NORRARA.Dados.TiposMov.Anterior)
    End Sub
    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        BtnMove(NORRARA.Dados.TiposMov.Proximo)
    End Sub
    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        BtnMove(NORRARA.Dados.TiposMov.Ultimo)
    End Sub
    Private Sub BtnMove(ByVal Tipo As NORRARA.Dados.TiposMov)
        Dim db As BaseDadosX = AppSession.GetDatabase()
        ' The move type picks the direction. The code box is passed along with the key field name,
        ' and any new text in it reloads the other fields through CodeTextBox_TextChanged.
        db.TBMovimenta(StringResources.GetCachedString(1276770959), StringResources.GetCachedString(1277026663) & SqlText(CodeTextBox.Text) & StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276647699), CodeTextBox, Tipo, String.Empty, False, String.Empty)
    End Sub
    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Clearing the code fires CodeTextBox_TextChanged when the text actually changes, so the
        ' other fields are refreshed before the flag is set to neutral below.
        CodeTextBox.Text = String.Empty
        Foco(CodeTextBox, True, True)
        StatusFlag.Signal(InfoFlag.Flags.Neutro)
    End Sub
    Private Sub QuickSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646824), CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub RecordMaintenanceForm7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Me.Name, False)
        Initialize(False)
    End Sub
    Private Sub RecordMaintenanceForm7_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Set by Initialize so that repeated calls without forcing skip setup.
    ''' </summary>
    Dim _loadIniciou As Boolean
    Public Sub Initialize(Optional forcaInicializacao As Boolean = False)
        ' Passing True repeats the setup even after it has already run.
        If forcaInicializacao OrElse _loadIniciou = False Then
            StatusFlag.Start(CodeTextBox)
            ' Restricts the code box to numbers and links it to the quick-search button.
            CodeTextBox.Configura(TiposDados.Numeros, QuickSearchButton, Nothing, 0, False)
            NewButton_Click(Nothing, Nothing)
            _loadIniciou = True
        End If
    End Sub
    Private Sub CodeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeTextBox.TextChanged
        'carrega dados ao ser alterado o código
        'inibição de formulário
        If LockButton.Checked = False Then
            ' Disabling the flag while fields are filled keeps intermediate changes from updating
            ' it.
            StatusFlag.Disabled = True
            'pesquisa por campo que armazena a chave
            Dim rst As Recordset = Nothing
            Dim db As BaseDadosX = AppSession.GetDatabase()
            ' A result count above zero means a matching row exists, and its date and notes are
            ' copied into the form.
            If db.TBExecutaSql(StringResources.GetCachedString(1277030028) & SqlText(CodeTextBox.Text) & StringResources.GetCachedString(1276645316), rst, String.Empty, True, String.Empty, False) > 0 Then
                DatePicker.Value = rst.ValueDate(StringResources.GetCachedString(1277030069))
                NotesTextBox.Text = CStr(rst.Value(StringResources.GetCachedString(1276644303)))
                StatusFlag.Signal(InfoFlag.Flags.Sucesso)
            Else
                'registro não encontrado
                DatePicker.Value = Today
                NotesTextBox.Text = String.Empty
                StatusFlag.Signal(InfoFlag.Flags.Vazio)
            End If
            rst = Nothing
            StatusFlag.Disabled = False
        End If
    End Sub
#End Region

    Private Shared Function SqlText(ByVal valor As String) As String
        ' Doubles each single quote and turns Nothing into an empty string before the text goes
        ' into SQL, e.g. O'Neil becomes O''Neil.
        Return If(valor, String.Empty).Replace("'", "''")
    End Function
End Class
