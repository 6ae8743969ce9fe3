' Login window that lists the database connections configured in the application's INI file, lets
' the user pick one and a company in it, then opens the shared application database and starts the
' main window. Initialize fills the server combo from numbered "Empresa" sections and restores the
' last used entry. Changing the selection runs ServerComboBox_SelectedIndexChanged, which opens a
' separate connection built by InfoBaseDadosArquivoApp to list companies. OkButton_Click reopens
' the AppRuntime database with the same connection data, checks licence, compatibility and usage
' limits, runs the login loop and shows MainForm. loginValidado then decides in FormClosing
' whether the application keeps running.
Imports System.Text
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Licencas.Lorrania
Imports NORRARA.Visual.WinForms
Imports AppRes = QUAVOTRA.ResLib.AppResLib

Partial Friend NotInheritable Class LoginForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set from LicenseManager.RunLoginLoop in OkButton_Click and read on closing to choose between
    ''' showing the main window and shutting the application down.
    ''' </summary>
    Private loginValidado As Boolean

    ''' <summary>
    ''' Set at the end of Initialize so a later call without bReInicializar returns at once;
    ''' Initialize leaves it False when it returns early after restoring the last used entry, so the
    ''' next plain call reloads everything.
    ''' </summary>
    Private jaCarregouDados As Boolean

    ''' <summary>
    ''' Rebuilds the company list for the chosen connection. The "outras" entry prompts for a name
    ''' and jumps to the first entry whose Value contains it, otherwise to entry 0, re-running this
    ''' handler for the new selection. The company list is read through a temporary BaseDadosX, not
    ''' the shared AppRuntime database, and any exception only re-enables the form.
    ''' </summary>
    Private Sub ServerComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ServerComboBox.SelectedIndexChanged
        Try
            Dim strUserName As String = String.Empty
            Dim infBase As InfoDB
            Dim rst As Recordset
            Dim dbAux As BaseDadosX
            ' Only reacts when the selected item's text reads "outras", ignoring case and
            ' surrounding spaces.
            If ServerComboBox.Items.Count > 0 AndAlso ServerComboBox.SelectedItem IsNot Nothing AndAlso LCase(Trim(CStr(ServerComboBox.SelectedItem.ToString))) = "outras" Then
                ' A Tag whose numeric value is -1 suppresses the prompt; the "True" and empty
                ' strings this handler stores both give 0 under Val, so they never trigger it.
                If Val(ServerComboBox.Tag) = -1 Then
                    Exit Sub
                End If
                ServerComboBox.Tag = "True"
                strUserName = String.Empty
                ' Keeps asking until a non-blank name is typed; a cancelled prompt ends the loop,
                ' and if the name is still blank the search is skipped and the first entry is
                ' selected.
                Do While Trim(strUserName) = String.Empty
                    If Base.Digitar(My.Resources.TelaInicialAguardandoUsuarioLoginLocalTitle, My.Resources.TelaInicialAguardandoUsuarioLoginLocalMsg, strUserName, 30, CType(0, TiposDadosForms), False, String.Empty) = False Then
                        Exit Do
                    End If
                Loop
                If Trim(strUserName) <> String.Empty Then
                    Dim iLocal As Integer
                    For iLocal = 0 To ServerComboBox.Items.Count - 1
                        ' InStr with CompareMethod.Text is a case-insensitive substring test, so
                        ' typing "12" matches a Value of "112" as well, and the lowest matching
                        ' index wins.
                        If InStr(1, CStr(ServerComboBox.Items.Item(iLocal).Value), strUserName, CompareMethod.Text) > 0 Then
                            ' Tag is cleared before the nested call so that run treats the new
                            ' selection as an ordinary one; the nested run fills the company list
                            ' and this run stops here.
                            ServerComboBox.Tag = String.Empty
                            ServerComboBox.SelectedIndex = iLocal
                            ServerComboBox_SelectedIndexChanged(ServerComboBox, New EventArgs)
                            Exit Sub
                        End If
                    Next
                    Geral.MsgBox(My.Resources.TelaInicialAguardandoUsuarioLoginLocalNotFound1 & strUserName & My.Resources.TelaInicialAguardandoUsuarioLoginLocalNotFound2, MsgBoxStyle.Information, String.Empty)
                End If
                ' Reached when nothing matched or the prompt was cancelled: fall back to the first
                ' entry and rebuild its list.
                ServerComboBox.Tag = String.Empty
                ServerComboBox.SelectedIndex = 0
                ServerComboBox_SelectedIndexChanged(ServerComboBox, New EventArgs)
            End If

            'Limpando a lista de empresas
            DatabaseList.Items.Clear()
            ' Initialize disables the combo while it fills it, so selection changes raised during
            ' filling skip the database work below.
            If ServerComboBox.Enabled And ServerComboBox.Items.Count > 0 And ServerComboBox.Text <> String.Empty Then

                dbAux = New BaseDadosX
                ' The form stays disabled during the blocking query; every exit path below,
                ' including the Catch, enables it again.
                Me.Enabled = False

                infBase = InfoBaseDadosArquivoApp()

                ' The licence must be on the database object before DBAbrir, the same order
                ' OkButton_Click uses for the shared database.
                dbAux.Licenca = ResellerLicense.BuildWebDbLicence(infBase.BaseDados, False)

                'Abrindo a conexão
                Dim strErroAbrir As String = String.Empty
                ' On failure the list stays empty, since it was cleared above, and the
                ' stored-company preselection below is skipped.
                If Not dbAux.DBAbrir(infBase.BaseDados, infBase.Usuario, infBase.Senha, False, infBase.Driver, infBase.Servidor, _
                 infBase.Tipo, True, True, "DBPadrao", False, strErroAbrir) Then
                    dbAux = Nothing
                    Me.Enabled = True
                    Exit Sub
                End If

                Dim strerror As String = String.Empty
                rst = Nothing
                ' A positive return is taken as rows found and the recordset is walked to EOF;
                ' otherwise one placeholder item is added whose Tag equals its text.
                If dbAux.TBExecutaSql("select * from Empresas", rst, strerror, False, String.Empty, False) > 0 Then

                    Do While rst.EOF = False

                        ' Every company row uses image index 1 of IconImageList.
                        Dim iImagemAux As Integer = 1

                        If iImagemAux >= IconImageList.Images.Count OrElse iImagemAux < 0 Then
                            iImagemAux = 1
                        End If
                        ' The social name is shown in proper case, so "CASA DO PAO" becomes "Casa
                        ' Do Pao".
                        Dim itmAux As ListViewItem = DatabaseList.Items.Add(StrConv(CStr(rst.Value("175_NomeSocial")), VbStrConv.ProperCase), iImagemAux)

                        itmAux.ToolTipText = CStr(rst.Value("008_CNPJ"))
                        ' The CNPJ kept in Tag is what DatabaseList_ItemSelectionChanged copies
                        ' into UserTextBox and what the INI lookup below compares against.
                        itmAux.Tag = rst.Value("008_CNPJ")
                        rst.MoveNext()

                    Loop

                Else
                    DatabaseList.Items.Add(My.Resources.DadosTabsaida, My.Resources.ProtocoloARetirar1).Tag = My.Resources.DadosTabsaida
                End If

                rst = Nothing
            End If

            ' Selecting the first item raises ItemSelectionChanged, which fills the user box with
            ' its Tag before any stored preference overrides it.
            If DatabaseList.Items.Count > 0 Then
                DatabaseList.Items.Item(0).Selected = True
            End If

            ' The INI section is the combo text itself, such as "3 - 12345" as built by
            ' Initialize; the stored CNPJ is trimmed and lowercased so the comparison against each
            ' Tag ignores case and padding.
            strUserName = LCase(Trim(ArquivosIniApi.LeINI(ServerComboBox.Text, "008_CNPJ", AppRuntime.Config.IniFilePath, True, String.Empty)))

            If Trim(strUserName) <> String.Empty Then

                For iContadorAux As Integer = 0 To DatabaseList.Items.Count - 1
                    If LCase(Trim(CStr(DatabaseList.Items.Item(iContadorAux).Tag))) = strUserName Then
                        DatabaseList.Items.Item(iContadorAux).Selected = True
                        Exit For
                    End If
                Next
            End If

            dbAux = Nothing
            Me.Enabled = True
        Catch ex As Exception
            Me.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' When the settings dialog returns OK the connection list is reloaded. With
    ''' ForcarRegistroLicenca positive, the entry whose Value equals it is selected (the loop keeps
    ''' the last match), the company list is rebuilt, and a registration login is driven through
    ''' OkButton_Click with user "Login", an empty password and RegisterCheckBox ticked.
    ''' </summary>
    Private Sub SettingsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsButton.Click
        Dim iResult As System.Windows.Forms.DialogResult = DialogResult.None

        FormHelpers.ShowFormWindow(My.Forms.DatabaseConfigForm, True, False, True, True, String.Empty, iResult)

        If iResult = System.Windows.Forms.DialogResult.OK Then
            Initialize(True)

            If SettingsAccess.GetSettings().ForcarRegistroLicenca > 0 Then
                For i As Integer = 0 To ServerComboBox.Items.Count - 1

                    If Val(ServerComboBox.Items.Item(i).Value) = SettingsAccess.GetSettings().ForcarRegistroLicenca Then

                        ServerComboBox.SelectedIndex = i

                    End If

                Next
                ' Sender and event args are passed as Nothing because the handler body uses
                ' neither.
                ServerComboBox_SelectedIndexChanged(Nothing, Nothing)
                RegisterCheckBox.Checked = True
                UserTextBox.Text = "Login"
                PasswordTextBox.Text = String.Empty
                OkButton_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the whole login: reopen the shared database, validate the licence or force user type 7,
    ''' copy driver characters, check system compatibility and usage limits, run the login loop,
    ''' optionally update a registered database, handle a pending import, then show MainForm and
    ''' dispose this form. Every early exit enables the form again and clears the status text.
    ''' </summary>
    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click

        RegistraAcompanhamento(My.Resources.TelaInicialAguardandoValidacaoLogin)

        If ServerComboBox.SelectedItem Is Nothing Then
            Geral.MsgBox(My.Resources.TelaInicialAguardandoValidacaoLoginErroEmpresaNaoSelecionada, MsgBoxStyle.Exclamation, String.Empty)
            ServerComboBox.Focus()
            RegistraAcompanhamento(String.Empty)
            Exit Sub
        End If

        Dim tabelaLicencas As UserLicenceTable
        Dim infBase As InfoDB
        Dim intAuxDiasLiberados As Long

        If Trim(UserTextBox.Text) = String.Empty Then
            Geral.MsgBox(My.Resources.TelaInicialAguardandoValidacaoLoginErroUsuarioVazio, MsgBoxStyle.Exclamation, String.Empty)
            Base.SelecionaObjeto(UserTextBox, True, True)
            RegistraAcompanhamento(String.Empty)
            Exit Sub
        End If

        Me.Enabled = False

        RegistraAcompanhamento(My.Resources.TelaInicialAguardandoAbrindoBD)

        ' The shared database object is created once and reused; an open connection is closed
        ' first so it can be reopened with the selected entry's settings.
        If AppRuntime.GetDatabase() Is Nothing Then
            AppRuntime.SetDatabase(New BaseDadosX)
        ElseIf AppRuntime.GetDatabase().DBConectado() Then
            AppRuntime.GetDatabase().DBFechar()
        End If
        infBase = InfoBaseDadosArquivoApp()

        AppRuntime.GetDatabase().Licenca = ResellerLicense.BuildWebDbLicence(infBase.BaseDados, False)

        Dim strErro As String = String.Empty
        If AppRuntime.GetDatabase().DBAbrir(infBase.BaseDados, infBase.Usuario, infBase.Senha, True, infBase.Driver, infBase.Servidor, _
         infBase.Tipo, False, True, "DBPadrao", False, strErro) Then

            Dim strMsgErro As String
            ' Val reads the leading number of the combo text, so "3 - 12345" gives 3; when that
            ' equals a positive ForcarRegistroLicenca, licence validation is skipped and user type
            ' 7 is set.
            If SettingsAccess.GetSettings().ForcarRegistroLicenca > 0 AndAlso SettingsAccess.GetSettings().ForcarRegistroLicenca = Val(ServerComboBox.Text) Then
                AppRuntime.Config.Session.UserType = CType(7, TiposUsuarios)
            Else
                strMsgErro = String.Empty
                If Not LicenseManager.ValidateLicense(UserTextBox.Text, PasswordTextBox.Text, infBase, AppRuntime.Config.Session.UserType, strMsgErro) Then
                    If strMsgErro <> String.Empty Then
                        Geral.MsgBox(strMsgErro, MsgBoxStyle.Exclamation, String.Empty)
                    End If
                    Me.Enabled = True
                    RegistraAcompanhamento(String.Empty)
                    Exit Sub
                End If
            End If
            ' CChar keeps only the first character of each driver string; the separators mirror
            ' the config values so both stay in step.
            AppRuntime.Config.DateChar = CChar(AppRuntime.GetDatabase().CarData)
            AppRuntime.Config.LikeChar = CChar(AppRuntime.GetDatabase().CarLike)
            AppRuntime.Config.LikeChar1 = CChar(AppRuntime.GetDatabase().CarLike1)
            AppRuntime.HashSeparator = AppRuntime.Config.DateChar
            AppRuntime.StarSeparator = AppRuntime.Config.LikeChar
            AppRuntime.AltSeparator = AppRuntime.Config.LikeChar1
            AppRuntime.Config.Session.UserName = UserTextBox.Text
            AppRuntime.Config.Session.Password = PasswordTextBox.Text
            ' After EnsureTables succeeds, a stored system id of 0 is replaced by 6, while any
            ' other id that is not 6 stops the login with an incompatible-database error.
            If AppRuntime.EnsureTables(True) Then
                If AppRuntime.Config.IniFile.GetSystem(CType(0, SistemasLorrania)) = CType(0, SistemasLorrania) Then
                    AppRuntime.Config.IniFile.SetSystem(CType(6, SistemasLorrania))
                ElseIf AppRuntime.Config.IniFile.GetSystem(CType(1, SistemasLorrania)) <> CType(6, SistemasLorrania) Then
                    Geral.ExibeErros(My.Resources.TelaInicialAguardandoValidacaoLoginErroBaseDadosNaoCompativel1 & AppRuntime.Config.IniFile.GetSystem(CType(1, SistemasLorrania)).ToString() & My.Resources.TelaInicialAguardandoValidacaoLoginErroBaseDadosNaoCompativel2)
                    Me.Enabled = True
                    RegistraAcompanhamento(String.Empty)
                    Exit Sub
                End If
            End If

            ' Fixed threshold compared with the number stored under TpBL/acLimpaCarac1 and written
            ' back there after a registration update.
            intAuxDiasLiberados = 201811182326

            'Validando a permissão de uso do sistema
            If AppRuntime.Config.IniFile IsNot Nothing Then
                'Tipos de usuários que tem acesso ilimitado
                Select Case AppRuntime.Config.Session.UserType
                    ' User types 3 to 5 and 7 skip both usage checks below.
                    Case CType(3, TiposUsuarios) To CType(5, TiposUsuarios), CType(7, TiposUsuarios)
                        'Ignorando limitação de uso
                    Case Else
                        If RegisterCheckBox.Checked Then
                            Dim l As Long = Numeros.ValBigInt(AppRuntime.Config.IniFile.ReadValue("TpBL", "acLimpaCarac1", False))
                            ' With RegisterCheckBox ticked only a stored value greater than the
                            ' threshold blocks the login; an equal or lower value passes and is
                            ' overwritten with the threshold further down.
                            If l >= intAuxDiasLiberados Then
                                If l > intAuxDiasLiberados Then
                                    Geral.ExibeErros(My.Resources.TelaInicialAguardandoValidacaoLoginErroTrialExpiradoNaoPermiteUsarLocal)
                                    If AppRuntime.GetDatabase() IsNot Nothing Then
                                        AppRuntime.GetDatabase().DBFechar()
                                    End If
                                    Me.Enabled = True
                                    RegistraAcompanhamento(String.Empty)
                                    Exit Sub
                                End If
                            End If
                        ElseIf AppRuntime.GetDatabase().DBEstaLocal AndAlso Numeros.ValBigInt(AppRuntime.Config.IniFile.ReadValue("TpBL", "acLimpaCarac1", False)) < intAuxDiasLiberados Then
                            If Geral.MsgBox_Pergunta("Versão Trial em uso. Para utilizar o servidor local, mude a versão. Deseja continuar assim mesmo? ", MsgBoxStyle.DefaultButton2, String.Empty) = False Then
                                If AppRuntime.GetDatabase() IsNot Nothing Then
                                    AppRuntime.GetDatabase().DBFechar()
                                End If
                                Me.Enabled = True
                                RegistraAcompanhamento(String.Empty)
                                Exit Sub
                            End If
                        End If
                End Select
            End If

            RegistraAcompanhamento(My.Resources.TelaInicialAguardandoValidandoSenha)

            ' The loop receives True only in the forced-registration case, using the same numeric
            ' prefix test as above; its result is kept in loginValidado for FormClosing.
            loginValidado = LicenseManager.RunLoginLoop(SettingsAccess.GetSettings().ForcarRegistroLicenca > 0 AndAlso SettingsAccess.GetSettings().ForcarRegistroLicenca = CInt(Val(ServerComboBox.Text)))
            If loginValidado = False Then
                If AppRuntime.GetDatabase() IsNot Nothing Then
                    AppRuntime.GetDatabase().DBFechar()
                End If
                Me.Enabled = True
                Base.SelecionaObjeto(UserTextBox, True, True)
                RegistraAcompanhamento(String.Empty)
                Exit Sub
            End If

            ' The progress screen is tied to MainForm and is created before the update below,
            ' which may report progress through it.
            AppRuntime.ProgressScreen = New TelaProgresso(My.Forms.MainForm)
            If RegisterCheckBox.Checked Then

                RegistraAcompanhamento(My.Resources.TelaInicialAguardandoConectandoLocal)
                Me.Enabled = False

                ' The update runs on a hidden DatabaseToolsForm; setting the default instance to
                ' Nothing afterwards makes the next access create a fresh form.
                My.Forms.DatabaseToolsForm.Hide()
                My.Forms.DatabaseToolsForm.OnUpdateClick(Me, New EventArgs)
                AppRuntime.EnsureTables(False)
                My.Forms.DatabaseToolsForm.Dispose()
                My.Forms.DatabaseToolsForm = Nothing

                AppRuntime.Config.IniFile.WriteValue("TpBL", "acLimpaCarac1", CStr(intAuxDiasLiberados), True)
                Me.Enabled = True

            End If

            Rastrear()

            ' A value of -1 marks a pending one-time import: tables are imported, the flag is
            ' reset to 0 and saved so later starts skip this, user and module licence entries are
            ' written, and the application is shut down.
            If SettingsAccess.GetSettings().ForcarRegistroLicenca = -1 Then
                My.Forms.WebTableImportForm.Initialize(False)
                My.Forms.WebTableImportForm.Hide()
                Dim strAux1 As New StringBuilder
                Dim strRetorno As String = "Usuario1200"
                Dim iAux As Integer = 0
                If Not My.Forms.WebTableImportForm.ImportTables(strAux1, strRetorno, iAux) Then
                    Geral.ExibeErros(strRetorno)
                End If

                My.Forms.WebTableImportForm = Nothing

                SettingsAccess.GetSettings().ForcarRegistroLicenca = 0
                SettingsAccess.GetSettings().Save()

                ' The same table object is loaded first with user entries and then with module
                ' entries; each key's row carries the representative count and the value from
                ' GetKey.
                tabelaLicencas = New UserLicenceTable
                tabelaLicencas.LoadEntries(UserLicenceTable.LicenceKind.User, False)
                Dim chavesUsuarios As String() = New String() {"", ""}
                For Each strChave As String In chavesUsuarios
                    strErro = String.Empty
                    AppRuntime.GetDatabase().TBGravaRegistro("", _
                        New String() {"015_UsuarioBD", "008_CNPJ", "", "", "", ""}, _
                        New Object() {AppRuntime.Config.Reseller.GetRepresentativeCount(), tabelaLicencas.GetKey(strChave), strChave, tabelaLicencas.GetAlias(strChave), tabelaLicencas.GetDescription(strChave), "" & CStr(CInt(tabelaLicencas.GetLicenceKind(strChave)))}, _
                        "" & CStr(AppRuntime.Config.Reseller.GetRepresentativeCount()) & "" & strChave & "Usuario1200", _
                        False, True, "", "", True, False, False, String.Empty, strErro)
                Next
                tabelaLicencas.LoadEntries(UserLicenceTable.LicenceKind.Module, False)
                Dim chavesModulos As String() = New String() {"", ""}
                For Each strChaveModulo As String In chavesModulos
                    strErro = String.Empty
                    AppRuntime.GetDatabase().TBGravaRegistro("", _
                        New String() {"015_UsuarioBD", "008_CNPJ", "", "", "", ""}, _
                        New Object() {AppRuntime.Config.Reseller.GetRepresentativeCount(), tabelaLicencas.GetKey(strChaveModulo), strChaveModulo, tabelaLicencas.GetAlias(strChaveModulo), tabelaLicencas.GetDescription(strChaveModulo), "" & CStr(CInt(tabelaLicencas.GetLicenceKind(strChaveModulo)))}, _
                        "" & CStr(AppRuntime.Config.Reseller.GetRepresentativeCount()) & "" & strChaveModulo & "Usuario1200", _
                        False, True, "", "", True, False, False, String.Empty, strErro)
                Next
                tabelaLicencas = Nothing

                Geral.MsgBox("Mudanças da Base de Dados efetuas com sucesso. A tela principal será exibida.", MsgBoxStyle.Information, String.Empty)
                AppRuntime.Shutdown(False)

            End If

            'Informando a empresa na conexão com o BD
            If AppRuntime.GetDatabase().Conexao.DBTabelaExiste("Empresas") Then
                ' The linked-company row is added only when the Empresas table exists and no row
                ' with 189_ChaveEmpresaVinculada=2 is there, so repeated logins do not duplicate
                ' it.
                If AppRuntime.GetDatabase().TBRegistroExiste("Empresas", "189_ChaveEmpresaVinculada=2", False, "") = False Then
                    strErro = String.Empty
                    AppRuntime.GetDatabase().TBGravaRegistro("Empresas", New String() {"008_CNPJ", "175_NomeSocial"}, New String() {"BADCaractere", "Empresas"}, "189_ChaveEmpresaVinculada=2", _
                        False, False, "", "", False, True, False, String.Empty, strErro)
                End If
            End If

            ' Both values are set before MainForm is created or initialised below.
            AppRuntime.Config.ActiveSystem = 2
            AppRuntime.Config.ActiveStage = 2

            RegistraAcompanhamento(My.Resources.TelaInicialAguardandoValidacaoLoginCarregandoSistema)

            ' Checking the backing field first tells whether MainForm already exists; if not, the
            ' default instance is created hidden so the visibility test below sees it hidden.
            If My.Forms.m_MainForm Is Nothing Then
                My.Forms.MainForm.Hide()
            End If
            If My.Forms.MainForm.Visible = False And AppRuntime.Config.HideMainWindow = False Then
                RegistraAcompanhamento(My.Resources.TelaInicialAguardandoValidacaoLoginExibindoTelaPrincipal)
                My.Forms.MainForm.Initialize(False, False, True)

            End If

            ' Val of "3 - 12345" is 3, so the whole combo text is stored and Initialize later
            ' reads it back through Val to reselect entry 3.
            If Val(ServerComboBox.Text) > 0 Then
                'Gravando INI
                ArquivosIniApi.GravaINI("cAreaIni", "ChaveEmpresaLogada", ServerComboBox.Text, AppRuntime.Config.IniFilePath, True, String.Empty)
            End If

            With My.Forms.MainForm
                .RefreshTree(True)
                RegistraAcompanhamento(My.Resources.TelaInicialAguardandoValidacaoLoginSelecionaEmpresa)
                My.Forms.MainForm.ActivateLicense(True, False)
                If AppRuntime.Config.HideMainWindow = False Then

                    ' MainForm is shown disabled and painted with DoEvents before RefreshViewMode,
                    ' and only then enabled and focused.
                    My.Forms.MainForm.Enabled = False
                    My.Forms.MainForm.Show()
                    System.Windows.Forms.Application.DoEvents()

                    My.Forms.MainForm.RefreshViewMode(Me, New EventArgs)
                    My.Forms.MainForm.Enabled = True
                    My.Forms.MainForm.Focus()

                End If
                RegistraAcompanhamento("")

                If AppRuntime.GetDatabase() IsNot Nothing AndAlso AppRuntime.GetDatabase().DBConectado() Then
                    My.Forms.MainForm.BringToFront()
                    System.Windows.Forms.Application.DoEvents()
                End If

                My.Forms.MainForm.RefreshListItems()

                AppRuntime.ConfigureMail()
                Me.Enabled = True
                RegistraAcompanhamento(String.Empty)
                ' The login form is disposed here, after the main window is running.
                MyBase.Dispose()
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End With
        End If

        Me.Enabled = True
        RegistraAcompanhamento(String.Empty)
    End Sub


    ''' <summary>
    ''' Loads icons, labels and the connection list. Entries come from INI sections Empresa1 to
    ''' Empresa100 that have a 008_CNPJ key, then the last used entry or the first one is selected;
    ''' bReInicializar forces a reload after the first load.
    ''' </summary>
    Public Sub Initialize(Optional ByVal bReInicializar As Boolean = False)

        If bReInicializar = False Then

            If jaCarregouDados = True Then

                Exit Sub
            End If
        End If


        AppRuntime.Initialize()



        ' The shared connection is closed on every (re)load so a later login reopens it with the
        ' selected entry.
        If AppRuntime.GetDatabase() IsNot Nothing Then
            AppRuntime.GetDatabase().DBFechar()
        End If

        ' The views are detached before AppRes.ImagensUsuarios refills the image list and
        ' reattached afterwards.
        DatabaseList.LargeImageList = Nothing
        DatabaseList.SmallImageList = Nothing

        Dim il_bsilsImagens As ImageList = IconImageList

        AppRes.ImagensUsuarios(il_bsilsImagens, 32, True)

        IconImageList = il_bsilsImagens

        DatabaseList.LargeImageList = IconImageList
        DatabaseList.SmallImageList = IconImageList

        Me.Icon = AppRes.RecIcone(My.Resources.ProtocoloForms)
        ' RecIcone gives Nothing when the icon is not found (its resource lookup takes a hidden name part).
        SettingsButton.Image = AppRes.RecIcone(My.Resources.ProtocoloIcones)?.ToBitmap

        LogoPictureBox.Image = AppRes.RecImagem(My.Resources.ProtocoloImagens)

        TitleLabel.Text = My.Application.Info.Title
        Dim versaoApp As Version = My.Application.Info.Version
        VersionLabel.Text = String.Format(VersionLabel.Text, versaoApp.Major, versaoApp.Minor, versaoApp.Revision)
        versaoApp = Nothing

        ServerComboBox.Enabled = False
        ServerComboBox.Items.Clear()
        Dim iContadorAux, iContadorAux1 As Integer
        Dim strChavePadrao As String
        For iContadorAux = 1 To 100

            ' Sections without the key are skipped, so the shown numbers can have gaps such as "1
            ' - ..." followed by "4 - ...".
            strChavePadrao = ArquivosIniApi.LeINI("Empresa" & CStr(iContadorAux), "008_CNPJ", AppRuntime.Config.IniFilePath, True, String.Empty)

            If strChavePadrao <> String.Empty Then
                ServerComboBox.Items.Add(New NORRARA.Visual.WinForms.ImageComboBox.ImageComboBoxItem(CStr(iContadorAux) & " - " & strChavePadrao, AppRes.RecIcone(My.Resources.ProtocoloIcones)?.ToBitmap, String.Empty, String.Empty))
            End If
        Next
        ' The "Outras..." search entry appears only when more than 10 connections were found.
        If ServerComboBox.Items.Count > 10 Then
            Dim i As New NORRARA.Visual.WinForms.ImageComboBox.ImageComboBoxItem("Outras...", AppRes.RecImagem(My.Resources.ImageMais), String.Empty, "outras")
            ServerComboBox.Items.Add(i)
        End If
        ServerComboBox.Enabled = True
        ' The stored text is reduced to its leading number and matched against each item's Value;
        ' a match selects it and returns at once.
        Dim iUltimaChave As Integer = CInt(Val(ArquivosIniApi.LeINI("cAreaIni", "ChaveEmpresaLogada", AppRuntime.Config.IniFilePath, True, String.Empty)))
        If iUltimaChave > 0 Then
            For iContadorAux1 = 0 To ServerComboBox.Items.Count - 1
                If Val(ServerComboBox.Items.Item(iContadorAux1).Value) = iUltimaChave Then
                    ServerComboBox.SelectedIndex = iContadorAux1
                    Exit Sub
                End If
            Next

        End If
        If ServerComboBox.Items.Count > 0 Then
            ServerComboBox.SelectedIndex = 0
        End If

        jaCarregouDados = True

    End Sub

    ''' <summary>
    ''' After a successful login, a missing or disconnected database shuts the application down;
    ''' otherwise MainForm is shown unless HideMainWindow is set. Images are then released, the form
    ''' is disposed, and an unvalidated login shuts the application down.
    ''' </summary>
    Private Sub LoginForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If loginValidado Then
            If AppRuntime.GetDatabase() Is Nothing OrElse AppRuntime.GetDatabase().DBConectado() = False Then
                AppRuntime.Shutdown(False)
            ElseIf AppRuntime.Config.HideMainWindow = False Then
                My.Forms.MainForm.Show()
                Base.DoEvents()
                My.Forms.MainForm.RefreshViewMode(Me, New EventArgs)
                My.Forms.MainForm.Focus()
            End If
        End If
        DatabaseList.LargeImageList = Nothing
        DatabaseList.SmallImageList = Nothing
        IconImageList.Images.Clear()
        MyBase.Dispose()
        If loginValidado = False Then
            AppRuntime.Shutdown(False)
        End If
    End Sub

    ''' <summary>
    ''' A double-click on a company runs the same path as the OK button.
    ''' </summary>
    Private Sub DatabaseList_DoubleClick(sender As Object, e As EventArgs) Handles DatabaseList.DoubleClick
        OkButton_Click(OkButton, New EventArgs)
    End Sub

    ''' <summary>
    ''' Copies the item's Tag (the company CNPJ or the placeholder text) into the user box; an empty
    ''' Tag leaves the box unchanged.
    ''' </summary>
    Private Sub DatabaseList_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As ListViewItemSelectionChangedEventArgs) Handles DatabaseList.ItemSelectionChanged

        If e.Item Is Nothing = False Then
            If CStr(e.Item.Tag) <> String.Empty Then
                UserTextBox.Text = CStr(e.Item.Tag)
            End If
        End If
    End Sub

    Private Sub Rastrear()

    End Sub

    ''' <summary>
    ''' Builds connection data from the INI section "Empresa" plus the numeric Value of the selected
    ''' item, such as "Empresa3"; a selected item is required. 026_UserSenhaCripto 2 or 1 decodes
    ''' the stored password with the last flag True or False, and any other value, including a
    ''' missing key, gives an empty password.
    ''' </summary>
    Private Function InfoBaseDadosArquivoApp() As InfoDB

        Dim strCapaAux As String = "Empresa" & Val(ServerComboBox.SelectedItem.Value)

        Dim infBase As New InfoDB

        infBase.BaseDados = ArquivosIniApi.LeINI(strCapaAux, "BADNome", AppRuntime.Config.IniFilePath, True, String.Empty)

        infBase.Usuario = ArquivosIniApi.LeINI(strCapaAux, "015_UsuarioBD", AppRuntime.Config.IniFilePath, True, String.Empty)

        If Val(ArquivosIniApi.LeINI(strCapaAux, "026_UserSenhaCripto", AppRuntime.Config.IniFilePath, True, String.Empty)) = 2 Then

            infBase.Senha = Seguranca.Cripto.DesCriptoPadrao(ArquivosIniApi.LeINI(strCapaAux, "016_SenhaBD", AppRuntime.Config.IniFilePath, True, String.Empty), LicenseManager.GetLicenseEndpoint(), False, True)

        ElseIf Val(ArquivosIniApi.LeINI(strCapaAux, "026_UserSenhaCripto", AppRuntime.Config.IniFilePath, True, String.Empty)) = 1 Then

            infBase.Senha = Seguranca.Cripto.DesCriptoPadrao(ArquivosIniApi.LeINI(strCapaAux, "016_SenhaBD", AppRuntime.Config.IniFilePath, True, String.Empty), LicenseManager.GetLicenseEndpoint(), False, False)

        Else

            infBase.Senha = String.Empty

        End If

        infBase.Tipo = CType(Val(ArquivosIniApi.LeINI(strCapaAux, "042_TipoDB", AppRuntime.Config.IniFilePath, True, String.Empty)), TiposBaseDados)

        infBase.Driver = ArquivosIniApi.LeINI(strCapaAux, "024_Driver", AppRuntime.Config.IniFilePath, True, String.Empty)

        infBase.Servidor = ArquivosIniApi.LeINI(strCapaAux, "002_Facebook", AppRuntime.Config.IniFilePath, True, String.Empty)

        Return infBase

    End Function

    ''' <summary>
    ''' Writes the progress text to the status label; the callers pass an empty string to clear it
    ''' on every exit.
    ''' </summary>
    Private Sub RegistraAcompanhamento(ByVal strMsg As String)
        StatusLabel.Text = strMsg
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Closing runs LoginForm_FormClosing, which shuts the application down unless a login was
        ' validated.
        Close()
    End Sub

    Private Sub LoginForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CopyrightLabel.Text = Replace(CopyrightLabel.Text, "{0}", My.Application.Info.Copyright)
        Initialize(False)
        Me.BringToFront()
        MyBase.Select()
        Base.SelecionaObjeto(UserTextBox, True, True)
    End Sub
End Class
