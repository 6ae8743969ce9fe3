' Implements a login window that picks a configured database connection, lists the access
' terminals stored in it, and signs a terminal in before handing control to the main form.
' Connections come from INI sections numbered 1 to 100 and are loaded by Initialize into the combo
' box. Changing the combo selection opens a short-lived connection to fill the terminal list, and
' selecting a terminal copies its alias into the user box. PerformLogin then opens the shared
' session database, authenticates, applies the license and update checks, and launches the main
' form. FormClosing uses ConexaoOk to decide whether the application keeps running or closes.
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Numeros
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms
Imports NORRARA.ArquivosIni
Imports NORRARA.Seguranca

Public NotInheritable Class DatabaseLoginForm

    ''' <summary>
    ''' Holds the result of AppSession.RunLoginLoop from the last login attempt; FormClosing reads
    ''' it to decide between showing the main form and closing the application.
    ''' </summary>
    Private ConexaoOk As Boolean
    ''' <summary>
    ''' Set once Initialize has completed its load, so later calls without ReLer do nothing.
    ''' </summary>
    Private Inicializado As Boolean

    ''' <summary>
    ''' Rebuilds the terminal list for the chosen connection, using its own temporary BaseDadosX
    ''' rather than the session database, and closes it before returning.
    ''' </summary>
    Private Sub ConnectionComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ConnectionComboBox.SelectedIndexChanged

        Dim BaseDadosX As NORRARA.Dados.BaseDadosX = Nothing
        Try
            If (Me.ConnectionComboBox.Items.Count > 0) AndAlso (Me.ConnectionComboBox.SelectedItem IsNot Nothing) AndAlso (LCase(Trim(Me.ConnectionComboBox.SelectedItem.Tag)) = "last") Then
                ' A combo Tag that evaluates to -1 skips the search entirely.
                If (Val(Me.ConnectionComboBox.Tag) = -1) Then
                    Exit Try
                End If
                Me.ConnectionComboBox.Tag = "#"
                Dim Pesquisar As String = String.Empty
                ' Prompts again while the user confirms an empty answer; cancelling makes Digitar
                ' return False and ends the loop with Pesquisar still blank.
                Do While NORRARA.Visual.Forms.Digitar("Qual Banco deseja Localizar?", "Localizador Banco de Dados", Pesquisar, 30, TiposDados.Caracter, False, String.Empty) AndAlso (Trim(Pesquisar).Length = 0)
                Loop
                If (Trim(Pesquisar).Length > 0) Then
                    Pesquisar = Pesquisar.Trim.ToLower
                    For I As Integer = 0 To Me.ConnectionComboBox.Items.Count - 1
                        ' Matching is a case-insensitive substring test on the item text, so
                        ' typing "loja" finds "3 - Loja Centro"; the first match wins.
                        If CType(Me.ConnectionComboBox.Items(I), ComboBoxItem).Text.ToLower.Contains(Pesquisar) Then
                            Me.ConnectionComboBox.Tag = String.Empty
                            If Me.ConnectionComboBox.SelectedIndex <> I Then Me.ConnectionComboBox.SelectedIndex = I Else ConnectionComboBox_SelectedIndexChanged(Me.ConnectionComboBox, New EventArgs)
                            ' Exit Try leaves this outer call without touching the list, because
                            ' the nested call has already filled it.
                            Exit Try
                        End If
                    Next
                    NORRARA.Geral.MsgBox("Banco de Dados pesquisado [" & Pesquisar & "] não encontrado", MsgBoxStyle.Information, String.Empty)
                End If
                Me.ConnectionComboBox.Tag = String.Empty
                ' With a blank answer or no match the selection falls back to index 0 the same
                ' way, and this outer call then carries on below and loads the list for that index
                ' as well.
                If Me.ConnectionComboBox.SelectedIndex <> 0 Then Me.ConnectionComboBox.SelectedIndex = 0 Else ConnectionComboBox_SelectedIndexChanged(Me.ConnectionComboBox, New EventArgs)
            End If
            Me.DatabaseListView.Items.Clear()
            ' Enabled is False while Initialize refills the combo, so selection changes raised
            ' during that refill skip the database query.
            If Me.ConnectionComboBox.Enabled And (Me.ConnectionComboBox.Items.Count > 0) And (Me.ConnectionComboBox.Text <> String.Empty) Then
                BaseDadosX = New NORRARA.Dados.BaseDadosX
                ' The form stays disabled while the temporary connection is open and is re-enabled
                ' on every exit path, including the Catch.
                Me.Enabled = False
                Dim LinkBD As InfoDB = GetConnectionInfo()
                If Not BaseDadosX.DBAbrir(LinkBD.BaseDados, LinkBD.Usuario, LinkBD.Senha, False, LinkBD.Driver, LinkBD.Servidor, LinkBD.Tipo, True, True, "Quadatro", False, String.Empty) Then
                    BaseDadosX = Nothing
                    Me.Enabled = True
                    Exit Try
                Else
                    Dim ErroG As String = String.Empty
                    Dim Tabela As NORRARA.Dados.Recordset = Nothing
                    ' TBExecutaSql returns the row count; zero or failure falls through to the
                    ' single "(Não Registrado)" placeholder item.
                    If BaseDadosX.TBExecutaSql("select imagem, apelido, alias from TerminaisAcesso;", Tabela, ErroG, False, String.Empty, False) > 0 Then
                        Do While Not Tabela.EOF
                            Dim imagem As Integer = Tabela.ValueInteger("imagem")
                            ' Out-of-range image indexes fall back to 0; with five images loaded,
                            ' a stored value of 7 or -1 shows image 0.
                            If (imagem >= Me.ItemImageList.Images.Count) OrElse (imagem < 0) Then imagem = 0
                            With Me.DatabaseListView.Items.Add(StrConv(Tabela.ValueStr("apelido"), VbStrConv.ProperCase), imagem)
                                .ToolTipText = Tabela.ValueStr("alias")
                                .Tag = Tabela.ValueStr("alias")
                            End With
                            Tabela.MoveNext()
                        Loop
                    Else
                        Me.DatabaseListView.Items.Add("(Não Registrado)", "(Não Registrado)").Tag = "(Não Registrado)"
                    End If
                    Tabela = Nothing
                    BaseDadosX.DBFechar()
                End If
            End If
            ' The first item is selected by default, then replaced below by the item remembered
            ' for this connection if one is found.
            If Me.DatabaseListView.Items.Count > 0 Then Me.DatabaseListView.Items(0).Selected = True
            ' BaseIndex is written per connection at the end of a successful login, keyed by the
            ' combo text, so each connection remembers its own last terminal.
            Dim Base_Index As String = Trim(LeINI(Me.ConnectionComboBox.Text, "BaseIndex", AppSession.CurrentState.AccessKey, True, String.Empty)).ToLower
            If Trim(Base_Index).Length > 0 Then
                For I As Integer = 0 To Me.DatabaseListView.Items.Count - 1
                    If Trim(CStr(Me.DatabaseListView.Items(I).Tag)).ToLower = Base_Index Then
                        Me.DatabaseListView.Items(I).Selected = True
                        Exit For
                    End If
                Next
            End If
            BaseDadosX = Nothing
            Me.Enabled = True
        Catch
            ' On any exception the temporary connection is closed only if it actually got
            ' connected.
            If (BaseDadosX IsNot Nothing) AndAlso BaseDadosX.DBConectado Then BaseDadosX.DBFechar()
            Me.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Opens the settings dialog and, only when it returns OK, forces Initialize to reread the
    ''' connection list from the INI file.
    ''' </summary>
    Private Sub SettingsButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SettingsButton.Click
        Dim djt As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        FormStateHelpers.ShowOrActivateForm(My.Forms.IFormHandle, True, False, True, True, String.Empty, DialogMode.Centralizado, djt)
        If (djt = System.Windows.Forms.DialogResult.OK) Then
            Me.Initialize(True)
        End If
    End Sub

    Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Click
        PerformLogin()
    End Sub

    ''' <summary>
    ''' Runs the whole sign-in: input checks, opening the session database, authentication, profile
    ''' setup, license and update gates, system loading, optional database update, and launch of the
    ''' main form. Each failure re-enables the form, clears the status and exits, closing the
    ''' session database on the later exits.
    ''' </summary>
    Private Sub PerformLogin()

        SetStatus("Iniciando validação")
        If Me.ConnectionComboBox.SelectedItem Is Nothing Then
            NORRARA.Geral.MsgBox("Favor selecionar o banco de dados de acesso", MsgBoxStyle.Exclamation, String.Empty)
            Me.ConnectionComboBox.Focus()
            SetStatus(String.Empty)
            Exit Sub
        End If
        If Trim(Me.UserTextBox.Text) = String.Empty Then
            NORRARA.Geral.MsgBox("Favor digitar o Terminal de Identificação no sistema", MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(Me.UserTextBox, True, True)
            SetStatus(String.Empty)
            Exit Sub
        End If
        Me.Enabled = False
        SetStatus("- Conectando base de dados")
        ' The session database object is reused across attempts; an existing connection is closed
        ' first so DBAbrir starts from a closed state.
        If (AppSession.GetDatabase() Is Nothing) Then
            AppSession.SetDatabase(New NORRARA.Dados.BaseDadosX)
        ElseIf (AppSession.GetDatabase().DBConectado()) Then
            AppSession.GetDatabase().DBFechar()
        End If
        Dim LinkBD As InfoDB = GetConnectionInfo()
        If Not AppSession.GetDatabase().DBAbrir(LinkBD.BaseDados, LinkBD.Usuario, LinkBD.Senha, True, LinkBD.Driver, LinkBD.Servidor, LinkBD.Tipo, False, True, "Quadatro", False, String.Empty) Then
            Me.Enabled = True
            SetStatus(String.Empty)
            Exit Sub
        Else
            Dim IdentificacaoT As String = String.Empty
            Dim Tipo As UserRole = UserRole.Nenhum
            ' On failure AuthenticateUser may return a message in IdentificacaoT, which is shown
            ' only when non-empty; on success Tipo carries the role used to build the profile.
            If Not AccessControl.AuthenticateUser(Me.UserTextBox.Text, Me.PasswordTextBox.Text, AppSession.GetDatabase().Conexao, Tipo, IdentificacaoT, False) Then
                If (IdentificacaoT <> String.Empty) Then
                    NORRARA.Geral.MsgBox(IdentificacaoT, MsgBoxStyle.Exclamation, String.Empty)
                End If
                Me.Enabled = True
                SetStatus(String.Empty)
                Exit Sub
            End If
            Dim BaseAtual As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            ' The access profile is stored as CurrentState.Logger and the address profile as
            ' CurrentState.FieldValues; the license, update and address reads below all go through
            ' FieldValues.
            Dim Perfil As New AccessProfile(BaseAtual, Me.UserTextBox.Text, Tipo)
            AppSession.SetDatabase(BaseAtual)
            AppSession.CurrentState.Logger = Perfil
            BaseAtual = AppSession.GetDatabase()
            Dim Endereco As New AddressProfile(BaseAtual)
            AppSession.SetDatabase(BaseAtual)
            AppSession.CurrentState.FieldValues = Endereco
            ' A database whose licensed-system mark is positive but differs from Quadatro is
            ' rejected; a mark of 0 or less is accepted.
            If (AppSession.CurrentState.FieldValues.ReadLicensedSystem(NORRARA.Licencas.Lorrania.Sistemas.Quadatro) > 0) AndAlso (AppSession.CurrentState.FieldValues.ReadLicensedSystem(NORRARA.Licencas.Lorrania.Sistemas.Quadatro) <> NORRARA.Licencas.Lorrania.Sistemas.Quadatro) Then
                NORRARA.Geral.ExibeErros("Base de dados [" & AppSession.CurrentState.FieldValues.ReadLicensedSystem(NORRARA.Licencas.Lorrania.Sistemas.Quadatro).ToString & "] incorreta para o Sistema" & vbNewLine & "Favor verificar script de atualização")
                Me.Enabled = True
                SetStatus(String.Empty)
                Exit Sub
            End If
            Dim DataNecessaria As Int64 = 202201041100 'Atualizações
            ' The update gate applies only to users without full access.
            If (AppSession.CurrentState.FieldValues IsNot Nothing) AndAlso (Not AppSession.CurrentState.Logger.IsFullAccess()) Then
                If Me.UpdateCheckBox.Checked Then
                    Dim AgoraW As Int64 = ValBigInt(AppSession.CurrentState.FieldValues.GetStoredValue("", ""))
                    ' When the stored value is at or above the threshold, only a Mestre terminal
                    ' may go on: equal lets it continue to the confirmation, greater blocks it as
                    ' incompatible, and any other role is blocked outright.
                    If (AgoraW >= DataNecessaria) Then
                        ' Single quotes in the user name are doubled before it is placed inside
                        ' the lookup text, and Val turns a missing or non-numeric result into 0.
                        Dim TipoW As UserRole = Val(AppSession.GetDatabase().TBLerCampoTabela("", "", "" & Replace(Me.UserTextBox.Text, "'", "''") & "'", False))
                        If (TipoW = UserRole.Mestre) Then
                            If (AgoraW > DataNecessaria) Then
                                NORRARA.Geral.ExibeErros("Atualização do Banco de Dados incompatível com Sistema Quadatro")
                                If AppSession.GetDatabase() IsNot Nothing Then AppSession.GetDatabase().DBFechar()
                                Me.Enabled = True
                                SetStatus(String.Empty)
                                Exit Sub
                            End If
                        Else
                            NORRARA.Geral.MsgBox("Banco de Dados bloqueado, necessário atualização este Terminal de Acesso!", MsgBoxStyle.Exclamation, String.Empty)
                            If AppSession.GetDatabase() IsNot Nothing Then AppSession.GetDatabase().DBFechar()
                            Me.Enabled = True
                            SetStatus(String.Empty)
                            Exit Sub
                        End If
                    End If
                    ' Even when the gate passes, the user must confirm the update; the default
                    ' button is the second one.
                    If Not (NORRARA.Geral.MsgBox_Confirmacao("Base de Dados Local será ATUALIZADO, deseja continuar?", MsgBoxStyle.DefaultButton2, String.Empty)) Then
                        If AppSession.GetDatabase() IsNot Nothing Then AppSession.GetDatabase().DBFechar()
                        Me.Enabled = True
                        SetStatus(String.Empty)
                        Exit Sub
                    End If
                Else
                    ' Without the update box checked, only a local database below the threshold
                    ' asks about updating; declining ends the login, while accepting continues
                    ' without running the update steps.
                    If AppSession.GetDatabase().DBEstaLocal Then
                        If (ValBigInt(AppSession.CurrentState.FieldValues.GetStoredValue("", "")) < DataNecessaria) Then
                            If Not (NORRARA.Geral.MsgBox_Pergunta("Deseja atualizar Base de Dados?", MsgBoxStyle.DefaultButton2, String.Empty)) Then
                                If AppSession.GetDatabase() IsNot Nothing Then AppSession.GetDatabase().DBFechar()
                                Me.Enabled = True
                                SetStatus(String.Empty)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
            SetStatus("Carregando parâmetros do Sistema")
            ' ConexaoOk is kept in the field so FormClosing knows whether login succeeded.
            ConexaoOk = AppSession.RunLoginLoop(False, False)
            If Not ConexaoOk Then
                If AppSession.GetDatabase() IsNot Nothing Then AppSession.GetDatabase().DBFechar()
                Me.Enabled = True
                NORRARA.Visual.Forms.Foco(Me.UserTextBox, True, True)
                SetStatus(String.Empty)
                Exit Sub
            End If
            If Not (AppSession.ActiveHandle Is Nothing) Then AppSession.ActiveHandle = Nothing
            AppSession.ActiveHandle = New DatabaseManager
            ' The manager is kept only when it reports loaded databases; otherwise ActiveHandle is
            ' left as Nothing, which the later null checks rely on.
            If Not AppSession.ActiveHandle.HasDatabasesLoaded() Then AppSession.ActiveHandle = Nothing
            'Form Em espera
            Dim Po As New NORRARA.Visual.PopUpProgress(My.Forms.MainForm)
            ' The wait popup is bound to MainForm and published on AppSession for use by the
            ' following steps.
            AppSession.ProgressPopup = Po

            ' The update runs through MainForm2, which is disposed and cleared afterwards;
            ' FieldValues is reloaded so later reads see the updated data.
            If Me.UpdateCheckBox.Checked Then
                SetStatus("Atualizando versão do Banco de Dados")
                Me.Enabled = False
                My.Forms.MainForm2.Hide()
                My.Forms.MainForm2.RunAllSteps(Me, New EventArgs)
                AppSession.CurrentState.FieldValues.Reload()
                My.Forms.MainForm2.RegisterHolidays()
                My.Forms.MainForm2.Dispose()
                My.Forms.MainForm2 = Nothing
                AppSession.CurrentState.FieldValues.SaveValue("", "", CStr(DataNecessaria), True)
                If AppSession.ActiveHandle IsNot Nothing Then AppSession.ActiveHandle.WriteRegistryAll("", "", CStr(DataNecessaria))
                Me.Enabled = True
            End If
            ' A database stamped for NORRARA is restamped for Quadatro.
            If AppSession.CurrentState.FieldValues.ReadLicensedSystem(NORRARA.Licencas.Lorrania.Sistemas.NORRARA) = NORRARA.Licencas.Lorrania.Sistemas.NORRARA Then
                AppSession.CurrentState.FieldValues.StoreLicensedSystem(NORRARA.Licencas.Lorrania.Sistemas.Quadatro, True)
            End If
            SetStatus("Executando rotinas de inicialização do Sistema")
            AppSession.ValidateActivation(False)
            ' Val turns empty or non-numeric address fields into 0.
            AppSession.CurrentState.Number = Val(AppSession.CurrentState.FieldValues.GetAddressField(""))
            AppSession.CurrentState.RoundingDigits = Val(AppSession.CurrentState.FieldValues.GetAddressField(""))
            '
            SetStatus("Carregando ambiente gráfico")
            If (My.Forms.MainForm Is Nothing) Then
                My.Forms.MainForm.Hide()
            End If
            ' When the session is not authorized and the main form is hidden, the main form is
            ' initialized in its waiting mode first.
            If Not AppSession.CurrentState.IsAuthorized AndAlso Not My.Forms.MainForm.Visible Then
                SetStatus("- Mostrar Form de aviso até iniciar")
                My.Forms.MainForm.Initialize(True)
            End If

            ' Combo text starts with the section number, so "3 - Matriz" saves 3; the search entry
            ' gives 0 and is not remembered.
            If Val(Me.ConnectionComboBox.Text) > 0 Then NORRARA.ArquivosIni.GravaINI("Bancos de Dados", "Ultimo", Me.ConnectionComboBox.Text, AppSession.CurrentState.AccessKey, True, String.Empty)

            With My.Forms.MainForm
                .RefreshTree(True)

                SetStatus("Carregando ambiente gráfico")
                My.Forms.MainForm.ConnectAndLaunch(True, False)
                ' The main form is shown disabled, DoEvents lets it paint, HandleFormShown runs,
                ' and only then is it re-enabled and focused.
                If Not AppSession.CurrentState.IsAuthorized Then
                    My.Forms.MainForm.Enabled = False
                    My.Forms.MainForm.Show()
                    Application.DoEvents()
                    My.Forms.MainForm.HandleFormShown(Me, New EventArgs)
                    My.Forms.MainForm.Enabled = True
                    My.Forms.MainForm.Focus()
                End If

                SetStatus("Carregando módulos")
                If (AppSession.GetDatabase() IsNot Nothing) AndAlso (AppSession.GetDatabase().DBConectado) Then
                    My.Forms.MainForm.BringToFront()
                    Application.DoEvents()
                End If
                My.Forms.MainForm.LoadAlerts()

                ' Stores the profile's module name as this connection's BaseIndex, which the
                ' selection handler reads back to preselect the terminal next time.
                NORRARA.ArquivosIni.GravaINI(Me.ConnectionComboBox.Text, "BaseIndex", AppSession.CurrentState.Logger.GetModuleName(), AppSession.CurrentState.AccessKey, True, String.Empty)
                If (AppSession.GetDatabase() IsNot Nothing) AndAlso AppSession.GetDatabase().DBConectado Then
                    AppSession.CurrentState.Logger.WriteAccessLog(AppSession.GetDatabase().Conexao, String.Empty)
                    ' The access log is written and ActiveHandle released only while the session
                    ' connection is still open.
                    If (AppSession.ActiveHandle IsNot Nothing) Then AppSession.ActiveHandle.ReleaseAll()
                End If

                AppSession.LoadMailSettings()

                Me.Enabled = True
                SetStatus(String.Empty)
                ' The login form is disposed once the main form has been launched.
                MyBase.Dispose()
                Application.DoEvents()
            End With
        End If

    End Sub

    ''' <summary>
    ''' Loads images, title, version and the connection list; runs once unless ReLer is True, as
    ''' after the settings dialog returns OK.
    ''' </summary>
    Public Shadows Sub Initialize(Optional ByVal ReLer As Boolean = False)
        If ReLer OrElse Not Inicializado Then
            AppSession.InitializeEnvironment()
            If (AppSession.GetDatabase() IsNot Nothing) Then AppSession.GetDatabase().DBFechar()
            Me.DatabaseListView.LargeImageList = Nothing
            Me.DatabaseListView.SmallImageList = Nothing
            ResourceLoader.LoadImageList(Me.ItemImageList, 32, True)
            Me.DatabaseListView.LargeImageList = Me.ItemImageList
            Me.DatabaseListView.SmallImageList = Me.ItemImageList
            Me.Icon = ResourceLoader.LoadIcon("Emblema.ico", 0)
            Me.SettingsButton.Image = ResourceLoader.LoadImage("Actions-format-indent-more-icon.png", 16)
            Me.LogoPictureBox.Image = ResourceLoader.LoadImage("Apps-Database-icon.png", 64)
            Me.TitleLabel.Text = My.Application.Info.Title
            With My.Application.Info.Version
                ' VersionLabel's design text is the format string; once formatted its placeholders
                ' are gone, so a reload leaves it unchanged.
                Me.VersionLabel.Text = String.Format(Me.VersionLabel.Text, .Major, .Minor, .Revision)
            End With
            Me.ConnectionComboBox.Enabled = False
            Me.ConnectionComboBox.Items.Clear()
            ' Only sections "Banco de Dados - 1" through "Banco de Dados - 100" with a non-empty
            ' description are listed, each shown as "number - description" so Val can recover the
            ' number.
            For I As Integer = 1 To 100
                Dim Re As String = NORRARA.ArquivosIni.LeINI("Banco de Dados - " & I, "Descrição", AppSession.CurrentState.AccessKey, True, String.Empty)
                If Re <> String.Empty Then
                    Dim coo As New NORRARA.Visual.ComboBoxItem(I & " - " & Re, ResourceLoader.LoadImage("Actions-format-indent-more-icon.png", 16), String.Empty, String.Empty)
                    Me.ConnectionComboBox.Items.Add(coo)
                End If
            Next
            ' The search entry appears only when there are more than ten connections.
            If Me.ConnectionComboBox.Items.Count > 10 Then
                Dim coo As New NORRARA.Visual.ComboBoxItem("Selecionar entre todos", ResourceLoader.LoadImage("last", 16), String.Empty, "last")
                Me.ConnectionComboBox.Items.Add(coo)
            End If
            Me.ConnectionComboBox.Enabled = True
            ' The last used connection number is matched with Val against each item; selecting it
            ' raises SelectedIndexChanged and fills the terminal list.
            Dim BD As Integer = Val(NORRARA.ArquivosIni.LeINI("Bancos de Dados", "Ultimo", AppSession.CurrentState.AccessKey, True, String.Empty))
            If BD > 0 Then
                For I As Integer = 0 To Me.ConnectionComboBox.Items.Count - 1
                    If Val(Me.ConnectionComboBox.Items(I).Text) = BD Then
                        Me.ConnectionComboBox.SelectedIndex = I
                        ' Returning here leaves Inicializado False, so a later call without ReLer
                        ' runs the load again.
                        Exit Sub
                    End If
                Next
            End If
            ' Without a remembered match the first connection is selected, which also loads its
            ' terminal list.
            If Me.ConnectionComboBox.Items.Count > 0 Then Me.ConnectionComboBox.SelectedIndex = 0
            Inicializado = True
        End If
    End Sub

    Private Sub DatabaseLoginForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' After a successful login, a lost session connection closes the application; an open one
        ' shows the main form if the session is not authorized.
        If ConexaoOk Then
            If AppSession.GetDatabase() Is Nothing OrElse Not AppSession.GetDatabase().DBConectado Then
                AppSession.CloseApplication(False)
            Else
                'Mostrar form em espera
                If Not AppSession.CurrentState.IsAuthorized Then
                    My.Forms.MainForm.Show()
                    NORRARA.Visual.Forms.DoEvents()
                    My.Forms.MainForm.HandleFormShown(Me, New EventArgs)
                    My.Forms.MainForm.Focus()
                End If
            End If
        End If
        ' The list view is detached from the image list before its images are cleared.
        Me.DatabaseListView.LargeImageList = Nothing
        Me.DatabaseListView.SmallImageList = Nothing
        Me.ItemImageList.Images.Clear()
        MyBase.Dispose()

        ' Any close without a successful login ends the application.
        If Not ConexaoOk Then
            AppSession.CloseApplication(False)
        End If

    End Sub

    Private Sub DatabaseListView_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles DatabaseListView.DoubleClick
        PerformLogin()
    End Sub

    Private Sub DatabaseListView_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles DatabaseListView.ItemSelectionChanged
        ' Selecting a terminal copies its alias Tag into the user box, including the "(Não
        ' Registrado)" placeholder.
        If (e.Item IsNot Nothing) AndAlso (e.Item.Tag <> String.Empty) Then
            Me.UserTextBox.Text = CStr(e.Item.Tag)
        End If
    End Sub

    ''' <summary>
    ''' Builds the connection settings for the selected combo item; callers must ensure SelectedItem
    ''' is set, since its text is read directly.
    ''' </summary>
    Private Function GetConnectionInfo() As InfoDB
        ' The number before the dash picks the section: "12 - Matriz" reads "Banco de Dados - 12".
        Dim Secao As String = "Banco de Dados - " & Val(Me.ConnectionComboBox.SelectedItem.Text)
        Dim RRR As New InfoDB
        RRR.BaseDados = NORRARA.ArquivosIni.LeINI(Secao, "Base", AppSession.CurrentState.AccessKey, True, String.Empty)
        RRR.Usuario = NORRARA.ArquivosIni.LeINI(Secao, "Usuário", AppSession.CurrentState.AccessKey, True, String.Empty)
        ' Protegido 2 and 1 both decrypt the stored password, differing only in the last
        ' DesCriptoPadrao flag; any other value means an empty password.
        If Val(NORRARA.ArquivosIni.LeINI(Secao, "Protegido", AppSession.CurrentState.AccessKey, True, String.Empty)) = 2 Then
            RRR.Senha = NORRARA.Seguranca.Cripto.DesCriptoPadrao(NORRARA.ArquivosIni.LeINI(Secao, "Senha", AppSession.CurrentState.AccessKey, True, String.Empty), "Banco de Dados - ", False, True)
        ElseIf Val(NORRARA.ArquivosIni.LeINI(Secao, "Protegido", AppSession.CurrentState.AccessKey, True, String.Empty)) = 1 Then
            RRR.Senha = NORRARA.Seguranca.Cripto.DesCriptoPadrao(NORRARA.ArquivosIni.LeINI(Secao, "Senha", AppSession.CurrentState.AccessKey, True, String.Empty), "Banco de Dados - ", False, False)
        Else
            RRR.Senha = String.Empty
        End If
        RRR.Tipo = Val(NORRARA.ArquivosIni.LeINI(Secao, "Tipo", AppSession.CurrentState.AccessKey, True, String.Empty))
        RRR.Driver = NORRARA.ArquivosIni.LeINI(Secao, "Driver", AppSession.CurrentState.AccessKey, True, String.Empty)
        RRR.Servidor = NORRARA.ArquivosIni.LeINI(Secao, "Servidor", AppSession.CurrentState.AccessKey, True, String.Empty)
        Return RRR
    End Function

    Private Sub SetStatus(ByVal Texto As String)
        Me.StatusLabel.Text = Texto
    End Sub


    Private Sub DatabaseLoginForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.CopyrightLabel.Text = Replace(Me.CopyrightLabel.Text, "%COPYRIGHT%", My.Application.Info.Copyright)
        Me.Initialize()
        Me.BringToFront()
        Me.Select()
        NORRARA.Visual.Forms.Foco(Me.UserTextBox, True, True)
    End Sub

End Class
