' Edits one numbered backup profile. ShowProfile stores the index, and LoadProfile copies that
' profile's BackupSettings into the controls and rebuilds ProfileTree, whose single "Origens" root
' holds one child node per backup source. Each source node's ImageKey gives its kind:
' Base_Icon.ico is a folder, FolderMix_24x24.ico is a server connection stored as InfoDB XML, and
' anything else is a database file. Its Tag holds the path or XML, which VerificaCampos turns back
' into slots when saving. Sources are added through AddButton's popup menu, which dispatches to
' the three bteAddPasta_Click overloads. Saving validates and writes the profile, schedules it
' through BackupJob, and then checks that the chosen compressor can be found.
Imports NORRARA
Imports NORRARA.Geral
Imports NORRARA.Arquivos
Imports NORRARA.Dados
Imports NORRARA.Visual.WinForms

Partial Friend NotInheritable Class SettingsForm
    ''' <summary>
    ''' Index of the profile being edited; every BackupSettings load and save, slot path lookup,
    ''' scheduling call and reset on this form uses it.
    ''' </summary>
    Private profileIndex As Byte
    ''' <summary>
    ''' The index must be stored before LoadProfile runs, because LoadProfile builds its
    ''' BackupSettings from profileIndex.
    ''' </summary>
    Public Sub ShowProfile(ByVal y As Byte)
        profileIndex = y
        Text = "Tipo de backup: " & y
        LoadProfile()
    End Sub
