''' <summary>
''' A Windows form for keeping the records of one table keyed by a positive numeric code, each with
''' a description, notes, a category and a status. Any change to CodeTextBox makes its TextChanged
''' handler look the code up and fill the other fields, or clear them. The navigation buttons pass
''' CodeTextBox to the database object, and the new-code button writes into it directly, so each of
''' them loads records through that handler. Picking a category can force and lock the status
''' choice. StatusFlag shows OK for a found record, gray for a freshly assigned code and error for a
''' code not found. Initialize does the setup once, guarded by formInitialized, and Load calls it.
''' </summary>
Public NotInheritable Class CategoryLookupForm

#Region " Variáveis Globais do Módulo "

    ''' <summary>
    ''' Initialize sets this only after a full setup, so later calls do nothing unless they pass
    ''' force = True.
    ''' </summary>
    Private formInitialized As Boolean 'in/out Flag de Inicialização do Formulário

#End Region 'Variáveis Globais do Módulo

#Region " Procedimentos dos Controles de Tela "

    Private Sub CategoryCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CategoryCombo.SelectedIndexChanged
        ' Initialize disables the combo while it fills the list, so this lookup does not run
        ' against a half-built list.
        If CategoryCombo.Enabled Then
            ' The key is the numeric value of the combo text, so text that starts with "3" gives
            ' key 3 and text with no leading digits gives key 0.
            Dim PontoAG As Double = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276966801), StringResources.GetCachedString(1276698142), StringResources.GetCachedString(1276644309) + CType(Val(CategoryCombo.Text), String), False))
            ' A value of 2 or 1 selects that status index and locks the combo. Any other value
            ' returns the status to the first item and unlocks it.
            If PontoAG = 2 Then
                StatusCombo.SelectedIndex = 2
                StatusCombo.Enabled = False
            ElseIf PontoAG = 1 Then
                StatusCombo.SelectedIndex = 1
                StatusCombo.Enabled = False
            Else
                StatusCombo.SelectedIndex = 0
                StatusCombo.Enabled = True
            End If
        End If
    End Sub 'CategoryCombo_SelectedIndexChanged - Trata o Item Selecionado na Categoria

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' Asks for confirmation in delete mode, and nothing happens unless the check returns True.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643678), StringResources.GetCachedString(1276644140), DialogMode.eConfirmaExclusao, True, String.Empty, False) Then
            ' The form stays disabled during the database call, so no second click can start while
            ' it runs.
            Me.Enabled = False
            Dim deleted As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) + CType(Val(CodeTextBox.Text), String), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            Me.Enabled = True
            ' The flag follows the delete result. Otherwise it stays gray for an unsaved new code
            ' and shows OK for any other code.
            StatusFlag.Signal(If(deleted, _
                          NORRARA.Visual.InfoFlag.Flags.eFlagError, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.eFlagGray, NORRARA.Visual.InfoFlag.Flags.eFlagOK)))
        End If
    End Sub 'DeleteButton_Click - Excluir o Registro

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643678), StringResources.GetCachedString(1276644140), DialogMode.eConfirmaGravacao, True, String.Empty, False) Then
            ' Code and description must both be filled before the code value is checked.
            If FormStateHelpers.ValidateRequiredFields({StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}, {CodeTextBox, DescriptionTextBox}, True) Then
                ' Val gives 0 for "0", for blank text or for text with no leading digits. Any such
                ' code, and any negative one, is refused and focus returns to the code box.
                If Val(CodeTextBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)
                    Exit Sub
                End If
                Me.Enabled = False
                ' A gray flag means the code came from NewButton. If a record with that code
                ' exists by now, a fresh free code is fetched instead. LockButton is checked
                ' around that call so TextChanged does not reload, which keeps the description and
                ' notes the user typed.
                If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) + CType(Val(CodeTextBox.Text), String), True, StringResources.GetCachedString(1276682617)) Then
                    LockButton.Checked = True
                    NewButton_Click(NewButton, New EventArgs)
                    LockButton.Checked = False
                End If
                ' The column list and value list are matched by position: code, description,
                ' notes, category number, status number. Both lists must be changed together.
                Dim saved As Boolean = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276698272), {StringResources.GetCachedString(1276644844), _
                              StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276698142), StringResources.GetCachedString(1276963359)}, {Val(CodeTextBox.Text), DescriptionTextBox.Text, NotesTextBox.Text, _
                              Val(CategoryCombo.Text), Val(StatusCombo.Text)}, StringResources.GetCachedString(1276644309) + CType(Val(CodeTextBox.Text), String), _
                              True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                ' Re-enabled only after the write returns, so the form stays blocked for the whole
                ' save.
                Me.Enabled = True
                ' A failed save leaves a gray flag gray and turns any other flag to error.
                StatusFlag.Signal(If(saved, _
                              NORRARA.Visual.InfoFlag.Flags.eFlagOK, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.eFlagGray, NORRARA.Visual.InfoFlag.Flags.eFlagError)))
            End If
        End If
    End Sub 'SaveButton_Click - Grava o Registro

    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.eMovPrimeiro)
    End Sub 'FirstButton_Click - Registro Primeiro

    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.eMovAnterior)
    End Sub 'PreviousButton_Click - Registro Anterior

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.eMovProximo)
    End Sub 'NextButton_Click - Registro Próximo

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.eMovUltimo)
    End Sub 'LastButton_Click - Registro Último

    ''' <summary>
    ''' All four navigation buttons share this method. They pass the current code as the starting
    ''' row and CodeTextBox as the target, with the direction as the only thing that differs.
    ''' </summary>
    Private Sub MoveRecord(ByVal direction As NORRARA.Dados.TiposMov)
        Call AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) + CType(Val(CodeTextBox.Text), String), StringResources.GetCachedString(1276644844), CodeTextBox, direction, String.Empty, False, String.Empty)
    End Sub 'MoveRecord - Procedimento menor para substituir o comando Mover do VB6

    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Setting Text fires CodeTextBox_TextChanged, which signals OK or error. The gray signal
        ' below must therefore come after this line, or the handler's flag would replace it.
        CodeTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)
        StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.eFlagGray)
    End Sub 'NewButton_Click - Procura Primeiro Código Livre para Novo Registro

    Private Sub QuickSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643678), CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub 'QuickSearchButton_Click - Cria uma Pesquisa Rápida para a Tabela

    Private Sub CategoryLookupForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        ' Registers the window title and name with the main window's entry list. FormClosed makes
        ' the same call.
        AppHost.AppSession.MainWindow().UpdateEntry(Me.Text, Me.Name, False)
        Initialize()
    End Sub 'CategoryLookupForm_Load - Carrega o Formulário na Memória

    Private Sub CategoryLookupForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().UpdateEntry(Me.Text, Me.Name, False)
        ' The form is disposed on close, so every later opening needs a new instance.
        Me.Dispose()
    End Sub 'CategoryLookupForm_FormClosed - Descarrega/Finaliza/Libera/Libera/Destroy o Formulário

#End Region 'Procedimentos dos Controles de Tela

#Region " Procedimentos do Módulo "

    ''' <summary>
    ''' Pass force = True to run the whole setup again even after the first run. That run also
    ''' resets the status list and picks a new free code.
    ''' </summary>
    Public Sub Initialize(Optional ByVal force As Boolean = False)
        If force OrElse Not formInitialized Then
            StatusFlag.Start(CodeTextBox)
            StatusCombo.Items.Clear()
            ' These three items give indexes 0, 1 and 2. The category handler relies on them when
            ' it forces index 1 or 2.
            StatusCombo.Items.Add(StringResources.GetCachedString(1276644933))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276516328))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276516351))
            StatusCombo.SelectedIndex = 0
            CategoryCombo.Enabled = False
            ' The list is filled while the combo is disabled so its handler skips any lookup
            ' during the fill.
            NORRARA.Visual.Forms.MontaListaColecao(CategoryCombo, BillingCalculator.LoadSelectionList(False), False, StringResources.GetCachedString(1276644933))
            CategoryCombo.Enabled = True
            CategoryCombo.SelectedIndex = 0
            ' The handler is called directly so the first category's status rule is applied now
            ' that the combo is enabled.
            CategoryCombo_SelectedIndexChanged(CategoryCombo, New EventArgs)
            ' CodeTextBox is configured before NewButton_Click assigns it its first code.
            CodeTextBox.Configura(NORRARA.Visual.TiposDados.eOracleNro, QuickSearchButton, Nothing, 0, False)
            ' The handler ignores sender and e, so passing Nothing is fine here.
            NewButton_Click(Nothing, Nothing)
            formInitialized = True
        End If
    End Sub 'Initialize - Inicializa as Variáveis Globais do Módulo

    Private Sub CodeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeTextBox.TextChanged
        Dim by As NORRARA.Dados.Recordset = Nothing
        ' While LockButton is checked, code changes leave the other fields untouched.
        ' SaveButton_Click relies on this.
        If Not LockButton.Checked Then
            ' The flag stays disabled while the fields are rewritten and is enabled again at the
            ' end, whether or not the code was found.
            StatusFlag.Disabled = True
            ' The query text ends with the numeric code, so "12abc" looks up 12. A result above 0
            ' means a row was found.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276516300) + CType(Val(CodeTextBox.Text), String), by, String.Empty, True, String.Empty, False) > 0 Then
                DescriptionTextBox.Text = CType(by.Value(StringResources.GetCachedString(1276650351)), String)
                NotesTextBox.Text = CType(by.Value(StringResources.GetCachedString(1276644303)), String)
                ' The stored category is matched by its numeric text, and the handler then applies
                ' that category's status lock.
                CategoryCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(CategoryCombo, CType(Val(CType(by.Value(StringResources.GetCachedString(1276698142)), String)), String), True, True)
                CategoryCombo_SelectedIndexChanged(CategoryCombo, New EventArgs)
                ' The status is restored after the category handler runs, so the stored value
                ' replaces the index the handler may have forced.
                StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, CType(Val(CType(by.Value(StringResources.GetCachedString(1276963359)), String)), String), True, True)
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.eFlagOK)
            Else
                ' When no row matches, the fields are cleared and the first category is selected
                ' again, with its status rule applied.
                DescriptionTextBox.Text = String.Empty : NotesTextBox.Text = String.Empty
                CategoryCombo.SelectedIndex = 0 : CategoryCombo_SelectedIndexChanged(CategoryCombo, New EventArgs)
                StatusCombo.SelectedIndex = 0
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.eFlagError)
            End If
            by = Nothing
            StatusFlag.Disabled = False
        End If
    End Sub 'CodeTextBox_TextChanged - Carrega o Registro do Código Digitado

#End Region 'Procedimentos do Módulo

End Class
