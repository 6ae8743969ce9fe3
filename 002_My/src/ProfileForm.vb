' A Windows Forms dialog for creating or editing one stored profile record, identified by an
' integer id, together with its list of destinations. Initialize fills the day and time combos,
' builds the tree's single "app" root and strikes out the radio options whose settings are
' unavailable. LoadProfile fills the controls from RecordRepository and ConfigManager and relies
' on the combo lists that Initialize builds. Destinations are child nodes of "app" whose ImageKey
' ("folder", "database", "Pasta") gives the entry kind and whose Tag holds the path or connection
' XML. The OK button runs SaveProfile, which validates the input, turns each child node into a
' ConfigManager slot and saves through RecordRepository.
Partial Public NotInheritable Class ProfileForm

    ''' <summary>
    ''' Record id given to LoadProfile; SaveProfile writes it as Number, and the OK and Delete
    ''' handlers use it again for the same record.
    ''' </summary>
    Private id_sqldb As Integer = 0

    ''' <summary>
    ''' Set at the end of Initialize so that a later Initialize(False) skips rebuilding the lists.
    ''' </summary>
    Private DadosInicializados As Boolean

    Private Sub ProfileForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = NORRARA.ResLib.RecIcone(NORRARA_lang.icon_sistema, 0)
        Me.BrowseFolderButton.Image = NORRARA.ResLib.RecImagem(NORRARA_lang.icon_HelpLinkMsgBox, 32)
    End Sub

    Private Sub ProfileForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns False with ErrInfo set only when an existing record belongs to another account type;
    ''' any other outcome, including a failed load, ends in True.
    ''' </summary>
    Public Function LoadProfile(ByVal id As Integer, ByRef ErrInfo As String) As Boolean
        Me.id_sqldb = id
        Dim IsNovo As Boolean = False
        Dim cfg As New RecordRepository(SyncEntry.ActiveDatabase)

        '' Inicializando dados
        Dim Dados As StorageTarget = Nothing
        ' Any False from Load is read as "new profile", so an id with no readable record opens a
        ' blank form with the Delete button hidden.
        IsNovo = Not cfg.Load(Me.id_sqldb, Dados, ErrInfo)
        ' AndAlso makes sure Account is only read when Load actually filled Dados.
        If Not IsNovo AndAlso (Dados.Account <> ActivationChoice.EmailAppSistema) Then
            ErrInfo = "Não é possível editar agendamentos do tipo: " & Me.id_sqldb & "."
            Return False
        End If

        '' Ajusta o layout do formulário 
        If IsNovo Then
            Me.Text = NORRARA_lang.nf_Salva_Text_Titulo
        Else
            Me.Text = NORRARA_lang.nf_Salva_Text_Titulo2 & Me.id_sqldb & ")"
        End If

        '' Inicializar layout da tela principal
        Me.DeleteButton.Visible = Not IsNovo
        ' The tree is rebuilt from an empty root so that repeated loads never pile up destinations
        ' from an earlier call.
        Me.ResetNodes()

        If IsNovo Then
            Me.EnabledCheckBox.Checked = False

            Me.NameTextBox.Text = String.Empty
            Me.FolderTextBox.Text = String.Empty

            Me.TimeCombo.SelectedIndex = 0
            Me.ActiveCheckBox.Checked = False
            Me.DefaultRadio.Checked = True
            Me.ConfirmCheckBox.Checked = False

            Me.EnableComboCheckBox.Checked = False

            Me.DatabaseTypeCombo.SelectedIndex = 0

            Me.NameTextBox.ReadOnly = False
        Else
            ' Reads the stored settings for the same id; the values below are copied into the
            ' controls in the same order SaveProfile writes them back.
            Dim cfg_sql As New ConfigManager(SyncEntry.ActiveDatabase, Me.id_sqldb, ErrInfo)

            Me.EnabledCheckBox.Checked = cfg_sql.GetProfile().Enabled
            Me.NameTextBox.Text = cfg_sql.GetProfile().Label
            Me.FolderTextBox.Text = cfg_sql.GetDirectory()

            ' The stored time text is looked up among the combo items; without credentials index
            ' 0, the "select hour" placeholder, is used.
            If cfg_sql.GetProfile().HasCredentials() Then
                Me.TimeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.TimeCombo, cfg_sql.GetProfile().JsonCredentials, False, False, -1)
            Else
                Me.TimeCombo.SelectedIndex = 0
            End If

            ' An enabled profile that has a chosen time gets a read-only name; for example, index
            ' 5 (01:00) with Enabled checked locks the text box.
            Me.NameTextBox.ReadOnly = (Me.TimeCombo.SelectedIndex > 0 AndAlso Me.EnabledCheckBox.Checked)
            Me.ActiveCheckBox.Checked = cfg_sql.IsOtherFlagSet()

            ' Compactar maps to CompressRadio, Email to SevenZipRadio and anything else to
            ' DefaultRadio; SaveProfile applies the reverse mapping, with Copy for the default
            ' radio.
            If cfg_sql.GetMode() = ConfigManager.DisplayMode.Compactar Then
                Me.CompressRadio.Checked = True
            ElseIf cfg_sql.GetMode() = ConfigManager.DisplayMode.Email Then
                Me.SevenZipRadio.Checked = True
            Else
                Me.DefaultRadio.Checked = True
            End If

            Me.ConfirmCheckBox.Checked = cfg_sql.GetProfile().IsSet
            Me.EnableComboCheckBox.Checked = cfg_sql.IsFlagSet()
            ' The stored timeout is turned into text and matched against the combo items;
            ' SaveProfile reads it back with CInt(Val(combo text)).
            Me.DatabaseTypeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.DatabaseTypeCombo, cfg_sql.GetTimeout().ToString(), True, True, -1)

            ' Only the slot indices reported as used are visited, and each slot still has to pass
            ' IsUsed before it becomes a node.
            Dim weekends As Byte() = cfg_sql.GetUsedSlotIndices()

            For Each ckbDay As Byte In weekends

                Dim RecWeekend As ConfigManager.SlotEntry = cfg_sql.GetSlot(ckbDay)
                If RecWeekend.IsUsed() Then

                    Dim str_key As String = String.Empty
                    Dim obj_img As String = String.Empty
                    Dim txt_tag As String = String.Empty

                    ' The entry kind decides the node's image key and Tag; SaveProfile maps those
                    ' same image keys back to entry kinds, so the two mappings must be kept in
                    ' step.
                    Select Case RecWeekend.Kind
                        Case ConfigManager.EntryKind.Local
                            str_key = RecWeekend.GetValue()
                            obj_img = "folder"
                            txt_tag = NORRARA.Arquivos.AdDirSep(RecWeekend.GetValue(), False, String.Empty, False)

                        Case ConfigManager.EntryKind.FTP
                            Dim FTPConfig As NORRARA.Dados.InfoDB = RecWeekend.GetDatabase()
                            ' The display text joins type, server and database, for example
                            ' "Default-srv01-vendas", the same format EditConnection writes.
                            str_key = FTPConfig.Tipo.ToString & "-" & FTPConfig.Servidor & "-" & FTPConfig.BaseDados
                            FTPConfig = Nothing
                            obj_img = "database"
                            txt_tag = RecWeekend.GetDatabase().ToXml()

                        Case Else
                            str_key = RecWeekend.GetValue()
                            obj_img = "Pasta"
                            txt_tag = RecWeekend.GetValue()
                    End Select

                    ' The Tag, not the display text, is what the duplicate checks and SaveProfile
                    ' read.
                    Me.DestinationTree.Nodes.Item("app").Nodes.Add(String.Empty, str_key, obj_img, obj_img).Tag = txt_tag
                End If
                RecWeekend = Nothing
            Next
            cfg_sql = Nothing
        End If
        ' Selecting the root runs AfterSelect with a node that has no parent, which disables
        ' Remove and Edit.
        Me.DestinationTree.SelectedNode = Me.DestinationTree.Nodes.Item("app")
        Me.DestinationTree.ExpandAll()

        ' Retorno normal
        Return True
    End Function

    Private Sub AddMenuButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddMenuButton.Click
        ' SaveProfile stores each node position with CByte, so once 256 destinations exist
        ' (positions 0-255) no more can be added.
        If Me.DestinationTree.Nodes.Item("app").Nodes.Count > Byte.MaxValue Then
            NORRARA.Geral.ExibeErros(NORRARA_lang.nf_Salva_Erro_QtdDestinos & Byte.MaxValue & NORRARA_lang.nf_Salva_Erro_QtdDestinos_p2)
        Else
            ' Each menu entry returns its key as the chosen option: "folder", "Pasta", "database",
            ' or BancoIdSel plus a position for a saved database.
            Dim menu As New NORRARA.Visual.PopUpMenu
            menu.Title = NORRARA_lang.sys_PastaDestino
            'Menu suspenso
            menu.AddMenu(NORRARA_lang.nf_Salva_Text_SelectDir, "folder", False, False, True, True, Nothing)
            menu.AddMenu(NORRARA_lang.nf_Salva_Text_ConectarServidor, "Pasta", False, False, True, True, Nothing)
            menu.AddMenu(NORRARA_lang.nf_Salva_Key_Customizados, String.Empty, False, False, True, True, Nothing)
            menu.AddMenu("nf_Salva_Text_ConectarBanco", "database", False, False, True, True, Nothing)
            'Submenu, bases de dados disponíveis no servidor
            Dim itens As NORRARA.Dados.InfoDB() = (New DatabaseConnectionManager).LoadSavedDatabases()
            If itens IsNot Nothing AndAlso itens.Length > 0 Then
                'Submenu, divisor
                menu.AddMenu(NORRARA_lang.nf_Salva_Key_Customizados, String.Empty, False, False, True, True, Nothing)
                ' i is raised for every saved item, including the skipped non-Default ones, so
                ' each suffix is the item's 1-based array position; key ending in 3 selects
                ' itens(2).
                Dim i As Integer = 1
                For Each Item As NORRARA.Dados.InfoDB In itens
                    If (Item.Tipo = NORRARA.Dados.TiposDB.Default) Then
                        menu.AddMenu(Item.BaseDados, NORRARA_lang.nf_Salva_Key_BancoIdSel & i, False, False, True, True, Nothing)
                    End If
                    i += 1
                Next
            End If
            Dim opcao As String = menu.ShowPopupMenu(Me.AddMenuButton)
            Select Case opcao
                Case "folder"
                    Me.AddFolder()
                Case "Pasta"
                    Me.AddDatabaseFile(String.Empty)
                Case "database"
                    Me.EditConnection(False)
                Case Else
                    ' The digits in the option key become idSel, and only a positive value is used
                    ' as an index into itens.
                    If opcao.StartsWith(NORRARA_lang.nf_Salva_Key_BancoIdSel) Then
                        Dim idSel As Integer = NORRARA.Numeros.ValInt(NORRARA.Formatacao.So_Numeros(opcao, False))
                        If idSel > 0 Then
                            Me.AddDatabaseFile(itens(idSel - 1).BaseDados)
                        End If
                    End If
            End Select
            itens = Nothing
            menu = Nothing
        End If

    End Sub

    ''' <summary>
    ''' With a blank name a file dialog supplies the path; a blank or missing file stops here, and a
    ''' path already present in any node's Tag is ignored.
    ''' </summary>
    Private Sub AddDatabaseFile(ByVal pNameBD As String)
        If String.IsNullOrWhiteSpace(pNameBD) Then
            Dim pasta As String = String.Empty
            If NORRARA.Arquivos.DialogoAbrirArquivo(pasta, NORRARA_lang.nf_Dialogo_Selecione_arquivo, String.Empty, NORRARA_lang.nf_Dialogo_Selecione_Config_DB) Then
                pNameBD = pasta
            End If
        End If
        If String.IsNullOrWhiteSpace(pNameBD) Then
            Return
        ElseIf Not NORRARA.Arquivos.ArquivoExiste(pNameBD, False) Then
            MsgBox(NORRARA_lang.nf_Salva_Erro_Arquivo_BD_Inexistente, MsgBoxStyle.Exclamation)
            Return
        End If
        For Each itens As TreeNode In Me.DestinationTree.Nodes.Item("app").Nodes
            ' Comparison is trimmed and case-insensitive and runs across all destination kinds, so
            ' a file path already listed under another image is also skipped.
            If LCase(Trim(pNameBD)) = LCase(Trim(CStr(itens.Tag))) Then
                Return
            End If
        Next
        ' Adicionando itens na arvore
        Me.DestinationTree.Nodes.Find("app", True)(0).Nodes.Add(String.Empty, pNameBD, "Pasta", "Pasta").Tag = pNameBD
        Me.DestinationTree.Nodes(0).Expand()
        ' Selecting the new node runs AfterSelect, which enables Remove for it.
        Me.DestinationTree.SelectedNode = Me.DestinationTree.Nodes.Item("app").LastNode
    End Sub

    Private Sub AddFolder()
        Dim pasta As String = String.Empty
        If Not NORRARA.Arquivos.DialogoSelecionarPasta(pasta, String.Empty, NORRARA_lang.nf_Dialogo_Selecione_Pasta, Me) Then
            Return
        ElseIf Not NORRARA.Arquivos.DirExiste(pasta, True, String.Empty) Then
            MsgBox(NORRARA_lang.nf_Salva_Erro_Pasta_Inexistente, MsgBoxStyle.Exclamation)
            Return
        End If
        ' The path is put through AdDirSep before the duplicate test, the same call LoadProfile
        ' applies to Local slot values, so loaded and newly picked folders are compared in the
        ' same form.
        pasta = NORRARA.Arquivos.AdDirSep(pasta, False, String.Empty, False)

        For Each itens As TreeNode In Me.DestinationTree.Nodes.Item("app").Nodes
            If LCase(Trim(pasta)) = LCase(Trim(CStr(itens.Tag))) Then
                Return
            End If
        Next

        ' Adicionando itens na arvore
        Me.DestinationTree.Nodes.Find("app", True)(0).Nodes.Add(String.Empty, pasta, "folder", "folder").Tag = pasta
        Me.DestinationTree.Nodes(0).Expand()
        Me.DestinationTree.SelectedNode = Me.DestinationTree.Nodes.Item("app").LastNode
    End Sub

    ''' <summary>
    ''' With alterar True the selected "database" node is edited; any other selection falls back to
    ''' adding a new connection node.
    ''' </summary>
    Private Sub EditConnection(ByVal alterar As Boolean)
        If alterar Then
            If Me.DestinationTree.SelectedNode Is Nothing OrElse Me.DestinationTree.SelectedNode.ImageKey <> "database" Then
                alterar = False
            End If
        End If

        My.Forms.ConnectionForm.Initialize(True)
        ' The connection form is loaded with the selected node's XML when editing, otherwise with
        ' an empty string.
        My.Forms.ConnectionForm.LoadConnection(If(alterar, Trim(CStr(Me.DestinationTree.SelectedNode.Tag)), String.Empty))
        My.Forms.ConnectionForm.Text = "nf_Salva_Text_Conexao" & If(alterar, "nf_Salva_Text_Alterar", NORRARA_lang.sys_PastaDestino)
        If My.Forms.ConnectionForm.ShowDialog(Me) = DialogResult.OK Then
            Dim sXml As String = My.Forms.ConnectionForm.BuildConnectionXml()
            If Not alterar Then
                ' The new node is selected first so that the lines below fill in its text and Tag.
                Me.DestinationTree.SelectedNode = Me.DestinationTree.Nodes.Item("app").Nodes.Add(String.Empty, String.Empty, "database", "database")
            End If
            Dim my_ftp As NORRARA.Dados.InfoDB = Nothing
            my_ftp.FromXml(sXml)
            Me.DestinationTree.SelectedNode.Text = my_ftp.Tipo.ToString & "-" & my_ftp.Servidor & "-" & my_ftp.BaseDados
            my_ftp = Nothing
            Me.DestinationTree.SelectedNode.Tag = sXml
        End If
        ' Clearing the My.Forms default instance makes the next use of ConnectionForm create a new
        ' form.
        My.Forms.ConnectionForm = Nothing
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' DialogResult None keeps the dialog open when SaveProfile fails; OK is set only after a
        ' successful save.
        Me.DialogResult = DialogResult.None
        If (Me.SaveProfile()) Then
            '' Tratamento reg resp
            Dim configuracao As New ConfigWriter
            Dim pasta_padrao As String = String.Empty
            configuracao.Ler_parms(Me.id_sqldb, pasta_padrao, String.Empty)

            '' Exeuta tratamento respsql
            If Me.EnabledCheckBox.Checked AndAlso Me.TimeCombo.SelectedIndex > 0 Then
                pasta_padrao = String.Empty
                Dim msg_erro As String = String.Empty
                ' pasta_padrao is passed in the position where LoadProfile passes ErrInfo, and its
                ' content is included in the error shown below.
                Dim salvar_sql As New ConfigManager(SyncEntry.ActiveDatabase, Me.id_sqldb, pasta_padrao)
                If Not configuracao.Salvar(salvar_sql.GetProfile(), pasta_padrao, msg_erro, True) Then
                    NORRARA.Geral.ExibeErros(NORRARA_lang.nf_Salva_Erro_RespSql & pasta_padrao & " | " & msg_erro)
                End If
            End If
            configuracao = Nothing

            '' Verificando program de compressão
            Dim ErrMsg_Zip As String = String.Empty
            ' The compressor checks come after the save, so a missing program only produces a
            ' warning and the dialog still closes with OK.
            If Me.CompressRadio.Checked Then
                Dim Compressor As String = NORRARA.ArquivosZip.LocalizarWinRar(String.Empty)
                If Compressor = String.Empty OrElse Not NORRARA.Arquivos.ArquivoExiste(Compressor, False) Then
                    ErrMsg_Zip &= NORRARA_lang.nf_Salva_ZipError1
                End If
            ElseIf Me.SevenZipRadio.Checked Then
                Dim Compressor As String = NORRARA.ArquivosZip.Localizar7Zip(String.Empty)
                If Compressor = String.Empty OrElse Not NORRARA.Arquivos.ArquivoExiste(Compressor, False) Then
                    ErrMsg_Zip &= NORRARA_lang.nf_Salva_7zipError1
                End If
            End If
            '' Exibe menssagem de aviso
            If ErrMsg_Zip <> String.Empty Then
                MsgBox(NORRARA_lang.nf_Salva_ZipError2 & ErrMsg_Zip)
            End If
            '' Retorno normal
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    '' Seleção da pasta de destino
    Private Sub BrowseFolderButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseFolderButton.Click
        Dim origem As String = String.Empty
        If NORRARA.Arquivos.DialogoSelecionarPasta(origem, String.Empty, NORRARA_lang.nf_Dialogo_Selecione_Mapa_Banco, Me) Then
            If NORRARA.Arquivos.DirExiste(origem, True, String.Empty) Then
                Me.FolderTextBox.Text = NORRARA.Arquivos.AdDirSep(origem, False, String.Empty, False)
            End If
        End If
    End Sub

    '' Remover itens do treeview
    Private Sub RemoveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveButton.Click
        ' Nodes without a parent are the "app" root, which is never removed.
        If Me.DestinationTree.SelectedNode IsNot Nothing AndAlso Not Me.DestinationTree.SelectedNode.Parent Is Nothing Then
            Me.DestinationTree.SelectedNode.Remove()
        End If
    End Sub

    '' Editar itens do treeview
    Private Sub EditButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditButton.Click
        ' EditConnection itself switches to adding when the selected child is not a "database"
        ' node.
        If Me.DestinationTree.SelectedNode IsNot Nothing AndAlso Not Me.DestinationTree.SelectedNode.Parent Is Nothing Then
            Me.EditConnection(True)
        End If
    End Sub

    ''' <summary>
    ''' ForceRefresh, True by default, rebuilds the lists even if they were already filled; False
    ''' rebuilds them only on the first call.
    ''' </summary>
    Public Sub Initialize(Optional ByVal ForceRefresh As Boolean = True)
        If ForceRefresh OrElse Not DadosInicializados Then

            Me.DatabaseTypeCombo.Items.Clear()

            Me.DatabaseTypeCombo.Items.Add("Segunda")
            Me.DatabaseTypeCombo.Items.Add("Segunda")
            Me.DatabaseTypeCombo.Items.Add("Terça")
            Me.DatabaseTypeCombo.Items.Add("Quarta")
            Me.DatabaseTypeCombo.Items.Add("Quinta")
            Me.DatabaseTypeCombo.Items.Add("Sexta")
            Me.DatabaseTypeCombo.Items.Add("Sábado")
            Me.DatabaseTypeCombo.Items.Add("Sábado")
            Me.DatabaseTypeCombo.Items.Add("Domingo")
            Me.DatabaseTypeCombo.SelectedIndex = 0

            ' Calling the handler directly makes the combo's visibility match the check box after
            ' the list is refilled.
            Me.EnableComboCheckBox_CheckedChanged(Nothing, Nothing)

            Me.TimeCombo.Items.Clear()
            Me.TimeCombo.Items.Add(NORRARA_lang.nf_Salva_Text_SelectHora)
            ' 24 hours times 4 quarters gives 96 entries after the placeholder; index n maps to
            ' hour (n-1)\4 and minute ((n-1) Mod 4)*15, so index 38 is "09:15".
            For Hora As Integer = 0 To 23
                For Minutos As Integer = 0 To 59 Step 15
                    Me.TimeCombo.Items.Add(Hora.ToString("00") & ":" & Minutos.ToString("00"))
                Next
            Next
            Me.TimeCombo.SelectedIndex = 0

            Me.NameTextBox.Configura(CType(3, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            ' Limits the label that SaveProfile stores as the profile's Label.
            Me.NameTextBox.MaxLength = 50

            ' Atribuindo layout para o treeview
            Me.DestinationTree.ImageList = Me.IconImageList

            Me.ResetNodes()

            Dim ConfigFtp As New SettingsRepository(SyncEntry.ActiveDatabase)
            Dim tmp_ftp As OptionalValue = ConfigFtp.LoadOption()
            ' When the option is disabled or its value is blank, DefaultRadio gets a struck-out
            ' font; the radio still stays selectable.
            If tmp_ftp.Enabled AndAlso Not String.IsNullOrWhiteSpace(tmp_ftp.Value) Then
                Me.DefaultRadio.Font = Me.DefaultRadio.Font
            Else
                Me.DefaultRadio.Font = New Drawing.Font(Me.DefaultRadio.Font, Drawing.FontStyle.Strikeout)
            End If
            'Libera memória
            tmp_ftp = Nothing

            ' Customiza acesso EMAIL
            Dim ConfigEmail As SmtpSettings = ConfigFtp.LoadMailConfig()
            ' The same strike-out rule applies to SevenZipRadio and depends on the mail settings
            ' being enabled and SmtpOk.
            If ConfigEmail.IsEnabled AndAlso ConfigEmail.Access.SmtpOk() Then
                Me.SevenZipRadio.Font = Me.SevenZipRadio.Font
            Else
                Me.SevenZipRadio.Font = New Drawing.Font(Me.SevenZipRadio.Font, Drawing.FontStyle.Strikeout)
            End If
            ConfigEmail = Nothing

            Me.DadosInicializados = True
        End If
    End Sub

    ''' <summary>
    ''' Every other method finds the root by the key "app", so this root has to exist before any
    ''' destination is added or read.
    ''' </summary>
    Private Sub ResetNodes()
        ' Atribuindo layout para o treeview
        Me.DestinationTree.Nodes.Clear()
        Me.DestinationTree.Nodes.Add("app", NORRARA_lang.nf_Salva_Text_ListaPastaDestino, "folder", "folder").Expand()
        Me.DestinationTree.ExpandAll()
    End Sub

    ''' <summary>
    ''' The name, destination and folder checks run only for an enabled profile; a disabled one is
    ''' saved with whatever the controls hold.
    ''' </summary>
    Private Function SaveProfile() As Boolean
        Dim item_tpk As String
        Dim item_tpo As ConfigManager.EntryKind

        If Me.EnabledCheckBox.CheckState = Windows.Forms.CheckState.Checked Then
            If Trim(Me.NameTextBox.Text) = String.Empty Then
                MsgBox(NORRARA_lang.nf_Salva_ErroCopia_Nome, MsgBoxStyle.Exclamation)
                Me.NameTextBox.Focus()
                Return False
            ElseIf Me.DestinationTree.GetNodeCount(True) <= 1 Then
                MsgBox(NORRARA_lang.nf_Salva_ErroCopia_Pasta, MsgBoxStyle.Exclamation)
                Me.DestinationTree.Focus()
                Return False
            ElseIf Trim(Me.FolderTextBox.Text) = String.Empty Or Not NORRARA.Arquivos.DirExiste(Me.FolderTextBox.Text, True, String.Empty) Then
                MsgBox(NORRARA_lang.nf_Salva_ErroCopia_Existe, MsgBoxStyle.Exclamation)
                Me.BrowseFolderButton.Focus()
                Return False
            End If
        End If

        '' Inicializando o objeto que será salvo
        Dim configuracao_sql As StorageTarget = Nothing
        configuracao_sql.Number = Me.id_sqldb
        configuracao_sql.Enabled = Me.EnabledCheckBox.CheckState = Windows.Forms.CheckState.Checked
        ' Slashes in the name become dashes, so "a/b" is stored as "a-b".
        configuracao_sql.Label = Me.NameTextBox.Text.Replace("/"c, "-"c)
        ' The account is always set to EmailAppSistema, the only type LoadProfile accepts for
        ' editing.
        configuracao_sql.Account = ActivationChoice.EmailAppSistema
        ' The placeholder at index 0 is stored as an empty string, which LoadProfile reads as "no
        ' credentials" and maps back to index 0.
        configuracao_sql.JsonCredentials = If(Me.TimeCombo.SelectedIndex > 0, Me.TimeCombo.Text, String.Empty)
        configuracao_sql.IsSet = Me.ConfirmCheckBox.Checked
        configuracao_sql.Folder = String.Empty
        Dim msgerr As String = String.Empty
        Dim configuracao As New ConfigManager(configuracao_sql, msgerr)

        ' A constructor error is shown but the save goes on.
        If Not String.IsNullOrWhiteSpace(msgerr) Then NORRARA.Geral.ExibeErros(msgerr)

        configuracao.SetDirectory(Me.FolderTextBox.Text)
        configuracao.SetOtherFlag(Me.ActiveCheckBox.Checked)
        If Me.CompressRadio.Checked Then
            configuracao.SetMode(ConfigManager.DisplayMode.Compactar)
        ElseIf Me.SevenZipRadio.Checked Then
            configuracao.SetMode(ConfigManager.DisplayMode.Email)
        Else
            configuracao.SetMode(ConfigManager.DisplayMode.Copy)
        End If

        configuracao.SetFlag(Me.EnableComboCheckBox.Checked)
        configuracao.SetTimeout(CInt(Val(Me.DatabaseTypeCombo.Text)))

        Dim Endereco_key As String
        Dim Cfg_node As TreeNode = Me.DestinationTree.Nodes.Item("app")
        ' Slots are cleared first so that removed nodes leave nothing behind; each slot number is
        ' the node's position, and a node with a blank Tag leaves its number unused.
        configuracao.ClearAllSlots()
        For id_node As Integer = 0 To Cfg_node.Nodes.Count - 1
            Endereco_key = Trim(CStr(Cfg_node.Nodes.Item(id_node).Tag))
            If (Endereco_key.Length > 0) Then
                item_tpo = 0
                item_tpk = Cfg_node.Nodes.Item(id_node).ImageKey
                ' The image key to entry kind mapping here is the reverse of the one LoadProfile
                ' uses when it builds the nodes.
                If (item_tpk = "folder") Then
                    item_tpo = ConfigManager.EntryKind.Local
                ElseIf (item_tpk = "database") Then
                    item_tpo = ConfigManager.EntryKind.FTP
                Else
                    item_tpo = ConfigManager.EntryKind.OtherType
                End If
                ' Loaded nodes come from byte slot indices and AddMenuButton_Click caps the count
                ' at 256, which keeps id_node within CByte's range of 0-255.
                configuracao.SetSlotValue(CByte(id_node), item_tpo, Endereco_key)
            End If
        Next

        Cfg_node = Nothing

        '' Inicializando o objeto de armazenamento que será salvo
        configuracao_sql.Folder = configuracao.GetIniText()
        Dim rs As New RecordRepository(SyncEntry.ActiveDatabase)
        Dim ErrMsg As String = String.Empty

        ' The result of the repository save alone decides whether OkButton_Click carries on.
        If (rs.Save(configuracao_sql, String.Empty, ErrMsg)) Then
            Return True
        Else
            NORRARA.Geral.ExibeErros(ErrMsg)
            Return False
        End If
    End Function

    Private Sub DestinationTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles DestinationTree.AfterSelect
        ' Only child nodes can be removed, and only "database" children can be edited.
        Dim enable_node As Boolean = e.Node IsNot Nothing AndAlso e.Node.Parent IsNot Nothing
        Me.RemoveButton.Enabled = enable_node
        Me.EditButton.Enabled = enable_node AndAlso e.Node.ImageKey = "database"
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' The form stays open if the question is declined; after a confirmed delete it closes with
        ' OK even when an error was shown.
        Me.DialogResult = DialogResult.None
        If NORRARA.Geral.MsgBox_Pergunta("nf_Salva_Pergunta_Excluir", MsgBoxStyle.DefaultButton2, String.Empty) Then
            Dim rs As New RecordRepository(SyncEntry.ActiveDatabase)
            Dim ErrMsg As String = String.Empty
            If Not rs.DeleteRecord(Me.id_sqldb, ErrMsg) Then
                NORRARA.Geral.ExibeErros(ErrMsg)
            End If
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub EnableComboCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles EnableComboCheckBox.CheckedChanged
        ' The combo is shown only while the check box is ticked; its value is still saved either
        ' way.
        Me.DatabaseTypeCombo.Visible = Me.EnableComboCheckBox.Checked
    End Sub
End Class