#Region "Pastas"
    Private Sub AddButton_Click(ByVal a As Object, ByVal b As EventArgs) Handles AddButton.Click
        ' The count is checked before the menu opens; slot numbers are later written as Byte by
        ' VerificaCampos with CByte of the node position.
        If ProfileTree.Nodes("Origens").Nodes.Count > 255 Then
            ExibeErros("Não pode introduzir mais o que " & CByte(255) & " pontos de backup")
            Exit Sub
        End If
        ' Each item's second argument is what ShowPopupMenu returns for that item, which is why
        ' the icon names are compared as command keys below.
        Dim Menu As New PopUpMenu
        Menu.Title = "Escolha a origem do ponto de backup"
        'Adicionar Pasta ?
        Menu.AddMenu("Pasta Existente", "Base_Icon.ico", False, False, True, True, Nothing)
        'Adicionar Base de Dados ?
        Menu.AddMenu("Base de Dados", "FolderOpen.png", False, False, True, True, Nothing)
        'Separador
        Menu.AddMenu(separadorStr, String.Empty, False, False, True, True, Nothing)
        'Backup para servidor FTP
        Menu.AddMenu("Servidor de Ficheiros", "FolderMix_24x24.ico", False, False, True, True, Nothing)
        Dim Retorno As String
        Dim lista As InfoDB() = (New DatabaseLoader).LoadDatabases()
        If Not (lista Is Nothing) AndAlso lista.Length > 0 Then
            'Separador
            Menu.AddMenu(separadorStr, String.Empty, False, False, True, True, Nothing)
            ' i advances for every entry, including skipped non-file ones, so the number in each
            ' key is the 1-based position in lista; e.g. lista = {server, file} gives the file the
            ' key "&2", which resolves to lista(1).
            Dim i As Integer = 1
            For Each item As InfoDB In lista
                If item.Tipo = Dados.TiposBaseDados.Ficheiro Then Menu.AddMenu(item.BaseDados, "&" & i, False, False, True, True, Nothing)
                i += 1
            Next
        End If
        ' A returned string that matches none of the keys and does not start with "&" does
        ' nothing.
        Retorno = Menu.ShowPopupMenu(CType(AddButton, Control))
        Select Case Retorno
            Case "Base_Icon.ico"
                bteAddPasta_Click()
            Case "FolderOpen.png"
                bteAddPasta_Click(String.Empty)
            Case "FolderMix_24x24.ico"
                bteAddPasta_Click(False)
            Case Else
                If Retorno.StartsWith("&") Then
                    ' The key is reduced to a number with So_Numeros and ValInt; zero or less adds
                    ' nothing, otherwise lista(jIndex - 1) is the chosen database.
                    Dim jIndex As Integer = ValInt(So_Numeros(Retorno, False))
                    If jIndex > 0 Then bteAddPasta_Click(lista(jIndex - 1).BaseDados)
                End If
        End Select
        lista = Nothing
        Menu = Nothing
    End Sub
    ''' <summary>
    ''' A blank argument opens a dialog filtered to *.mdf; a non-blank one (the menu passes a
    ''' database's BaseDados) is used directly.
    ''' </summary>
    Private Sub bteAddPasta_Click(ByVal CaminhoPasta As String)
        If String.IsNullOrWhiteSpace(CaminhoPasta) Then
            If Not DialogoAbrirArquivo(CaminhoPasta, "&Seleccionar local da Base de Dados", String.Empty, "*.mdf") Then Exit Sub
        End If
        ' Covers a dialog that succeeded but left the path blank.
        If String.IsNullOrWhiteSpace(CaminhoPasta) Then Exit Sub
        If ArquivoExiste(CaminhoPasta, False) Then
            ' Duplicates are found by comparing trimmed, lower-cased Tags, so a path already
            ' present in any letter case is silently not added again.
            For Each no As System.Windows.Forms.TreeNode In ProfileTree.Nodes("Origens").Nodes
                If LCase(Trim(CaminhoPasta)) = LCase(Trim(CStr(no.Tag))) Then Exit Sub
            Next
            ' ImageKey FolderOpen.png marks a database file source; on save, any key other than
            ' the folder and server icons becomes PathKind.DirezioIntervalo.
            Dim ppNo As TreeNode = ProfileTree.Nodes.Find("Origens", True)(0).Nodes.Add(String.Empty, CaminhoPasta, "FolderOpen.png", "FolderOpen.png")
            ppNo.Tag = CaminhoPasta
            ' Nodes(0) is the "Origens" root, since LimpaTreeView builds the tree with that one
            ' root.
            ProfileTree.Nodes(0).Expand()
            ProfileTree.SelectedNode = ppNo
        Else
            MsgBox("Não existe", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub bteAddPasta_Click()
        Dim pasta As String = String.Empty
        If Not DialogoSelecionarPasta(pasta, String.Empty, "&Seleccionar local da Cópia", Me) Then Exit Sub
        If DirExiste(pasta, True, String.Empty) Then
            ' The path is normalized with AdDirSep before the duplicate check, so the Tag has the
            ' same form that LoadProfile gives folder slots.
            pasta = AdDirSep(pasta, False, String.Empty, False)
            For Each no As System.Windows.Forms.TreeNode In ProfileTree.Nodes("Origens").Nodes
                If LCase(Trim(pasta)) = LCase(Trim(CStr(no.Tag))) Then Exit Sub
            Next
            Dim ppNo As TreeNode = ProfileTree.Nodes.Find("Origens", True)(0).Nodes.Add(String.Empty, pasta, "Base_Icon.ico", "Base_Icon.ico")
            ppNo.Tag = pasta
            ProfileTree.Nodes(0).Expand()
            ProfileTree.SelectedNode = ppNo
        Else
            MsgBox("Não existe", MsgBoxStyle.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Serves both adding (False) and editing (True) a server source; editing falls back to adding
    ''' when the selected node is not a server node.
    ''' </summary>
    Private Sub bteAddPasta_Click(ByVal pistaEmPasta As Boolean)
        If pistaEmPasta Then
            If ProfileTree.SelectedNode Is Nothing OrElse ProfileTree.SelectedNode.ImageKey <> "FolderMix_24x24.ico" Then pistaEmPasta = False
        End If
        ' The connection dialog is cleared, then preloaded with the selected node's XML when
        ' editing, or with an empty string when adding.
        My.Forms.ConnectionSettingsForm.LimpaCampos()
        My.Forms.ConnectionSettingsForm.CarregaString(If(pistaEmPasta, Trim(CStr(ProfileTree.SelectedNode.Tag)), String.Empty))
        My.Forms.ConnectionSettingsForm.Text = "Configuração de " & If(pistaEmPasta, "Sub-Pasta em pasta já existente em servidor FTP", "Escolha a origem do ponto de backup")
        If My.Forms.ConnectionSettingsForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim pistaFTP As String = My.Forms.ConnectionSettingsForm.RetornaString()
            ' When adding, a new server node is appended and selected first, so the lines below
            ' fill in the selected node on both paths.
            If Not pistaEmPasta Then ProfileTree.SelectedNode = ProfileTree.Nodes("Origens").Nodes.Add(String.Empty, String.Empty, "FolderMix_24x24.ico", "FolderMix_24x24.ico")
            Dim Item As New InfoDB
            ' The Tag keeps the full XML from the dialog, while the visible text is rebuilt from
            ' the parsed InfoDB as "Tipo: Servidor: BaseDados", the same format LoadProfile uses.
            Item.FromXml(pistaFTP)
            ProfileTree.SelectedNode.Text = Item.Tipo.ToString & ": " & Item.Servidor & ": " & Item.BaseDados
            Item = Nothing
            ProfileTree.SelectedNode.Tag = pistaFTP
        End If
        ' Setting the My.Forms member to Nothing makes the next access create a new dialog
        ' instance.
        My.Forms.ConnectionSettingsForm = Nothing
    End Sub
#End Region
#Region "Bases de Dados"
    Private Sub bFechar_Click(ByVal a As Object, ByVal b As EventArgs) Handles AbortButton.Click
        ' Closes the form without writing anything.
        Dispose()
    End Sub
    Private Sub SaveButton_Click(ByVal a As Object, ByVal b As EventArgs) Handles SaveButton.Click
        ' DialogResult stays None so that a failed validation keeps the form open; it becomes OK
        ' only after the save.
        DialogResult = Windows.Forms.DialogResult.None
        ' VerificaCampos both validates and writes the profile, so everything below runs only
        ' after a successful save.
        If VerificaCampos() Then
            Dim vObj As New BackupJob()
            Dim Retorno As String = String.Empty
            vObj.Schedule(profileIndex, Retorno, String.Empty)
            ' The second Schedule call, using a freshly loaded BackupSettings, runs only when the
            ' profile is active and a time (index above 0) is chosen; on failure, Retorno and
            ' pista are shown.
            If ProtectCheck.Checked AndAlso ScheduleComboBox.SelectedIndex > 0 Then
                Retorno = String.Empty
                Dim pista As String = String.Empty
                If Not vObj.Schedule(New BackupSettings(profileIndex, String.Empty), Retorno, pista) Then
                    ExibeErros("Imposível copiar Base de Dados para: " & Retorno & vbCrLf & vbCrLf & pista)
                End If
            End If
            vObj = Nothing
            Dim extRetorno As String = String.Empty
            'Winrar
            If RarRadio.Checked Then
                Dim pista As String = String.Empty
                Dim dirExecutavel As String = LocalizarWinRar(pista)
                If dirExecutavel = String.Empty OrElse Not ArquivoExiste(dirExecutavel, False) Then extRetorno &= "Imposível localizar o WinRar. Não poderá executar backups." & vbCrLf
            ElseIf SevenZipRadio.Checked Then
                'Verificar se existe 7Zip
                Dim pista As String = String.Empty
                Dim dirExecutavel As String = Localizar7Zip(pista)
                If dirExecutavel = String.Empty OrElse Not ArquivoExiste(dirExecutavel, False) Then extRetorno &= "Imposível localizar o 7Zip. Não poderá executar backups." & vbCrLf
            End If
            If extRetorno <> String.Empty Then MsgBox("Atenção" & vbCrLf & extRetorno)
            DialogResult = Windows.Forms.DialogResult.OK
            Dispose()
        End If
    End Sub
    Private Sub bteAbrir_Click(ByVal a As Object, ByVal b As EventArgs) Handles BrowseButton.Click
        Dim pasta As String = String.Empty
        If Not DialogoSelecionarPasta(pasta, String.Empty, "Seleccionar pasta da Base de Dados", Me) Then Exit Sub
        ' A folder that does not exist leaves the destination text unchanged.
        If DirExiste(pasta, True, String.Empty) Then DirectoryTextBox.Text = AdDirSep(pasta, False, String.Empty, False)
    End Sub
    Private Sub bteApagaPasta_Click(ByVal a As Object, ByVal b As EventArgs) Handles RemoveButton.Click
        ' Only child nodes have a Parent, so the "Origens" root cannot be removed.
        If Not ProfileTree.SelectedNode Is Nothing AndAlso Not ProfileTree.SelectedNode.Parent Is Nothing Then _
            ProfileTree.SelectedNode.Remove()
    End Sub
    Private Sub bteEditarBase_Click(ByVal a As Object, ByVal b As EventArgs) Handles EditButton.Click
        ' The overload checks the selected node's icon itself; for a node that is not a server
        ' node it adds a new server source instead.
        If Not ProfileTree.SelectedNode Is Nothing AndAlso Not ProfileTree.SelectedNode.Parent Is Nothing Then _
            bteAddPasta_Click(True)
    End Sub
    Private Sub SettingsForm_Load(ByVal a As Object, ByVal b As EventArgs) Handles Me.Load
        ' The reset button is offered only when a slot file already exists for this profile index.
        Dim ficheiro As String = BackupSettings.BuildSlotPath(profileIndex, String.Empty)
        ResetButton.Visible = NORRARA.Arquivos.ArquivoExiste(ficheiro, False)
        ' Does work only the first time on this form instance.
        Initialize(False)
        Dim registo As BackupSettings.BackupRecord = BackupSettings.LoadRecord()
        ' CompactCheck is drawn struck out unless a valid stored record with data exists;
        ' SmtpCheck is handled the same way, based on the loaded SMTP access and SmtpOk. Both
        ' fonts derive from MailCheck's font.
        If registo.IsValid AndAlso Not String.IsNullOrWhiteSpace(registo.Data) Then
            CompactCheck.Font = MailCheck.Font
        Else
            CompactCheck.Font = New Drawing.Font(MailCheck.Font, Drawing.FontStyle.Strikeout)
        End If
        registo = Nothing
        Dim acesso As Tuple(Of Boolean, NORRARA.Rede.Mail.AcessoSMTP, String) = BackupSettings.LoadSmtpAccess()
        If acesso.Item1 AndAlso acesso.Item2.SmtpOk() Then
            SmtpCheck.Font = MailCheck.Font
        Else
            SmtpCheck.Font = New Drawing.Font(MailCheck.Font, Drawing.FontStyle.Strikeout)
        End If
        acesso = Nothing
    End Sub
    ''' <summary>
    ''' Fills the combo with "Não Compactar" followed by 96 quarter-hour times, so index 0 means no
    ''' time; e.g. index 5 is "01h00" (1 = 00h00, 2 = 00h15, 3 = 00h30, 4 = 00h45).
    ''' </summary>
    Public Sub Initialize(Optional ByVal t As Boolean = False)
        ' A Static local in an instance method keeps its value per form instance; passing True
        ' forces a rebuild, which also resets the combo to index 0 and empties the source tree.
        Static inicializado As Boolean
        If t OrElse Not inicializado Then
            ScheduleComboBox.Items.Clear()
            ScheduleComboBox.Items.Add("Não Compactar")
            For x As Integer = 0 To 23
                For y As Integer = 0 To 59 Step 15
                    ScheduleComboBox.Items.Add(x.ToString("00") & "h" & y.ToString("00"))
                Next
            Next
            ScheduleComboBox.SelectedIndex = 0
            NameTextBox.Configura(NORRARA.Visual.WinForms.TiposDadosForms.Data_Time_Minutos, Nothing, Nothing, 0, False)
            NameTextBox.MaxLength = 50
            'Ligar TreeNode à imagens
            ProfileTree.ImageList = IconList
            'Limpa lista de nós da TreeView
            LimpaTreeView()
            'Marcado como já foi lançado o evento de inicialização
            inicializado = True
        End If
    End Sub
    ''' <summary>
    ''' Every other method finds the sources through the "Origens" key, so the key must stay the
    ''' same here.
    ''' </summary>
    Private Sub LimpaTreeView()
        ProfileTree.Nodes.Clear()
        ProfileTree.Nodes.Add("Origens", "Ficheiros a sincronizar:", "Base_Icon.ico", "Base_Icon.ico").Expand()
    End Sub
    Private Sub LoadProfile()
        Dim ByteObj As New BackupSettings(profileIndex, String.Empty)
        ProtectCheck.CheckState = If(ByteObj.IsActive(), CheckState.Checked, CheckState.Unchecked)
        NameTextBox.Text = ByteObj.GetName()
        DirectoryTextBox.Text = ByteObj.GetFolder()
        If ByteObj.IsCompressed() Then
            ' The flag saved from "combo index > 0" decides whether the saved combo text is
            ' searched among the items, so the combo must already be filled by Initialize.
            ScheduleComboBox.SelectedIndex = LocalizaItemCombo(ScheduleComboBox, ByteObj.GetDestination(), False, False, -1)
        Else : ScheduleComboBox.SelectedIndex = 0
        End If
        CompactCheck.Checked = ByteObj.IsSilent()
        If ByteObj.GetMode() = BackupSettings.BackupMode.Winrar Then
            RarRadio.Checked = True
        ElseIf ByteObj.GetMode() = BackupSettings.BackupMode.SevenZIP Then
            SevenZipRadio.Checked = True
        Else
            NoCompressionRadio.Checked = True
        End If
        SmtpCheck.Checked = ByteObj.IsEncrypted()
        MailCheck.Checked = ByteObj.IsScheduled()
        LimpaTreeView()
        ' Only the used slot numbers are visited, and slots that are not valid are skipped.
        Dim vNC As Byte() = ByteObj.GetUsedSlots()
        For i As Integer = 0 To vNC.Length - 1
            Dim j As Byte = vNC(i)
            Dim CopiarObj As BackupSettings.BackupSlot = ByteObj.LoadSlot(j)
            If CopiarObj.IsValid() Then
                Dim Text As String = String.Empty
                Dim Path As String = String.Empty
                Dim imagen As String = String.Empty
                ' Each PathKind gets the same icon and Tag format that the add routines produce (a
                ' folder gets a normalized path, FTP gets InfoDB XML, anything else the raw path),
                ' so a later save restores the same kind.
                Select Case CopiarObj.Kind
                    Case BackupSettings.PathKind.Direzio
                        Text = CopiarObj.GetPath()
                        imagen = "Base_Icon.ico"
                        Path = AdDirSep(CopiarObj.GetPath(), False, String.Empty, False)
                    Case BackupSettings.PathKind.FTP
                        Dim vlObj As InfoDB = CopiarObj.GetDatabase()
                        Text = vlObj.Tipo.ToString & ": " & vlObj.Servidor & ": " & vlObj.BaseDados
                        vlObj = Nothing
                        imagen = "FolderMix_24x24.ico"
                        Path = CopiarObj.GetDatabase().ToXml()
                    Case Else
                        Text = CopiarObj.GetPath()
                        imagen = "FolderOpen.png"
                        Path = CopiarObj.GetPath()
                End Select
                ProfileTree.Nodes("Origens").Nodes.Add(String.Empty, Text, imagen, imagen).Tag = Path
            End If
            CopiarObj = Nothing
        Next
        ' Selecting the root makes AfterSelect disable Remove and Edit.
        ProfileTree.SelectedNode = ProfileTree.Nodes("Origens")
        ByteObj = Nothing
    End Sub
    Private Function VerificaCampos() As Boolean
        ' The checks apply only to an active profile; an inactive one is saved without them.
        If ProtectCheck.CheckState = CheckState.Checked Then
            If Trim(NameTextBox.Text) = String.Empty Then
                MsgBox("Tem que introduzir um nome no Ponto de Backup.", MsgBoxStyle.Exclamation)
                NameTextBox.Focus()
                Return False
            End If
            ' GetNodeCount(True) counts the root as well, so a count of 1 means no sources.
            If ProfileTree.GetNodeCount(True) <= 1 Then
                MsgBox("Tem que escolher pelo menos um ficheiro na Árevore de ficheiros.", MsgBoxStyle.Exclamation)
                ProfileTree.Focus()
                Return False
            End If
            If (Trim(DirectoryTextBox.Text) = String.Empty) Or Not DirExiste(DirectoryTextBox.Text, True, String.Empty) Then
                MsgBox("Tem que indicar com sendo a Pasta de Destino uma pasta valda.", MsgBoxStyle.Exclamation)
                BrowseButton.Focus()
                Return False
            End If
        End If
        Dim ByteObj As New BackupSettings(profileIndex, String.Empty)
        ByteObj.SetActive(ProtectCheck.CheckState = CheckState.Checked)
        ' Slashes become hyphens, e.g. "Diario/Semanal" is stored as "Diario-Semanal".
        ByteObj.SetName(NameTextBox.Text.Replace("/"c, "-"c))
        ByteObj.SetFolder(DirectoryTextBox.Text)
        ' The compressed flag and the destination text both come from the schedule combo, matching
        ' the lookup in LoadProfile.
        ByteObj.SetCompressed(ScheduleComboBox.SelectedIndex > 0)
        ByteObj.SetDestination(ScheduleComboBox.Text)
        ByteObj.SetSilent(CompactCheck.Checked)
        If RarRadio.Checked Then
            ByteObj.SetMode(BackupSettings.BackupMode.Winrar)
        ElseIf SevenZipRadio.Checked Then
            ByteObj.SetMode(BackupSettings.BackupMode.SevenZIP)
        Else : ByteObj.SetMode(BackupSettings.BackupMode.Winzip)
        End If
        ByteObj.SetEncrypted(SmtpCheck.Checked)
        ByteObj.SetScheduled(MailCheck.Checked)
        Dim tvNode As TreeNode = ProfileTree.Nodes("Origens")
        ' All slots are cleared and rewritten from the tree, so removed nodes disappear. The slot
        ' number is the node's position, so a node with a blank Tag leaves a gap in the numbering.
        ByteObj.ClearAllSlots()
        For ltj As Integer = 0 To tvNode.Nodes.Count - 1
            Dim valor As String = Trim(CStr(tvNode.Nodes(ltj).Tag))
            If valor.Length > 0 Then
                Dim tipo As BackupSettings.PathKind = Nothing
                Select Case tvNode.Nodes(ltj).ImageKey
                    Case "Base_Icon.ico" : tipo = BackupSettings.PathKind.Direzio
                    Case "FolderMix_24x24.ico" : tipo = BackupSettings.PathKind.FTP
                    Case Else : tipo = BackupSettings.PathKind.DirezioIntervalo
                End Select
                ByteObj.SetSlot(CByte(ltj), tipo, valor)
            End If
        Next
        tvNode = Nothing
        Dim tvMessage As String = String.Empty
        ' On failure the SaveIni message is shown, and returning False keeps the form open.
        If ByteObj.SaveIni(tvMessage) Then Return True Else ExibeErros(tvMessage)
        Return False
    End Function
#End Region
    Private Sub ProfileTree_AfterSelect(ByVal a As Object, ByVal b As System.Windows.Forms.TreeViewEventArgs) Handles ProfileTree.AfterSelect
        ' The root has no Parent, so both buttons are disabled for it, and Edit is enabled only
        ' for server nodes.
        Dim temNode As Boolean = (Not b.Node Is Nothing) AndAlso Not (b.Node.Parent Is Nothing)
        RemoveButton.Enabled = temNode
        EditButton.Enabled = temNode AndAlso b.Node.ImageKey = "FolderMix_24x24.ico"
    End Sub
    Private Sub ResetButton_Click(ByVal a As Object, ByVal b As EventArgs) Handles ResetButton.Click
        ' After confirmation, this profile's slot files are deleted and the form closes without
        ' saving.
        If MsgBox_Pergunta("Tem certeza que quer cancelear as alterações ? Os dados já introduzidos para este tipo de backup desaparecerão.", MsgBoxStyle.OkOnly, String.Empty) Then
            BackupSettings.DeleteSlotFiles(profileIndex)
            Dispose()
        End If
    End Sub
End Class
