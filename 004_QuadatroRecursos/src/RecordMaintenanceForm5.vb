' Maintains rows of table TV_CFO, each keyed by the numeric COD_CFO and holding a description and
' notes, through one form. Any change to CodeBox's text makes CodeBox_TextChanged query that row
' and fill or clear the other boxes. The status flag then shows Verde for an existing row,
' Vermelho for a missing one and Cinza for a freshly proposed code. Save and delete act on the row
' whose key is Val of CodeBox's text. LockButton stops the text-change lookup while a save fetches
' a replacement key.
Imports System.Windows.Forms
Imports NORRARA.Visual

Public NotInheritable Class RecordMaintenanceForm5

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click

        If AccessControl.CheckAccess("NExcluir, conta exclusão de operador", "NAExcluir", DialogMode.Senha, True, String.Empty, False) Then
            Me.Enabled = False
            ' The key is Val(CodeBox.Text), so text such as "12a" targets code 12 and non-numeric
            ' text targets code 0.
            Dim apagou As Boolean = AppSession.GetDatabase.TBApagaRegistro("TV_CFO", "COD_CFO = " & Val(CodeBox.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            Me.Enabled = True
            ' A successful delete turns the flag Vermelho because the row is gone. A failed one
            ' keeps Cinza for an unsaved new code and otherwise shows Verde.
            StatusFlag.Signal(If(apagou, InfoFlag.Flags.Vermelho, If(StatusFlag.IsGray, InfoFlag.Flags.Cinza, InfoFlag.Flags.Verde)))
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        If AccessControl.CheckAccess("NExcluir, conta exclusão de operador", "NAExcluir", DialogMode.Gravar, True, String.Empty, False) Then
            Dim gravou As Boolean
            'Testa se Usuario digitou os campos minimamente obrigatórios
            If FormStateHelpers.ValidateRequiredFields(New String() {"COD_CFO", "TX_DESCR_CFO"}, New System.Windows.Forms.TextBox() {CodeBox, DescriptionBox}, True) Then
                'se código digitado é 0 mostra alerta e coloca o foco no código digitado
                If Val(CodeBox.Text) <= 0 Then
                    ' Reached when Val gives 0 or less, for example for non-numeric text or "-3".
                    ' The save stops before the form is disabled or the database is touched.
                    NORRARA.Geral.MsgBox("Código não pode ser '0'.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodeBox, True, True)
                    Exit Sub
                End If
                Me.Enabled = False
                'se flag tem status de novo registro, verifica se o código digitado já existe
                If StatusFlag.IsGray AndAlso AppSession.GetDatabase.TBRegistroExiste("TV_CFO", "COD_CFO = " & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    'como o código digitado já existe, busca uma nova chave sem recarregar o registro
                    LockButton.Checked = True
                    ' LockButton is checked around this call so that assigning the new code does
                    ' not make CodeBox_TextChanged reload or clear the description and notes the
                    ' user typed. NewButton_Click leaves the flag Cinza.
                    NewButton_Click(NewButton, New System.EventArgs)
                    LockButton.Checked = False
                End If
                ' Both the written COD_CFO value and the match filter use the key as it stands
                ' after any renumbering above.
                gravou = AppSession.GetDatabase.TBGravaRegistro("TV_CFO",
                                        New String() {"COD_CFO", "TX_DESCR_CFO", "TX_OBS_CFO"},
                                        New Object() {Val(CodeBox.Text), DescriptionBox.Text, Notes.Text},
                                        "COD_CFO = " & Val(CodeBox.Text), True, True, "TX_DESCR_CFO", "TX_OBS_CFO", True, False, False, String.Empty, String.Empty)
                Me.Enabled = True
                ' On failure, a Cinza flag stays Cinza so the code still reads as unsaved;
                ' otherwise it turns Vermelho.
                StatusFlag.Signal(If(gravou, InfoFlag.Flags.Verde, If(StatusFlag.IsGray, InfoFlag.Flags.Cinza, InfoFlag.Flags.Vermelho)))
            End If
        End If
    End Sub

    Private Sub FirstButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        Movimenta(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        Movimenta(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Movimenta(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastButton.Click
        Movimenta(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' Shared by the four navigation buttons. It passes TBMovimenta the current key filter, the key
    ''' column, CodeBox and the requested direction.
    ''' </summary>
    Private Sub Movimenta(ByVal mov As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase.TBMovimenta("TV_CFO", "COD_CFO = " & Val(CodeBox.Text), CType("COD_CFO", Object), Me.CodeBox, mov, String.Empty, False, String.Empty)
    End Sub

    'Codigo que recupera o proximo codigo disponível
    'chamado automatico ao gravar novo registro
    'chamado manual ao clicar no botão
    Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Assigning Text fires CodeBox_TextChanged at once, which fills or clears the boxes and
        ' signals Verde or Vermelho. The Cinza signal below must stay after this assignment so
        ' that gray is the final state.
        CodeBox.Text = AppSession.GetDatabase.TBNovoCodigo("TV_CFO", "COD_CFO", String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(CodeBox, True, True)
        StatusFlag.Signal(InfoFlag.Flags.Cinza)
    End Sub

    Private Sub QuickSearchButton_Click(sender As System.Object, e As System.EventArgs) Handles QuickSearchButton.Click
        FormStateHelpers.ShowLookupDialog("NExcluir, conta exclusão de operador", CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub RecordMaintenanceForm5_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon("NAIcone", 0)
        AppHost.AppSession.MainWindow().RegistraUsoPrograma(Me.Text, Me.Name, False)
        Me.Initialize(False)
    End Sub

    Private Sub RecordMaintenanceForm5_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().RegistraUsoPrograma(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Dim _init As Boolean
    Public Sub Initialize(Optional ByVal reset As Boolean = False)
        ' _init makes the setup run once per form unless reset is True. Load passes False, so a
        ' later call without reset does nothing.
        If reset OrElse Not (_init) Then
            StatusFlag.Start(New System.Windows.Forms.Control() {Me.CodeBox})
            Me.CodeBox.Configura(TiposDados.Todos, Me.QuickSearchButton, Nothing, 0, False)
            ' Proposes a new code on startup, so the form opens with the flag Cinza.
            NewButton_Click(Nothing, Nothing)
            _init = True
        End If
    End Sub

    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged
        Dim dti As NORRARA.Dados.Recordset = Nothing

        ' Skipped while LockButton is checked, leaving the boxes and the flag untouched.
        If Not (LockButton.Checked) Then
            StatusFlag.Disabled = True
            ' Any row count above zero counts as found, and the boxes are filled from the
            ' recordset returned in dti.
            If AppSession.GetDatabase.TBExecutaSql("SELECT * FROM TV_CFO WHERE COD_CFO = " & Val(CodeBox.Text), dti, String.Empty, True, String.Empty, False) > 0 Then
                DescriptionBox.Text = dti.Value("TX_DESCR_CFO")
                Notes.Text = dti.Value("TX_OBS_CFO")
                StatusFlag.Signal(InfoFlag.Flags.Verde)
            Else
                DescriptionBox.Text = String.Empty
                Notes.Text = String.Empty
                StatusFlag.Signal(InfoFlag.Flags.Vermelho)
            End If
            StatusFlag.Disabled = False
        End If
    End Sub

End Class
