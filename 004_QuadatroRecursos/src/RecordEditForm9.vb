' Maintains records that pair a starting code in CodeBox with an ending code in ReferenceBox, plus
' start and end dates and notes, and keeps a second table filled with one row per code in each
' record's range. Any change to CodeBox runs the TextChanged handler, which loads the matching
' record; the navigation and new buttons reach it by changing CodeBox. Saving checks the dates and
' the range, writes the record, clears the rows of the old range when the ending code changed,
' then writes one row per code of the new range. Deleting removes the record and then its range
' rows.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual

''' <summary>
''' Besides the controls, the only state kept is the Initialized flag; record values are read back
''' from the database on every code change.
''' </summary>
Public NotInheritable Class RecordEditForm9

    Private Sub Excluir_Click(sender As System.Object, e As System.EventArgs) Handles DeleteButton.Click
        ' Runs only when the access check for Delete mode passes; otherwise the click does
        ' nothing.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646485), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            Enabled = False
            ' The stored ending code is read before the delete, because after the record is gone
            ' it can no longer be read and it is needed as the upper bound of the rows to remove.
            Dim strCodigoFinal As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277027058), StringResources.GetCachedString(1276771895), StringResources.GetCachedString(1277027010) & Numeros.ValLong(CodeBox.Text) & ")", False)

            Dim blnApagou As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276771895), StringResources.GetCachedString(1277027010) & Numeros.ValLong(CodeBox.Text) & ")", True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            ' Range rows are removed only after the record itself was deleted; a failed delete
            ' leaves them untouched.
            If blnApagou Then
                AtualizaPedidos(strCodigoFinal)
            End If
            Enabled = True
            ' Red after a delete matches the load handler, which shows Red when no record exists
            ' for the code; on failure the flag stays Gray for a new entry, otherwise Green.
            Me.StatusFlag.Signal(If(blnApagou, InfoFlag.Flags.Red, If(Me.StatusFlag.IsGray, InfoFlag.Flags.Gray, InfoFlag.Flags.Green)))
        End If
    End Sub
    ''' <summary>
    ''' Deletes second-table rows for every code from CodeBox's value up to strCodigosProduto
    ''' inclusive. CodeBox is the lower bound, so callers must run it while CodeBox still holds the
    ''' record's starting code.
    ''' </summary>
    Private Sub AtualizaPedidos(strCodigosProduto As String)
        AppSession.ProgressPopup.Show(100, "Excluindo pedidos", "Os pedidos estão sendo movidos para a lixeira.", True, True)

        ' With start 10 and end 14 the total is 4 and the loop runs five times, showing 0, 25, 50,
        ' 75 and 100 percent. If the end is at or below the start the total is 1, so the division
        ' never sees zero.
        Dim lngTotRegistros As Long = Math.Max(1, Numeros.ValLong(strCodigosProduto) - Numeros.ValLong(CodeBox.Text))
        Dim lngAtual As Long = 0

        For x As Long = Numeros.ValLong(CodeBox.Text) To Numeros.ValLong(strCodigosProduto)
            ' The percent uses the count before this pass, so the first pass shows 0.
            Dim intPercent As Integer = CInt((lngAtual * 100) / lngTotRegistros)

            ' The result of each row delete is ignored, so the loop always walks the whole range.
            AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276771463), StringResources.GetCachedString(1277026832) & x & ")", False, False, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            AppSession.ProgressPopup.Update(intPercent, String.Empty, False)

            lngAtual += 1
        Next

        AppSession.ProgressPopup.Hide(True)
    End Sub

    Private Sub Incluir_Click(sender As System.Object, e As System.EventArgs) Handles SaveButton.Click
        ' Saving needs the access check to pass in Edit mode.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646485), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            Dim strCampos() As String = New String() {StringResources.GetCachedString(1277026915), StringResources.GetCachedString(1277026883)}
            Dim objCampos As Object = New NORRARA.Visual.TextBox() {CodeBox, ReferenceBox}
            ' Both code boxes must be filled before any other check runs.
            If FormStateHelpers.ValidateRequiredFields(strCampos, objCampos, True) Then

                '-Validações de campos.
                If StartDatePicker.Value <= New Date(1753, 1, 1) Then
                    ' A start date on or before 1 January 1753 stops the save and puts focus back
                    ' on the picker.
                    Geral.MsgBox("Data de inicio inválida.", MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(StartDatePicker, True, True)
                    Exit Sub
                End If

                If EndDatePicker.Value <= New Date(1753, 1, 1) Then
                    Geral.MsgBox("Data de fim inválida.", MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(EndDatePicker, True, True)
                    Exit Sub
                End If

                ' Equal dates are rejected too, because the test is <=.
                If EndDatePicker.Value <= StartDatePicker.Value Then
                    Geral.MsgBox("Data final não pode ser menor que a data inicial.", MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(EndDatePicker, True, True)
                    Exit Sub
                End If
                ' Blocks the save when another record's code lies above the start and at or below
                ' the end; with start 10 and end 15, a record coded 12 blocks it, while the record
                ' coded 10 does not count.
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276771895), "(Codigo > " & Numeros.ValLong(CodeBox.Text) & " AND Codigo <= " & Numeros.ValLong(ReferenceBox.Text) & ")", True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox("Existe escalas registradas neste agrupamento." & vbNewLine & "Escolha outro código inicial.", MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(CodeBox, True, True)
                    Exit Sub
                End If
                ' The bounds collapse to a code equal to the ending value, excluding the current
                ' record, so the save fails when a different record already uses that value as its
                ' code.
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276771895), "(Codigo >= " & Numeros.ValLong(ReferenceBox.Text) & " AND Codigo <= " & Numeros.ValLong(ReferenceBox.Text) & " AND Codigo <> " & Numeros.ValLong(CodeBox.Text) & ")", True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox("Já existe um agrupamento com esta mesma data final." & vbNewLine & "Escolha outra data.", MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(CodeBox, True, True)
                    Exit Sub
                End If

                Enabled = False
                Dim strResultado As Boolean = False
                ' The old ending code is captured before the write overwrites it; it is empty when
                ' no record is stored yet for this code.
                Dim strCodigoFinal As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277027058), StringResources.GetCachedString(1276771895), StringResources.GetCachedString(1277027010) & Numeros.ValLong(CodeBox.Text) & ")", False)
                Dim strCamposGravar() As String = New String() {StringResources.GetCachedString(1277026501), StringResources.GetCachedString(1277027058), StringResources.GetCachedString(1277026517), StringResources.GetCachedString(1277026346), StringResources.GetCachedString(1276644303)}
                ' Values must stay in the same order as the field names in strCamposGravar.
                Dim objValores() As Object = New Object() {CodeBox.Text, ReferenceBox.Text, StartDatePicker.Value, EndDatePicker.Value, NotesBox.Text}

                strResultado = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276771895), strCamposGravar, objValores, StringResources.GetCachedString(1277027010) & Numeros.ValLong(CodeBox.Text) & ")", True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                If strResultado Then

                    ' When an existing range changes, for example from 10 to 20 into 10 to 15, all
                    ' rows from 10 to 20 are deleted here first and the loop below then writes
                    ' rows 10 to 15 again. A new record, or one with an unchanged ending code,
                    ' skips the delete.
                    If strCodigoFinal.Length > 0 AndAlso Not strCodigoFinal = Trim(ReferenceBox.Text) Then AtualizaPedidos(strCodigoFinal)

                    AppSession.ProgressPopup.Show(100, "Gerando escalas", "As escalas estão sendo geradas.", True, True)

                    Dim lngTotRegistros As Long = Math.Max(1, Numeros.ValLong(ReferenceBox.Text) - Numeros.ValLong(CodeBox.Text))
                    Dim lngAtual As Long = 0

                    For x As Long = Numeros.ValLong(CodeBox.Text) To Numeros.ValLong(ReferenceBox.Text)
                        ' Writes one row per code, using the code both as the only field value and
                        ' as the row criterion; each write's result is ignored.
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276771463), New String() {StringResources.GetCachedString(1276650624)}, New Long() {x}, StringResources.GetCachedString(1277026832) & x & ")", False, False, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                        Dim intPercent As Integer = CInt((lngAtual * 100) / lngTotRegistros)
                        AppSession.ProgressPopup.Update(intPercent, String.Empty, False)

                        lngAtual += 1
                    Next

                    AppSession.ProgressPopup.Hide(True)

                End If

                Enabled = True
                ' Green after a good save; on failure the flag stays Gray for a new entry,
                ' otherwise Red.
                StatusFlag.Signal(If(strResultado, InfoFlag.Flags.Green, If(StatusFlag.IsGray, InfoFlag.Flags.Gray, InfoFlag.Flags.Red)))
            End If
        End If
    End Sub

    Private Sub AntPrimeiro_Click(sender As System.Object, e As System.EventArgs) Handles FirstButton.Click
        Moviment(TiposMov.Primeiro)
    End Sub
    Private Sub AntAnterior_Click(sender As System.Object, e As System.EventArgs) Handles PreviousButton.Click
        Moviment(TiposMov.Anterior)
    End Sub
    Private Sub AntProximo_Click(sender As System.Object, e As System.EventArgs) Handles NextButton.Click
        Moviment(TiposMov.Proximo)
    End Sub
    Private Sub AntUltimo_Click(sender As System.Object, e As System.EventArgs) Handles LastButton.Click
        Moviment(TiposMov.Ultimo)
    End Sub

    Private Sub Moviment(Movimento As TiposMov)
        ' Navigation starts from the current code. CodeBox is handed over with the direction, so
        ' when the found code lands there the TextChanged handler loads that record.
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276771895), StringResources.GetCachedString(1277027010) & Numeros.ValLong(Me.CodeBox.Text) & ")", StringResources.GetCachedString(1277026501), Me.CodeBox, Movimento, String.Empty, False, String.Empty)
    End Sub

    Private Sub Novo_Click(sender As System.Object, e As System.EventArgs) Handles NewButton.Click
        ' Clearing the code fires TextChanged, which resets the other fields when no record
        ' matches. The Gray signal comes afterwards, so it is the state left showing.
        Me.CodeBox.Text = String.Empty
        Forms.Foco(Me.CodeBox, True, True)
        Me.StatusFlag.Signal(InfoFlag.Flags.Gray)
    End Sub

    Private Sub PesquisaRapida_Click(sender As System.Object, e As System.EventArgs) Handles QuickSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646485), Me.CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub FrmAgrupamento_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        ' The same registration call runs on load and on close.
        AppHost.AppSession.MainWindow().RegisterScreen(Me.Text, Me.Name, False)
        Me.Initialize(False)
    End Sub

    Private Sub FrmAgrupamento_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().RegisterScreen(Me.Text, Me.Name, False)
        ' The form disposes itself once closed, so the instance cannot be shown again.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Set by Initialize, so later calls do nothing unless Reset is passed.
    ''' </summary>
    Dim Initialized As Boolean

    Public Sub Initialize(Optional Reset As Boolean = False)
        If Not Reset AndAlso Initialized Then Exit Sub
        '-Inicio de configurações para este formulario particular:
        StatusFlag.Start(New System.Windows.Forms.Control() {CodeBox})

        ' Only CodeBox is linked to the quick search button; ReferenceBox gets the same data type
        ' with no button.
        CodeBox.Configura(TiposDados.Codigo, QuickSearchButton, Nothing, 0, False)
        ReferenceBox.Configura(TiposDados.Codigo, Nothing, Nothing, 0, False)

        '-Block de desabilitar flag
        Novo_Click(Nothing, Nothing)

        Initialized = True
    End Sub

    Private Sub TXNome_TextChanged(sender As Object, e As System.EventArgs) Handles CodeBox.TextChanged
        Dim Rst As NORRARA.Dados.Recordset = Nothing

        ' While LockButton is checked, typing a code does not reload the fields or change the
        ' flag.
        If Not LockButton.Checked Then
            ' The flag is disabled during the lookup and enabled again once the fields are filled.
            StatusFlag.Disabled = True

            ' A row count above zero means the record exists; only the current row's values are
            ' copied into the controls.
            If AppSession.GetDatabase().TBExecutaSql("SELECT * FROM " & StringResources.GetCachedString(1276771895) & " WHERE " & StringResources.GetCachedString(1277027010) & Numeros.ValLong(CodeBox.Text) & ")", Rst, String.Empty, True, String.Empty, False) > 0 Then
                ReferenceBox.Text = CStr(Rst.Value(StringResources.GetCachedString(1277027058)))
                StartDatePicker.Value = Rst.ValueDate(StringResources.GetCachedString(1277026517))
                EndDatePicker.Value = Rst.ValueDate(StringResources.GetCachedString(1277026346))
                NotesBox.Text = CStr(Rst.Value(StringResources.GetCachedString(1276644303)))
                StatusFlag.Signal(InfoFlag.Flags.Green)
            Else
                ReferenceBox.Text = String.Empty
                ' With no record, both dates fall back to today and the flag turns Red, marking
                ' the code as unused.
                StartDatePicker.Value = Today
                EndDatePicker.Value = Today
                NotesBox.Text = String.Empty
                StatusFlag.Signal(InfoFlag.Flags.Red)
            End If
            Rst = Nothing
            StatusFlag.Disabled = False
        End If
    End Sub
End Class
