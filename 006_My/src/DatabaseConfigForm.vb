' Edits numbered database connection profiles stored as sections of the application INI file, one
' section per slot from 1 to 100. Picking a slot in ConfigSelector reads its keys into the
' controls, and picking a database type resets the controls to that engine's defaults and shows or
' hides the host, user and browse fields. Saving checks the visible fields, writes every key back
' with the password encrypted, and rebuilds the slot list. The selector handlers do nothing while
' their combo is disabled, so code toggles Enabled and then calls them directly. A successful save
' marks SaveButton.Tag so that closing the form returns DialogResult.OK.
#Region "Imports Referencias"

Imports NORRARA
Imports NORRARA.Dados
Imports WfBase = NORRARA.Visual.WinForms.Base

#End Region

''' <summary>
''' Keeps its state only in its controls; SaveButton.Tag doubles as the saved marker that
''' FormClosing reads.
''' </summary>
Public NotInheritable Class DatabaseConfigForm

#Region "Declarações Globais"

    ''' <summary>
    ''' Loads the selected slot's INI section into the form, and also runs when
    ''' CARREGA_NUMERO_DA_MAQUINA or ExcluirBase calls it directly.
    ''' </summary>
    Private Sub ConfigSelector_SelectedIndexChanged(ByVal _Sender As System.Object, ByVal e As System.EventArgs) Handles ConfigSelector.SelectedIndexChanged

        ' The combo is disabled while its item list is being rebuilt, so the index changes caused
        ' by that rebuild are ignored here.
        If ConfigSelector.Enabled Then
            Dim empresaesp As String
            Dim arquivoinf As String
            Dim numeroempresa As Integer

            ' Each item text begins with its slot number, so Val reads that number back; for an
            ' item starting with 3 the section name is the resource prefix followed by 3.
            numeroempresa = CInt(Val(ConfigSelector.Text))
            empresaesp = ResourceStrings.Lookup(735100499) & numeroempresa
            arquivoinf = AppRuntime.Paths.IniFilePath

            Label7.Text = ResourceStrings.Lookup(735100499) & numeroempresa
            DescriptionTextBox.Text = ArquivosIniApi.LeINI(empresaesp, ResourceStrings.Lookup(735062213), arquivoinf, True, String.Empty)
            PathTextBox.Text = ArquivosIniApi.LeINI(empresaesp, ResourceStrings.Lookup(735100477), arquivoinf, True, String.Empty)

            ' The type is stored as a bare number and is matched against the items, whose text
            ' begins with the same number.
            DatabaseTypeSelector.SelectedIndex = WfBase.LocalizaItemCombo(DatabaseTypeSelector, CStr(Val(ArquivosIniApi.LeINI(empresaesp, ResourceStrings.Lookup(735066077), arquivoinf, True, String.Empty))), True, True, -1)
            ' The type handler runs before host, machine, user and password are read, because it
            ' clears or fills those controls with engine defaults; reading them afterwards lets
            ' the stored values replace those defaults.
            DatabaseTypeSelector_SelectedIndexChanged(DatabaseTypeSelector, New System.EventArgs())

            HostTextBox.Text = ArquivosIniApi.LeINI(empresaesp, ResourceStrings.Lookup(735100019), arquivoinf, True, String.Empty)
            MachineSelector.Text = ArquivosIniApi.LeINI(empresaesp, ResourceStrings.Lookup(735100458), arquivoinf, True, String.Empty)
            USUARIO_SISTEMA_ADMINISTRADOR.Text = ArquivosIniApi.LeINI(empresaesp, ResourceStrings.Lookup(735075941), arquivoinf, True, String.Empty)

            ' A stored flag of 2 or 1 picks the last argument of the decryption call; with any
            ' other value the password box keeps whatever the type handler left in it.
            If Val(ArquivosIniApi.LeINI(empresaesp, ResourceStrings.Lookup(735100447), arquivoinf, True, String.Empty)) = 2 Then
                SENHA_ADMINISTRADOR.Text = NORRARA.Seguranca.Cripto.DesCriptoPadrao(ArquivosIniApi.LeINI(empresaesp, ResourceStrings.Lookup(735100432), arquivoinf, True, String.Empty),
                                                                                LicenseManager.GetLicenseEndpoint(), False, True)
            ElseIf Val(ArquivosIniApi.LeINI(empresaesp, ResourceStrings.Lookup(735100447), arquivoinf, True, String.Empty)) = 1 Then
                SENHA_ADMINISTRADOR.Text = NORRARA.Seguranca.Cripto.DesCriptoPadrao(ArquivosIniApi.LeINI(empresaesp, ResourceStrings.Lookup(735100432), arquivoinf, True, String.Empty),
                                                                                LicenseManager.GetLicenseEndpoint(), False, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the connection controls to the defaults of the chosen engine and sets which fields
    ''' are visible; GravaConfiguracao only checks host and user while they are visible.
    ''' </summary>
    Private Sub DatabaseTypeSelector_SelectedIndexChanged(ByVal _Sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseTypeSelector.SelectedIndexChanged
        If Not DatabaseTypeSelector.Enabled Then Exit Sub

        MachineSelector.Items.Clear()
        HostTextBox.Visible = True
        Label3.Visible = True
        BrowseButton.Visible = False
        USUARIO_SISTEMA_ADMINISTRADOR.Visible = True
        Label2.Visible = True
        SENHA_ADMINISTRADOR.Visible = True
        Label1.Visible = True
        Label6.Visible = True
        HostTextBox.Text = String.Empty
        SENHA_USUARIO_SISTEMA.Text = ResourceStrings.Lookup(735100156)
        ' Item text begins with the numeric TiposBaseDados value, so Val and CShort recover the
        ' enum to compare against.
        Select Case CShort(Val(DatabaseTypeSelector.Text))
            Case TiposBaseDados.SQLServer

                MachineSelector.Items.Add(ResourceStrings.Lookup(735100832))
                MachineSelector.Items.Add(ResourceStrings.Lookup(735100819))
                MachineSelector.Items.Add(ResourceStrings.Lookup(735100792))
                MachineSelector.Items.Add(ResourceStrings.Lookup(735100776))
                USUARIO_SISTEMA_ADMINISTRADOR.Text = ResourceStrings.Lookup(735100760)
                SENHA_ADMINISTRADOR.Text = String.Empty

                ' The default host is built from the local machine name plus a resource suffix.
                HostTextBox.Text = Geral.RetornaNomeMaquina() & ResourceStrings.Lookup(735100753)

            ' The machine list stays empty for this engine, and the host box remains visible but
            ' blank.
            Case TiposBaseDados.Firebird

                SENHA_USUARIO_SISTEMA.Text = ResourceStrings.Lookup(735100857)

            ' Every other type, including MSAccess, works with a file path, so host and user are
            ' hidden and the browse button is shown.
            Case Else

                MachineSelector.Items.Add(ResourceStrings.Lookup(735100735))
                MachineSelector.Items.Add(ResourceStrings.Lookup(735100705))
                MachineSelector.Items.Add(ResourceStrings.Lookup(735100675))
                ' The list was just refilled with three entries, so index 0 always exists.
                MachineSelector.SelectedIndex = 0

                USUARIO_SISTEMA_ADMINISTRADOR.Text = ResourceStrings.Lookup(735099106)
                SENHA_ADMINISTRADOR.Text = String.Empty

                HostTextBox.Visible = False
                Label3.Visible = False
                Label6.Visible = False
                BrowseButton.Visible = True
                USUARIO_SISTEMA_ADMINISTRADOR.Visible = False
                Label2.Visible = False
        End Select

    End Sub

    ''' <summary>
    ''' Resets the form to an empty profile of the first listed type without touching the INI file.
    ''' </summary>
    Private Sub ClearButton_Click(ByVal _Sender As System.Object, ByVal e As EventArgs) Handles ClearButton.Click
        DescriptionTextBox.Text = String.Empty
        PathTextBox.Text = String.Empty
        HostTextBox.Text = String.Empty
        DatabaseTypeSelector.SelectedIndex = 0
        ' Called directly so the visibility reset happens even when the index was already 0; the
        ' lines after it then blank the defaults the handler filled in.
        DatabaseTypeSelector_SelectedIndexChanged(DatabaseTypeSelector, New System.EventArgs())
        MachineSelector.Text = String.Empty
        USUARIO_SISTEMA_ADMINISTRADOR.Text = String.Empty
        SENHA_ADMINISTRADOR.Text = String.Empty
    End Sub

    Private Sub BrowseButton_Click(ByVal _Sender As System.Object, ByVal e As EventArgs) Handles BrowseButton.Click
        Dim caminho As String = PathTextBox.Text

        ' The current path is handed to the dialog helper, and caminho is copied back to the box
        ' only when the helper returns True.
        If Arquivos.DialogoAbrirArquivo(caminho, ResourceStrings.Lookup(735099094),
                                        ResourceStrings.Lookup(735099059), ResourceStrings.Lookup(735099049)) Then
            PathTextBox.Text = caminho
        End If

    End Sub

    ''' <summary>
    ''' Opens the database with the values now in the form and reports whether it succeeded; nothing
    ''' is saved.
    ''' </summary>
    Private Sub OUTRA_ESTACAO_Click(ByVal _Sender As System.Object, ByVal e As EventArgs) Handles OUTRA_ESTACAO.Click
        Dim bd As New BaseDadosX
        bd.Licenca = ResellerLicense.BuildWebDbLicence(PathTextBox.Text, False)
        Dim conectou As Boolean = False
        Dim mensagemErro As String = String.Empty

        If bd.DBAbrir(PathTextBox.Text, USUARIO_SISTEMA_ADMINISTRADOR.Text, SENHA_ADMINISTRADOR.Text, True,
                      HostTextBox.Text, MachineSelector.Text, CType(CShort(Val(DatabaseTypeSelector.Text)), TiposBaseDados),
                      True, True, ResourceStrings.Lookup(735100420), False, mensagemErro) Then
            ' For Firebird, opening is not counted as success on its own: a resource SQL statement
            ' must also run with an empty error text.
            If CType(CShort(Val(DatabaseTypeSelector.Text)), TiposBaseDados) = TiposBaseDados.Firebird Then
                Dim erroSql As String = String.Empty
                bd.TBExecutaSql(ResourceStrings.Lookup(735113886), True, 0, False, String.Empty, erroSql)
                conectou = (erroSql = "")
            Else
                conectou = True
            End If
        End If

        If conectou Then
            Geral.MsgBox(ResourceStrings.Lookup(735100921), MsgBoxStyle.Information, String.Empty)
        Else
            Geral.ExibeErros(ResourceStrings.Lookup(735100881))
        End If
        ' Clears the local reference only; the object has no other holder here.
        bd = Nothing
    End Sub

    Private Sub SaveButton_Click(ByVal _Sender As System.Object, ByVal e As EventArgs) Handles SaveButton.Click
        GravaConfiguracao(False)
    End Sub

    ''' <summary>
    ''' Checks the fields in order and stops at the first failure, focusing that control and
    ''' returning False. On success it writes the slot's section and returns True; silencioso only
    ''' suppresses the confirmation box, which lets ExcluirBase save without a prompt.
    ''' </summary>
    Private Function GravaConfiguracao(ByVal silencioso As Boolean) As Boolean
        Dim _Result As Boolean
        Dim arquivoinf As String
        Dim numeroempresa As Integer

        ' A description is required only when a path was entered, so a slot with both empty can be
        ' saved, and BuscaMaquina then treats it as free.
        If Trim(DescriptionTextBox.Text) = String.Empty AndAlso Trim(PathTextBox.Text) <> String.Empty Then
            Geral.MsgBox(ResourceStrings.Lookup(735099015), MsgBoxStyle.Exclamation, String.Empty)
            WfBase.SelecionaObjeto(DescriptionTextBox, True, True)
            _Result = False
        ElseIf HostTextBox.Visible AndAlso Trim(HostTextBox.Text) = String.Empty Then
            Geral.MsgBox(ResourceStrings.Lookup(735098909), MsgBoxStyle.Exclamation, String.Empty)
            WfBase.SelecionaObjeto(HostTextBox, True, True)
            _Result = False
        ElseIf USUARIO_SISTEMA_ADMINISTRADOR.Visible AndAlso Trim(USUARIO_SISTEMA_ADMINISTRADOR.Text) = String.Empty Then
            Geral.MsgBox(ResourceStrings.Lookup(735099371), MsgBoxStyle.Exclamation, String.Empty)
            WfBase.SelecionaObjeto(USUARIO_SISTEMA_ADMINISTRADOR, True, True)
            _Result = False
        Else
            numeroempresa = CInt(Val(ConfigSelector.Text))
            Dim empresaesp As String = ResourceStrings.Lookup(735100499) & numeroempresa
            arquivoinf = AppRuntime.Paths.IniFilePath

            ArquivosIniApi.GravaINI(empresaesp, ResourceStrings.Lookup(735062213), DescriptionTextBox.Text, arquivoinf, True, String.Empty)
            ArquivosIniApi.GravaINI(empresaesp, ResourceStrings.Lookup(735100477), PathTextBox.Text, arquivoinf, True, String.Empty)
            ArquivosIniApi.GravaINI(empresaesp, ResourceStrings.Lookup(735100019), HostTextBox.Text, arquivoinf, True, String.Empty)
            ArquivosIniApi.GravaINI(empresaesp, ResourceStrings.Lookup(735100458), MachineSelector.Text, arquivoinf, True, String.Empty)
            ArquivosIniApi.GravaINI(empresaesp, ResourceStrings.Lookup(735066077), CStr(Val(DatabaseTypeSelector.Text)), arquivoinf, True, String.Empty)
            ArquivosIniApi.GravaINI(empresaesp, ResourceStrings.Lookup(735075941), USUARIO_SISTEMA_ADMINISTRADOR.Text, arquivoinf, True, String.Empty)
            ' The password is always written encrypted with the last argument True, and the flag
            ' key written next tells the loader which decryption mode to use.
            ArquivosIniApi.GravaINI(empresaesp, ResourceStrings.Lookup(735100432),
                                    NORRARA.Seguranca.Cripto.CriptoPadrao(SENHA_ADMINISTRADOR.Text,
                                                                       LicenseManager.GetLicenseEndpoint(), False, True), arquivoinf, True, String.Empty)
            ArquivosIniApi.GravaINI(empresaesp, ResourceStrings.Lookup(735100447), ResourceStrings.Lookup(735099310), arquivoinf, True, String.Empty)
            If Not silencioso Then
                Geral.MsgBox(ResourceStrings.Lookup(735099302), MsgBoxStyle.Information, String.Empty)
            End If

            Dim i As Short = CShort(Val(ConfigSelector.Text))
            ' Rebuilding the list refreshes the description shown for this slot, keeps it selected
            ' and reloads it through ConfigSelector_SelectedIndexChanged.
            CARREGA_NUMERO_DA_MAQUINA(i)
            ' Marks that at least one save succeeded during this session of the form.
            SaveButton.Tag = ResourceStrings.Lookup(735076510)

            _Result = True
        End If
        Return _Result
    End Function

    ''' <summary>
    ''' Any successful save makes the form return OK, including after a later cancel.
    ''' </summary>
    Private Sub CriarServidor_FormClosing(ByVal _Sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If SaveButton.Tag = ResourceStrings.Lookup(735076510) Then DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Ctrl+G acts as a shortcut for SaveButton; for keys typed inside child controls, WinForms
    ''' raises this form event only when KeyPreview is set.
    ''' </summary>
    Private Sub FormL_KeyDown(ByVal _Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.G And e.Control Then
            SaveButton.PerformClick()
        End If
    End Sub

    Private Sub CriarServidor_Load(ByVal _Sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Icon = QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735099210))
        BrowseButton.Image = QUAVOTRA.ResLib.AppResLib.RecImagem(ResourceStrings.Lookup(735099191))
        ' The type combo is disabled so that filling it and setting the index do not run its
        ' handler early, and the handler is then called once directly.
        DatabaseTypeSelector.Enabled = False
        DatabaseTypeSelector.Items.Clear()
        DatabaseTypeSelector.Items.Add(CStr(TiposBaseDados.MSAccess) & ResourceStrings.Lookup(735099175))
        DatabaseTypeSelector.Items.Add(CStr(TiposBaseDados.SQLServer) & ResourceStrings.Lookup(735099149))
        DatabaseTypeSelector.SelectedIndex = 0
        DatabaseTypeSelector.Enabled = True
        DatabaseTypeSelector_SelectedIndexChanged(DatabaseTypeSelector, New System.EventArgs())
        ' Without an argument the first slot is selected and loaded.
        CARREGA_NUMERO_DA_MAQUINA()
    End Sub

    ''' <summary>
    ''' Fills ConfigSelector with all 100 slots, each shown as its number plus a separator plus the
    ''' stored description, whether the description is empty or not, then selects maquinaid or the
    ''' first slot.
    ''' </summary>
    Private Sub CARREGA_NUMERO_DA_MAQUINA(Optional ByRef maquinaid As Short = 0)

        Dim arquivoinf As String = AppRuntime.Paths.IniFilePath
        ConfigSelector.Enabled = False
        ConfigSelector.Items.Clear()
        Dim sectionnomecapa As String
        For i As Integer = 1 To 100
            ' The ConfigSelector_SelectedIndexChanged handler uses the same section naming, so
            ' item i and section i always match.
            sectionnomecapa = ArquivosIniApi.LeINI(ResourceStrings.Lookup(735100499) & i, ResourceStrings.Lookup(735062213), arquivoinf, True, String.Empty)
            ConfigSelector.Items.Add(CStr(i) & ResourceStrings.Lookup(735080357) & sectionnomecapa)
        Next
        If maquinaid > 0 Then
            ConfigSelector.SelectedIndex =
                WfBase.LocalizaItemCombo(ConfigSelector, CStr(maquinaid), True, True, -1)
        Else
            ConfigSelector.SelectedIndex = 0
        End If
        ConfigSelector.Enabled = True
        ' Called directly because changes to SelectedIndex were ignored while the combo was
        ' disabled.
        ConfigSelector_SelectedIndexChanged(ConfigSelector, New System.EventArgs())

    End Sub

    ''' <summary>
    ''' Returns the first slot whose description or path is empty; if slots 1 and 2 are filled and
    ''' slot 3 has no path, it returns 3. When all 100 are filled it returns 100, so the last slot
    ''' is the one reused.
    ''' </summary>
    Private Function BuscaMaquina() As Integer
        Dim arquivoinf As String = AppRuntime.Paths.IniFilePath

        Dim temp As Integer
        For temp = 1 To 100
            Dim empresaesp As String = ResourceStrings.Lookup(735100499) & temp
            Dim descricaoempresa As String = ArquivosIniApi.LeINI(empresaesp, ResourceStrings.Lookup(735062213), arquivoinf, True, String.Empty)
            Dim _diretorio As String = ArquivosIniApi.LeINI(empresaesp, ResourceStrings.Lookup(735100477), arquivoinf, True, String.Empty)
            If descricaoempresa = String.Empty OrElse _
                _diretorio = String.Empty Then
                Return temp

            End If

        Next temp

        Return 100
    End Function

    Private Sub PathTextBox_KeyDown(ByVal _Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PathTextBox.KeyDown
        If BrowseButton.Visible And BrowseButton.Enabled Then
            If e.KeyCode = Keys.F2 And (Not e.Alt AndAlso Not e.Shift AndAlso Not e.Control) Then
                BrowseButton.PerformClick()
            End If
        End If
    End Sub

    Private Sub EXCLUIR_Click(ByVal _Sender As System.Object, ByVal e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    Private Sub NewConfigButton_Click(ByVal _Sender As Object, ByVal e As EventArgs) Handles NewConfigButton.Click
        ExcluirBase()
    End Sub

    ''' <summary>
    ''' After a confirmation prompt, fills the first free slot with an Access profile, creating the
    ''' database file when it does not exist, saves it silently, records the slot in the settings
    ''' and closes the form.
    ''' </summary>
    Private Sub ExcluirBase()
        If Geral.MsgBox_Pergunta(ResourceStrings.Lookup(735099631), MsgBoxStyle.OkOnly, String.Empty) Then

            ConfigSelector.SelectedIndex = WfBase.LocalizaItemCombo(ConfigSelector, CStr(BuscaMaquina()), True, True, -1)

            WfBase.DoEvents()
            ' Loads the chosen slot's stored values, empty or not, so the existing path (if any)
            ' is kept below.
            ConfigSelector_SelectedIndexChanged(Nothing, Nothing)

            Dim pastab As String = Trim(PathTextBox.Text)
            If pastab = String.Empty Then
                ' With no stored path, the file goes to the user's documents folder and its name
                ' includes the slot number, so each slot gets its own file.
                pastab = Arquivos.RetornaPastaMeusDocumentos() & _
                    "\ACERTo_D" & Val(ConfigSelector.Text) & ".mdbt"
            End If
            If Not Arquivos.ArquivoExiste(pastab, False) Then
                Dim _bs As New BaseAccess
                Dim erro As String = String.Empty
                If Not _bs.DBCriaBaseDados(pastab, erro) Then
                    Geral.ExibeErros(erro)
                    ' Stops before anything is written, leaving the INI file and settings
                    ' unchanged.
                    Exit Sub
                End If
            End If

            DatabaseTypeSelector.SelectedIndex = WfBase.LocalizaItemCombo(DatabaseTypeSelector, CStr(TiposBaseDados.MSAccess), True, True, -1)
            ' Switching to MSAccess hides host and user, so the silent save below skips those
            ' checks.
            DatabaseTypeSelector_SelectedIndexChanged(Nothing, Nothing)

            DescriptionTextBox.Text = ResourceStrings.Lookup(735080383)
            PathTextBox.Text = pastab

            USUARIO_SISTEMA_ADMINISTRADOR.Text = ResourceStrings.Lookup(735099497)
            SENHA_ADMINISTRADOR.Text = String.Empty

            ' The description was just set, so the save can only fail on the checks that remain
            ' visible.
            If GravaConfiguracao(True) Then

                SettingsAccess.GetSettings().ForcarRegistroLicenca = CInt(Val(ConfigSelector.Text))
                SettingsAccess.GetSettings().Save()

                ' Closing here returns OK, because the successful save has already set
                ' SaveButton.Tag.
                EXCLUIR_Click(Nothing, Nothing)
            End If

        End If

    End Sub

#End Region

End Class
