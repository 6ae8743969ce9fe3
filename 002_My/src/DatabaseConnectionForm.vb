' Edits one stored record that holds a label, an optional time, a flag and two sets of database
' connection settings, and saves or deletes it through RecordRepository. Callers run Initialize
' first to fill the type and time combos, then LoadConnection, which either blanks the fields for
' a new record or copies them from the stored record and its IniConfig settings. RecordId, set by
' LoadConnection, is the key that saving, deleting and the IniConfig lookups all share. Saving
' validates the fields, packs both connection sets into IniConfig, stores the EncryptIni output in
' the record's Folder, and may then pass the record to ConfigWriter. The test button opens one
' connection from the current field values without saving anything.
Partial Public NotInheritable Class DatabaseConnectionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key of the record being edited. It stays 0 until LoadConnection sets it, and save, delete
    ''' and the ConfigWriter step then use it unchanged.
    ''' </summary>
    Private RecordId As Int32 = 0

    Private Sub DatabaseConnectionForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Icon = NORRARA.ResLib.RecIcone("eds.ico", 0)
    End Sub

    Private Sub DatabaseConnectionForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Close()
    End Sub

    Public Function LoadConnection(ByVal piCódigo As Int32, ByRef psErro As String) As Boolean
        Me.RecordId = piCódigo

        ' Propriedades
        Dim obProp As StorageTarget

        Dim liRetorno As Boolean = False

        ' Carrega as propriedades
        Dim obRN As RecordRepository = New RecordRepository(SyncEntry.ActiveDatabase)
        ' liRetorno becomes True when Load reports failure, and the rest of the method treats that
        ' case as a new record; a successful load leaves it False.
        liRetorno = Not obRN.Load(Me.RecordId, obProp, psErro)
        ' AndAlso reads obProp.Account only after a successful load. A record whose account is not
        ' Local is refused with a message and False before any field is touched.
        If (liRetorno = False) AndAlso (obProp.Account <> ActivationChoice.Local) Then
            psErro = "[Empresa " & Me.RecordId & "] é uma entidade de terceiros e não pode ser alterada!"
            Return False
        End If


        ' The title shows the key only for an existing record, e.g. "Empresa [12]" for RecordId
        ' 12.
        If (liRetorno = True) Then
            Me.Text = "Empresa"
        Else
            Me.Text = "Empresa [" & Me.RecordId & "]"
        End If

        ' Os botões de exclusão e teste não aparecem em 'Novo'
        Me.DeleteButton.Visible = Not liRetorno
        Me.TestButton.Visible = Not liRetorno

        ' Monta o form para Novo
        If (liRetorno = True) Then
            ' Every field is reset to empty, unchecked or the first combo item, and
            ' ShowPasswordCheck is the one box that starts checked. The index 0 settings need the
            ' items Initialize adds, because an empty combo rejects index 0 with an exception.
            Me.AliasEnabledCheck.Checked = False
            Me.LabelTextBox.Text = String.Empty
            Me.ServerTextBox.Text = String.Empty
            Me.AliasTextBox.Text = String.Empty
            Me.PasswordTextBox.Text = String.Empty
            Me.TimeCombo.SelectedIndex = 0
            Me.ServerCheckBox.Checked = False
            Me.TypeCombo.SelectedIndex = 0
            ' Banco de dados
            Me.AliasDatabaseBox.Text = String.Empty
            Me.AliasTextBox.Text = String.Empty
            Me.PasswordTextBox.Text = String.Empty
            Me.CharSetTextBox.Text = String.Empty
            Me.ServerTextBox.Text = String.Empty
            Me.CaseSensitiveCheck.Checked = False
            Me.UseDefaultCheck.Checked = False
            Me.ExtraTextBox.Text = String.Empty
            Me.AliasTypeCombo.SelectedIndex = 0
            Me.DatabaseBox.Text = String.Empty
            Me.AliasUserBoxPrimary.Text = String.Empty
            Me.AliasPasswordBox.Text = String.Empty
            Me.AliasCharSetBox.Text = String.Empty
            Me.AliasServerBox.Text = String.Empty
            Me.AliasCaseSensitiveCheck.Checked = False
            Me.ShowPasswordCheck.Checked = True
            Me.AliasOptionCheck.Checked = False
        Else
            ' Settings for an existing record are read back through IniConfig, keyed by the same
            ' RecordId; this one object supplies the record and both connection sets below.
            Dim obEmp As IniConfig = New IniConfig(SyncEntry.ActiveDatabase, Me.RecordId, psErro)

            ' Propriedades do registro
            Me.AliasEnabledCheck.Checked = obEmp.GetRecord().Enabled

            Me.LabelTextBox.Text = obEmp.GetRecord().Label

            If (obEmp.GetRecord().HasCredentials()) Then
                ' The stored time text is looked up among the times Initialize lists; a record
                ' without credentials gets the blank first entry.
                Me.TimeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.TimeCombo, obEmp.GetRecord().JsonCredentials, False, False, -1)
            Else
                Me.TimeCombo.SelectedIndex = 0
            End If

            Me.ServerCheckBox.Checked = obEmp.GetRecord().IsSet

            ' Banco de dados principal
            Dim obDB As NORRARA.Dados.InfoDB = obEmp.GetDbInfo()

            ' The type is found by its numeric value as text, the same number Initialize puts
            ' before each type name, so a type of value 2 is looked up as "2". Setting the index
            ' raises TypeCombo_SelectedIndexChanged, which shows or hides the server field to suit
            ' the loaded type.
            Me.TypeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.TypeCombo, CInt(obDB.Tipo).ToString(), True, True, -1)
            ' Recupera o conteúdo das informações de banco de dados	
            Me.AliasDatabaseBox.Text = obDB.BaseDados
            Me.AliasTextBox.Text = obDB.Usuario
            Me.PasswordTextBox.Text = obDB.Senha
            Me.CharSetTextBox.Text = obDB.CharSet
            Me.ServerTextBox.Text = obDB.Servidor
            Me.CaseSensitiveCheck.Checked = obDB.CaseSensitive
            obDB = Nothing

            Me.UseDefaultCheck.Checked = obEmp.IsEnabledPrimary()
            Me.ExtraTextBox.Text = obEmp.GetPrimaryText()

            ' Recupera o conteúdo das informações do banco de dados secundário
            obDB = obEmp.GetSecondaryDbInfo()

            ' Same lookup and visibility effect as the primary type, applied to the secondary
            ' fields.
            Me.AliasTypeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.AliasTypeCombo, CInt(obDB.Tipo).ToString(), True, True, -1)
            Me.DatabaseBox.Text = obDB.BaseDados
            Me.AliasUserBoxPrimary.Text = obDB.Usuario
            Me.AliasPasswordBox.Text = obDB.Senha
            Me.AliasCharSetBox.Text = obDB.CharSet
            Me.AliasServerBox.Text = obDB.Servidor
            Me.AliasCaseSensitiveCheck.Checked = obDB.CaseSensitive
            obDB = Nothing

            Me.ShowPasswordCheck.Checked = obEmp.IsEnabledSecondary()

            Me.AliasOptionCheck.Checked = obEmp.IsOptionSecondary()

            obEmp = Nothing

        End If

        ' The new and the loaded paths both end here with True; only the third-party check above
        ' returns False.
        Return True
    End Function

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        ' Clearing the result keeps the dialog open when validation or saving fails; OK is set
        ' only once the record is stored.
        DialogResult = DialogResult.None

        ' Confirma os dados
        If Not (Me.ValidateAndSave) Then Exit Sub

        Dim obRNEmp As New ConfigWriter
        Dim lsCodigos As String = String.Empty

        ' lsCodigos is filled through ConfigWriter for this record, and is cleared again below
        ' before the mapping step uses it.
        obRNEmp.Ler_parms(Me.RecordId, lsCodigos, String.Empty)

        ' The extra ConfigWriter save runs only for an enabled record with a real time picked,
        ' since index 0 is the blank entry.
        If (Me.AliasEnabledCheck.Checked = True) AndAlso (Me.TimeCombo.SelectedIndex > 0) Then
            lsCodigos = String.Empty
            Dim lsErro As String = String.Empty

            ' Obtém o código
            Dim obEmp As New IniConfig(SyncEntry.ActiveDatabase, Me.RecordId, lsCodigos)
            ' A mapping failure is reported, but the dialog still closes with OK because
            ' ValidateAndSave has already stored the record.
            If Not obRNEmp.Salvar(obEmp.GetRecord(), lsCodigos, lsErro, True) Then
                NORRARA.Geral.ExibeErros("Não é possível mapear [" & lsCodigos & "]: " & lsErro)
            End If
        End If

        obRNEmp = Nothing

        DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteButton.Click

        DialogResult = DialogResult.None

        ' Deseja realmente excluir?
        If (NORRARA.Geral.MsgBox_Pergunta("Deseja realmente excluir?", MsgBoxStyle.DefaultButton2, String.Empty)) Then
            Dim obRN As RecordRepository = New RecordRepository(SyncEntry.ActiveDatabase)
            Dim lsErro As String = String.Empty

            ' Exclui o item
            If Not obRN.DeleteRecord(Me.RecordId, lsErro) Then
                ' Avisa que deu erro
                NORRARA.Geral.ExibeErros(lsErro)
            End If

            ' Once the delete is confirmed, the dialog closes with OK even when the repository
            ' reported an error; that error has already been shown.
            DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub TestButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TestButton.Click
        Dim popMenu As NORRARA.Visual.PopUpMenu = New NORRARA.Visual.PopUpMenu
        Dim sKey As String

        popMenu.Title = "Teste de conexão do banco de dados"
        ' Only these two menu keys are checked below, so any other key returned by the menu does
        ' nothing.
        popMenu.AddMenu("Enlace", "VaiTestarDBL", False, False, True, True)
        popMenu.AddMenu("Quaravel", "VaiTestarDBI", False, False, True, True)

        sKey = popMenu.ShowPopupMenu(CType(Me.TestButton, Control))

        If (sKey = "VaiTestarDBL") Then
            ' Verifica apenas a conexão com o banco principal
            Dim tobDB As New NORRARA.Dados.InfoDB

            ' Val reads the leading number of the combo text, e.g. "3 - Name" yields 3, which is
            ' the type value Initialize put before the name.
            tobDB.Tipo = Val(Me.TypeCombo.Text)
            tobDB.BaseDados = Me.AliasDatabaseBox.Text
            tobDB.Usuario = Me.AliasTextBox.Text
            tobDB.Senha = Me.PasswordTextBox.Text
            tobDB.CharSet = Me.CharSetTextBox.Text
            tobDB.Servidor = Me.ServerTextBox.Text
            tobDB.CaseSensitive = Me.CaseSensitiveCheck.Checked

            Dim dbTrabalho As NORRARA.Dados.BaseDados
            Dim erro As String = String.Empty

            ' The third argument is the same check box that SetEnabledPrimary saves, so the test
            ' uses the setting that would be stored.
            dbTrabalho = tobDB.AbrirConexao( _
                            30, _
                            erro, _
                            Me.UseDefaultCheck.Checked, _
                            False _
                            )

            ' Success needs a non-Nothing, connected result, and that connection is closed at
            ' once; otherwise the error text from AbrirConexao is shown.
            If Not (dbTrabalho Is Nothing) AndAlso dbTrabalho.DBConectado Then
                dbTrabalho.DBFechar()
                dbTrabalho = Nothing

                NORRARA.Geral.MsgBox("Parâmetros de conexão OK!", MsgBoxStyle.Information, String.Empty)
            Else
                NORRARA.Geral.ExibeErros(erro)
            End If
        ElseIf (sKey = "VaiTestarDBI") Then
            ' Verifica apenas a conexão com o banco secundário
            Dim tobDB As New NORRARA.Dados.InfoDB

            ' Same test for the secondary set, reading the alias fields and the flag that
            ' SetEnabledSecondary saves.
            tobDB.Tipo = Val(Me.AliasTypeCombo.Text)
            tobDB.BaseDados = Me.DatabaseBox.Text
            tobDB.Usuario = Me.AliasUserBoxPrimary.Text
            tobDB.Senha = Me.AliasPasswordBox.Text
            tobDB.CharSet = Me.AliasCharSetBox.Text
            tobDB.Servidor = Me.AliasServerBox.Text
            tobDB.CaseSensitive = Me.AliasCaseSensitiveCheck.Checked

            Dim dbTrabalho As NORRARA.Dados.BaseDados
            Dim erro As String = String.Empty

            dbTrabalho = tobDB.AbrirConexao( _
                            30, _
                            erro, _
                            Me.ShowPasswordCheck.Checked, _
                            False _
                            )

            If Not (dbTrabalho Is Nothing) AndAlso dbTrabalho.DBConectado Then
                dbTrabalho.DBFechar()
                dbTrabalho = Nothing

                NORRARA.Geral.MsgBox("Parâmetros de conexão OK!", MsgBoxStyle.Information, String.Empty)
            Else
                NORRARA.Geral.ExibeErros(erro)
            End If
        End If

    End Sub

    Private Sub TypeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TypeCombo.SelectedIndexChanged
        ' Initialize disables the combo while it refills the items, so this guard keeps the
        ' handler idle until the list is complete.
        If (Me.TypeCombo.Enabled) Then
            Select Case (CType(Val(Me.TypeCombo.Text), NORRARA.Dados.TiposDB))
                ' Only the MySql type shows the server field, and that visibility also decides
                ' whether ValidateAndSave requires a server value.
                Case NORRARA.Dados.TiposDB.MySql
                    Me.ServerLabel.Visible = True
                    Me.ServerTextBox.Visible = True
                Case Else
                    Me.ServerLabel.Visible = False
                    Me.ServerTextBox.Visible = False
            End Select
        End If
    End Sub

    Public Sub Initialize(Optional ByVal piForçarReinicialização As Boolean = True)
        ' The Static local keeps its value between calls on this form. It matters only when the
        ' caller passes False, because the default True always rebuilds.
        Static iliJaInicializado As Boolean

        If (piForçarReinicialização = True) OrElse (iliJaInicializado = False) Then

            ' Inicializa controles

            ' Tipos de banco de dados
            Me.TypeCombo.Enabled = False
            Me.AliasTypeCombo.Enabled = False

            Me.TypeCombo.Items.Clear()
            Me.AliasTypeCombo.Items.Clear()

            Dim lsTexto As String
            ' Both type combos get the same items in the form "value - name"; Val and the load
            ' lookups rely on this form to recover the value.
            For Each tip As NORRARA.Dados.TiposDB In NORRARA.Geral.Enumerar(GetType(NORRARA.Dados.TiposDB))
                lsTexto = CStr(tip) & " - " & tip.ToString
                Me.TypeCombo.Items.Add(lsTexto)
                Me.AliasTypeCombo.Items.Add(lsTexto)
            Next

            ' The combos are enabled before index 0 is selected so the change handlers set the
            ' server field visibility for the first type.
            Me.TypeCombo.Enabled = True
            Me.AliasTypeCombo.Enabled = True
            Me.TypeCombo.SelectedIndex = 0
            Me.AliasTypeCombo.SelectedIndex = 0


            ' Horários
            Me.TimeCombo.Items.Clear()
            Me.TimeCombo.Items.Add("")

            ' The time list is a blank entry followed by 96 quarter-hour slots: index 1 is
            ' "00:00", index 5 is "01:00" and the last, index 96, is "23:45".
            For sHora As Int32 = 0 To 23 Step 1
                For sMinu As Int32 = 0 To 59 Step 15
                    Me.TimeCombo.Items.Add(sHora.ToString("00") & ":" & sMinu.ToString("00"))

                Next
            Next

            Me.TimeCombo.SelectedIndex = 0

            Me.LabelTextBox.Configura(NORRARA.Visual.TiposDados.Caracter, Nothing, Nothing, 0, False)
            Me.LabelTextBox.MaxLength = 50

            ' Indica se o envio de e-mails está disponível
            Dim obConfig As New SettingsRepository(SyncEntry.ActiveDatabase)
            ' When mail sending is not enabled or its SMTP access is not OK, ServerCheckBox is
            ' drawn struck out as a cue; it stays usable and its value is still saved.
            Dim loMail As SmtpSettings = obConfig.LoadMailConfig()
            If loMail.IsEnabled AndAlso loMail.Access.SmtpOk() Then
                Me.ServerCheckBox.Font = New Font(Me.ServerCheckBox.Font, FontStyle.Regular)
            Else
                Me.ServerCheckBox.Font = New Font(Me.ServerCheckBox.Font, FontStyle.Strikeout)
            End If
            loMail = Nothing

            ' Avisa que já inicializou o módulo
            iliJaInicializado = True
        End If

    End Sub

    Private Function ValidateAndSave() As Boolean
        ' Confere os dados
        If (Me.AliasEnabledCheck.CheckState = CheckState.Checked) Then
            If (Trim(Me.LabelTextBox.Text) = String.Empty) Then
                MsgBox("Informe o [e-mail para envio de documentos fiscais]!", MsgBoxStyle.Exclamation)
                Me.LabelTextBox.Focus()
                Return False
            End If

            ' The server fields are required only while visible, and the type combo handlers make
            ' them visible just for MySql.
            If (Me.ServerTextBox.Visible = True) Then
                If (Trim(Me.ServerTextBox.Text) = String.Empty) Then
                    MsgBox("Informe o [CPF/CNPJ da pessoa]!", MsgBoxStyle.Exclamation)
                    Me.ServerTextBox.Focus()
                    Return False
                End If
            End If

            If (Trim(Me.AliasTextBox.Text) = String.Empty) Then
                MsgBox("Informe o [nome da pessoa]!", MsgBoxStyle.Exclamation)
                Me.AliasTextBox.Focus()
                Return False
            End If

            If (Me.AliasServerBox.Visible = True) Then
                If (Trim(Me.AliasServerBox.Text) = String.Empty) Then
                    MsgBox("Informe o [servidor de banco de dados]!", MsgBoxStyle.Exclamation)
                    Me.AliasServerBox.Focus()
                    Return False
                End If
            End If

            If (Trim(Me.AliasUserBoxPrimary.Text) = String.Empty) Then
                MsgBox("Informe o [Código da Organização]!", MsgBoxStyle.Exclamation)
                Me.AliasUserBoxPrimary.Focus()
                Return False
            End If

        End If

        ' The record is rebuilt from the form rather than loaded, so every stored value comes from
        ' the controls.
        Dim obEmp As New StorageTarget

        ' Código do registro
        obEmp.Number = Me.RecordId

        obEmp.Enabled = (Me.AliasEnabledCheck.CheckState = CheckState.Checked)
        ' Slashes in the label become dashes, e.g. "a/b" is saved as "a-b".
        obEmp.Label = Me.LabelTextBox.Text.Replace("/"c, "-"c)
        ' Saving as Local keeps the record editable by LoadConnection, which refuses any other
        ' account.
        obEmp.Account = ActivationChoice.Local

        ' Index 0 is the blank time and is stored as an empty string rather than a time.
        obEmp.JsonCredentials = If(Me.TimeCombo.SelectedIndex > 0, Me.TimeCombo.Text, String.Empty)

        obEmp.IsSet = Me.ServerCheckBox.Checked

        obEmp.Folder = String.Empty

        'Instancia a classe de negócios
        Dim lsErro As String = String.Empty
        Dim obRN As New IniConfig(obEmp, lsErro)
        ' An IniConfig error is shown, but saving continues.
        If Not String.IsNullOrWhiteSpace(lsErro) Then
            NORRARA.Geral.ExibeErros(lsErro)
        End If

        ' Propriedades de banco de dados principal
        obRN.SetDbInfo(New NORRARA.Dados.InfoDB With {
                .Tipo = Val(Me.TypeCombo.Text),
                .BaseDados = Me.AliasDatabaseBox.Text,
                .Usuario = Me.AliasTextBox.Text,
                .Senha = Me.PasswordTextBox.Text,
                .CharSet = Me.CharSetTextBox.Text,
                .Servidor = Me.ServerTextBox.Text,
                .CaseSensitive = Me.CaseSensitiveCheck.Checked
                })

        obRN.SetEnabledPrimary(Me.UseDefaultCheck.Checked)

        'Propriedades de banco de dados secundário
        obRN.SetSecondaryDbInfo(New NORRARA.Dados.InfoDB With {
                .Tipo = Val(Me.AliasTypeCombo.Text),
                .BaseDados = Me.DatabaseBox.Text,
                .Usuario = Me.AliasUserBoxPrimary.Text,
                .Senha = Me.AliasPasswordBox.Text,
                .CharSet = Me.AliasCharSetBox.Text,
                .Servidor = Me.AliasServerBox.Text,
                .CaseSensitive = Me.AliasCaseSensitiveCheck.Checked
                })

        obRN.SetEnabledSecondary(Me.ShowPasswordCheck.Checked)


        obRN.SetOptionSecondary(Me.AliasOptionCheck.Checked)


        obRN.SetPrimaryText(Me.ExtraTextBox.Text)

        ' Folder carries the EncryptIni output, so all the Set calls above must run before this
        ' line or their values are left out.
        obEmp.Folder = obRN.EncryptIni()

        Dim lsCaminho As String

        ' Grava o registro no sistema
        Dim oRN As RecordRepository = New RecordRepository(SyncEntry.ActiveDatabase)

        lsErro = String.Empty
        lsCaminho = String.Empty
        ' Only a successful Save returns True, which lets SaveButton_Click go on to the
        ' ConfigWriter step and close the dialog.
        If (oRN.Save(obEmp, lsCaminho, lsErro)) Then
            Return True
        Else
            NORRARA.Geral.ExibeErros(lsErro)
            Return False
        End If
    End Function

    Private Sub AliasTypeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AliasTypeCombo.SelectedIndexChanged
        If (Me.AliasTypeCombo.Enabled) Then
            ' Mirror of the primary type handler, applied to the secondary server label and box.
            Select Case (CType(Val(Me.AliasTypeCombo.Text), NORRARA.Dados.TiposDB))
                Case NORRARA.Dados.TiposDB.MySql
                    Me.AliasServerLabel.Visible = True
                    Me.AliasServerBox.Visible = True
                Case Else
                    Me.AliasServerLabel.Visible = False
                    Me.AliasServerBox.Visible = False
            End Select
        End If
    End Sub
End Class
