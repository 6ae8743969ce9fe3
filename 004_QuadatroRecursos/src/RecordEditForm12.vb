' A form for editing rows of the rdm_secao table, keyed by codsecaordm, with CodeBox holding the
' key. Whenever CodeBox changes, CodeBox_TextChanged reads the matching row into the description
' and notes boxes. It also sets StatusFlag to Normal when the row is found and to Danger when it
' is not. The save, delete, new-code and navigation handlers all work from Val(CodeBox.Text).
' LockButton.Checked turns off that reload, so a key can be changed without clearing the fields
' the user typed.
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Visual

Public NotInheritable Class RecordEditForm12

    ''' <summary>
    ''' Checks delete access first. A successful delete shows Danger, the same flag
    ''' CodeBox_TextChanged shows for a missing row. A failed delete leaves the flag Disabled if it
    ''' was gray, and Normal otherwise.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' Controle de Exclusivo Off
        If Not AccessControl.CheckAccess("Departamento", "rdm_secao", DialogMode.Exclusao, True, String.Empty, False) Then Exit Sub

        ' Excluir
        Me.Enabled = False
        ' The form stays disabled during the call, so the user cannot edit or click while the
        ' confirmation prompt and the delete are running.
        Dim deleted As Boolean = AppSession.GetDatabase().TBApagaRegistro("rdm_secao", "codsecaordm=" & Val(CodeBox.Text), True, True, False, "Tem certeza que deseja excluir essa Seção RDM?", String.Empty, String.Empty)
        Me.Enabled = True

        ' Mostra situação do Flag na tela
        StatusFlag.Signal(If(deleted, InfoFlag.Flags.Danger, If(StatusFlag.IsGray, InfoFlag.Flags.Disabled, InfoFlag.Flags.Normal)))
    End Sub

    ''' <summary>
    ''' Checks save access and validates the input, then writes the row. A successful save shows
    ''' Normal. A failed save shows Disabled if the flag was gray, and Danger otherwise.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Controle de Exclusivo Off
        If Not AccessControl.CheckAccess("Departamento", "rdm_secao", DialogMode.Gravacao, True, String.Empty, False) Then Exit Sub

        ' Validar
        Dim requiredFields As Object = New System.Windows.Forms.TextBox() {CodeBox, DescriptionBox}
        ' The messages match the controls by position: the first message goes with CodeBox and the
        ' second with DescriptionBox.
        If Not FormStateHelpers.ValidateRequiredFields(New String() {"Informe o Código!", "Informe a Descrição!"}, requiredFields, True) Then Exit Sub

        ' Val reads only leading digits, so an empty or non-numeric code such as "abc" gives 0 and
        ' is rejected here, as is "-3".
        If Val(CodeBox.Text) <= 0 Then
            NORRARA.Geral.MsgBox("Código igual a Zero é inválido!", MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(CodeBox, True, True)
            Exit Sub
        End If

        ' Gravar
        Me.Enabled = False

        ' Inserir branco
        If StatusFlag.IsGray AndAlso AppSession.GetDatabase().TBRegistroExiste("rdm_secao", "codsecaordm=" & Val(CodeBox.Text), True, "codsecaordm") Then
            ' This runs when the flag is gray and the typed code already exists. With the lock on,
            ' NewButton_Click puts a fresh code into CodeBox without reloading or clearing the
            ' description and notes. The new entry is therefore saved under the fresh code and
            ' does not overwrite the existing row.
            LockButton.Checked = True
            NewButton_Click(NewButton, New System.EventArgs())
            LockButton.Checked = False
        End If

        ' The key in the where clause is read again after the branch above, so the row is written
        ' under any code that branch replaced.
        Dim saved As Boolean = AppSession.GetDatabase().TBGravaRegistro("rdm_secao", New String() {"codsecaordm", "descricao", "obs"}, New Object() {Val(CodeBox.Text), DescriptionBox.Text, NotesBox.Text}, "codsecaordm=" & Val(CodeBox.Text), True, True, "Departamento", "SECRDM", True, False, False, String.Empty, String.Empty)
        Me.Enabled = True

        ' Mostra situação do Flag na tela
        StatusFlag.Signal(If(saved, InfoFlag.Flags.Normal, If(StatusFlag.IsGray, InfoFlag.Flags.Disabled, InfoFlag.Flags.Danger)))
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
    ''' CodeBox itself is passed to the move call, so any key the call writes there reloads the
    ''' fields through CodeBox_TextChanged.
    ''' </summary>
    Private Sub Navigate(ByVal direction As TiposMov)
        ' Procura
        AppSession.GetDatabase().TBMovimenta("rdm_secao", "codsecaordm=" & Val(CodeBox.Text), "codsecaordm", CodeBox, direction, String.Empty, False, String.Empty)
    End Sub

    ''' <summary>
    ''' Also called by Initialize and by the save path. Signals Disabled, which marks a code that
    ''' has not been saved yet.
    ''' </summary>
    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Criar novo Código
        CodeBox.Text = AppSession.GetDatabase().TBNovoCodigo("rdm_secao", "codsecaordm", String.Empty, False, True, False, String.Empty, String.Empty)

        ' Foco no Código
        NORRARA.Visual.Forms.Foco(CodeBox, True, True)

        ' Mostra situação do Flag na tela
        StatusFlag.Signal(InfoFlag.Flags.Disabled)
    End Sub

    Private Sub QuickSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        ' Pesquisa
        FormStateHelpers.ShowLookupDialog("Departamento", CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Codigo, String.Empty)
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Icone
        Me.Icon = ResourceLoader.LoadIcon("so.ico", 0)

        ' The same call with the same arguments is made again when the form closes.
        AppHost.AppSession.MainWindow().UpdateOpenWindows(Text, Me.Name, False)

        Initialize(False)
    End Sub

    ''' <summary>
    ''' Disposes the form once it has closed.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().UpdateOpenWindows(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Load calls this with False, so the setup runs only once unless a caller passes True. The
    ''' setup ends by creating a new code.
    ''' </summary>
    Public Overloads Sub Initialize(Optional ByVal reinitialize As Boolean = False)
        If Not initialized OrElse reinitialize Then
            ' Ativa a Gestão de Flag
            StatusFlag.Start(New System.Windows.Forms.Control() {CodeBox})

            ' Ajusta os campos
            CodeBox.Configura(TiposDados.Inteiro, QuickSearchButton, Nothing, 0, False)

            ' Foco no primeiro campo
            NewButton_Click(Nothing, Nothing)

            initialized = True
        End If
    End Sub

    ''' <summary>
    ''' With LockButton unchecked, every change to CodeBox runs a query, so a change on each
    ''' keystroke reads the row again.
    ''' </summary>
    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged
        Dim record As NORRARA.Dados.Recordset = Nothing

        If Not LockButton.Checked Then
            ' Bloqueia disparos de evento
            StatusFlag.Disabled = True
            ' Le registro
            If AppSession.GetDatabase().TBExecutaSql("SELECT * FROM rdm_secao WHERE codsecaordm=" & Val(CodeBox.Text), record, String.Empty, True, String.Empty, False) > 0 Then
                ' Preenche os campos
                DescriptionBox.Text = CStr(record.Value("descricao"))
                NotesBox.Text = CStr(record.Value("obs"))
                ' Mensagem
                StatusFlag.Signal(InfoFlag.Flags.Normal)
            Else
                ' Limpa os campos
                DescriptionBox.Text = String.Empty
                NotesBox.Text = String.Empty
                ' Mensagem
                StatusFlag.Signal(InfoFlag.Flags.Danger)
            End If

            record = Nothing
            StatusFlag.Disabled = False
        End If
    End Sub

    ''' <summary>
    ''' Set at the end of Initialize and checked at its start.
    ''' </summary>
    Private initialized As Boolean
End Class
