' Edits one database record per code in a Windows form: load the record, save it, delete it, step
' through records and look up linked codes. The primary code box drives the form. Every change to
' its text makes its TextChanged handler reload or clear the other fields. A status flag shows the
' result: Gray for a new code, Green for a loaded or saved record, Red for a missing or deleted
' one. LockButton is checked while a new code is assigned so that reload is skipped, and the
' user's typed values survive the save.
Partial Public Class RecordEditor

    Private Sub Projetos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        My.Forms.MainForm.UpdateWindowList(Text, Name, False)
        Initialize(False)
    End Sub

    Private Sub Projetos_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.UpdateWindowList(Text, Name, False)
        Dispose()
    End Sub


    ''' <summary>
    ''' Inicializa as textbox, combobox e botões utilizados na tela.
    ''' </summary>
    ''' <param name="Forcar">Executa novamente mesmo que já tenha sido executada.</param>
    Public Sub Initialize(Optional ByVal Forcar As Boolean = False)
        ' Static keeps its value between calls on this form, so a later call with Forcar False
        ' does nothing once the first run has finished.
        Static IniciadaX As Boolean

        'Se já foi executada, não executa novamente
        If Forcar = True OrElse IniciadaX = False Then

            StatusFlag.Start(New Control() {PrimaryCodeBox})

            'Preenche a ComboBox da situação
            StatusCombo.Items.Clear()
            StatusCombo.Items.Add(StringResources.GetCachedString(1276824416))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276824844))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276824443))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276824951))
            ' Items.Clear leaves no selection, so choosing index 0 raises SelectedIndexChanged,
            ' and that handler sets up the end-date picker for the first status.
            StatusCombo.SelectedIndex = 0

            ' The primary code box gets a lookup button but no link label, unlike the secondary
            ' and owner code boxes.
            PrimaryCodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, PrimaryLookupButton, Nothing, 0, False)
            SecondaryCodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, SecondaryLookupButton, SecondaryLink, 0, False)
            OwnerCodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, OwnerLookupButton, OwnerLink, 0, False)
            ValueBox.Configura(NORRARA.Visual.TiposDados.Decimal, Nothing, Nothing, 0, False)

            'Faz a primeira leitura
            NewButton_Click(Nothing, Nothing)
            IniciadaX = True
        End If
    End Sub


    Private Sub StatusCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusCombo.SelectedIndexChanged
        ' Val reads only the leading number of the item text, so an item starting with "1" enables
        ' the end date, and text with no leading digits gives 0.
        If Val(StatusCombo.Text) = 1 Then
            EndDatePicker.Enabled = True
            EndDatePicker.Value = Today
        Else
            EndDatePicker.Enabled = False
            ' A disabled end date is held at the fixed date 1/1/1753, and that value is what gets
            ' saved.
            EndDatePicker.Value = #1/1/1753#
        End If
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646083), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            Me.Enabled = False
            Dim ok As Boolean
            ' The key is built as the where prefix plus Val of the code, so "12abc" gives 12 and
            ' an empty box gives 0.
            ok = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644309) & Val(PrimaryCodeBox.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            Me.Enabled = True
            ' A successful delete turns the flag Red, the same colour the loader uses for a code
            ' with no record. If the delete fails, a Gray flag stays Gray and any other colour
            ' returns to Green.
            StatusFlag.Signal(If(ok, NORRARA.Visual.InfoFlag.Flags.Red, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Green)))
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646083), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            Dim Campos As String() = New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}
            Dim ok As Boolean
            ' The field labels in Campos pair with the boxes by position: the first label goes
            ' with PrimaryCodeBox and the second with TitleBox.
            If FormStateHelpers.ValidateRequiredFields(Campos, New TextBox() {PrimaryCodeBox, TitleBox}, True) Then
                ' Codes such as "0", "-3" or "abc" give a value of 0 or less and are rejected
                ' before any database work.
                If Val(PrimaryCodeBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(PrimaryCodeBox, True, True)
                    Exit Sub
                End If

                ' The date order is checked only when the status enables the end date.
                If EndDatePicker.Enabled AndAlso EndDatePicker.Value < StartDatePicker.Value Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276824559), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(EndDatePicker, True, True)
                    Exit Sub
                End If

                ' A secondary code of 0 means none is linked, so its existence is checked only
                ' when it is nonzero.
                If Val(SecondaryCodeBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276743194), StringResources.GetCachedString(1276644309) & Val(SecondaryCodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276824374), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(SecondaryCodeBox, True, True)
                    Exit Sub
                End If

                ' The owner code follows the same rule: 0 skips the existence check.
                If Val(OwnerCodeBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(OwnerCodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276825518), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(OwnerCodeBox, True, True)
                    Exit Sub
                End If

                Me.Enabled = False
                ' A Gray flag means the code was issued as new. If another record took that code
                ' in the meantime, a fresh code is assigned. LockButton stays checked during this,
                ' so the TextChanged reload does not wipe what the user typed.
                If StatusFlag.IsGray AndAlso AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644309) & Val(PrimaryCodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    LockButton.Checked = True
                    NewButton_Click(NewButton, New EventArgs())
                    LockButton.Checked = False
                End If

                ' The nine column names and nine values pair by position, so adding or reordering
                ' a column means changing both arrays the same way. The codes and the status are
                ' stored as Val numbers, and the dates are stored as their CStr text.
                ok = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276676040), _
                    New String() {StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276685207), StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1276824581), StringResources.GetCachedString(1276824596), StringResources.GetCachedString(1276824784)}, _
                    New String() {CStr(Val(OwnerCodeBox.Text)), CStr(Val(SecondaryCodeBox.Text)), CStr(Val(PrimaryCodeBox.Text)), TitleBox.Text, NotesBox.Text, CStr(NORRARA.Numeros.ValEx(ValueBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), CStr(StartDatePicker.Value), CStr(EndDatePicker.Value), CStr(Val(StatusCombo.Text))}, _
                    StringResources.GetCachedString(1276644309) & Val(PrimaryCodeBox.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                Me.Enabled = True
                ' On success the flag turns Green. On failure a Gray flag stays Gray and any other
                ' colour becomes Red.
                StatusFlag.Signal(If(ok, NORRARA.Visual.InfoFlag.Flags.Green, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Red)))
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

    Private Sub MoveRecord(ByVal Direcao As NORRARA.Dados.TiposMov)
        ' The where clause uses the current code. The code box is passed along, so any change to
        ' its text reloads the fields through PrimaryCodeBox_TextChanged.
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644309) & Val(PrimaryCodeBox.Text), StringResources.GetCachedString(1276644844), PrimaryCodeBox, Direcao, String.Empty, False, String.Empty)
    End Sub

    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Setting the text runs the TextChanged loader first. A code with no record clears the
        ' fields and turns the flag Red.
        PrimaryCodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(PrimaryCodeBox, True, True)
        ' Gray is set after the code so that it replaces the Green or Red left by the loader.
        StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Gray)
    End Sub

    Private Sub SecondaryLookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondaryLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646098), SecondaryCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub PrimaryLookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrimaryLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646083), PrimaryCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub OwnerLookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OwnerLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), OwnerCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Public Sub OpenSecondaryLink(ByVal lb As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SecondaryLink.LinkClicked
        Dim bl As Boolean
        ' The current secondary code is copied into the other form's code box only when
        ' ShowOrActivateForm returns True.
        bl = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm16, False, False, True, True, StringResources.GetCachedString(1276646098), DialogMode.View, DialogResult.None)

        If bl Then
            My.Forms.RecordEditForm16.GetCodeBox.Text = SecondaryCodeBox.Text
        End If
    End Sub

    Public Sub OpenOwnerLink(ByVal lb As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles OwnerLink.LinkClicked
        Dim bl As Boolean
        ' The owner code is copied only when the form opens or is activated successfully, as with
        ' the secondary link.
        bl = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.View, DialogResult.None)

        If bl Then
            My.Forms.RecordEditorForm5.GetCodeBox.Text = OwnerCodeBox.Text
        End If
    End Sub

    Private Sub PrimaryCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrimaryCodeBox.TextChanged
        Dim rs As NORRARA.Dados.Recordset = Nothing
        ' LockButton is checked only while SaveButton_Click assigns a replacement code. Skipping
        ' the load at that moment keeps the values on screen so they can be saved under the new
        ' code.
        If Not LockButton.Checked Then
            StatusFlag.Disabled = True
            ' A positive return from the query loads the first row. Zero or less clears the form
            ' instead.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276824402) & Val(PrimaryCodeBox.Text), rs, String.Empty, True, String.Empty, False) > 0 Then
                TitleBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276650351)))
                NotesBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276644303)))
                ' The stored value is reformatted to two decimals before it is shown.
                ValueBox.Text = ReportHelper.FormatTwoDecimals(CStr(rs.Value(StringResources.GetCachedString(1276651479))), String.Empty)
                SecondaryCodeBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276685207)))
                OwnerCodeBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276685264)))
                ' The status is set before the dates. If the index changes, its handler resets the
                ' end date to today or 1/1/1753, and the stored dates then replace that.
                StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, CStr(Val(rs.Value(StringResources.GetCachedString(1276824784)))), True, True, -1)
                EndDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1276824596))
                StartDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1276824581))
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Green)
            Else
                ' An unknown code empties every field and resets the dates and status, so stale
                ' data from the previous record is never saved under the new code.
                TitleBox.Text = String.Empty
                NotesBox.Text = String.Empty
                ValueBox.Text = String.Empty
                SecondaryCodeBox.Text = String.Empty
                OwnerCodeBox.Text = String.Empty
                StartDatePicker.Value = Today
                EndDatePicker.Value = #1/1/1753#
                ' Index 0 runs the status handler again whenever the index actually changes, so
                ' the end date's enabled state follows the first status.
                StatusCombo.SelectedIndex = 0
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Red)
            End If
            rs = Nothing
            ' The flag is re-enabled on both paths, after the final Signal.
            StatusFlag.Disabled = False
        End If
    End Sub

    Private Sub SecondaryCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondaryCodeBox.TextChanged
        ' The name is read again on every text change. An empty or non-numeric box queries code 0.
        SecondaryNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276743194), StringResources.GetCachedString(1276644309) & Val(SecondaryCodeBox.Text), False)
    End Sub

    Private Sub OwnerCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OwnerCodeBox.TextChanged
        ' The owner name follows the same pattern as the secondary name, reading a different
        ' column from a different table.
        OwnerNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(OwnerCodeBox.Text), False)
    End Sub

End Class
