' Builds the main window's navigation and keeps the rest of the window in step with it.
' RefreshTree rebuilds a fixed tree of category nodes whose keys share one prefix plus a number,
' and LoadSelectedNode parses that number to decide what fills the list view or whether the module
' panel replaces it. Selecting a node through the tree event, and each selection RefreshTree
' makes, runs LoadSelectedNode, which calls UpdateControlStates to enable buttons and menu items.
' RefreshListItems compares a result table in a web database with the local one and reports
' differences as colored rows through AddColoredRow, which FillFromQuery also uses. The splitter
' handlers save splitter positions to the client configuration and use control Tag values as
' re-entry and suppression flags.
Imports NORRARA
Imports NORRARA.Formatacao
Imports NORRARA.Dados
Imports QUAVOTRA.Core
Imports NORRARA.Licencas.Lorrania

Partial Public NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Métodos "


#Region " Métodos da Tela "

    ''' <summary>
    ''' Rebuilds the tree with fixed suffixes that LoadSelectedNode dispatches on: 9 Módulos, 6
    ''' Consultas, 8 Relatórios, 7 Cadastros with children 3, 1, 2 and 5, and 4 Kernel. The
    ''' parameter is only read. When it is True, the starting node is chosen from whether the user
    ''' has report rows, and the previous selection is dropped.
    ''' </summary>
    Public Sub RefreshTree(ByRef bolForcaGeracaoArvore As Boolean)
        Try
            ' The selected key is captured before Clear, because clearing the nodes also loses the
            ' selection. It is restored by the loop at the end of the method.
            Dim strNodeSelecionado As String = String.Empty
            If tvTelas.SelectedNode IsNot Nothing Then
                strNodeSelecionado = tvTelas.SelectedNode.Name
            End If
            Dim Nodes As TreeNodeCollection = tvTelas.Nodes
            Nodes.Clear()
            If AppRuntime.GetDatabase() IsNot Nothing AndAlso AppRuntime.GetDatabase().DBConectado() Then
                ' Arguments are the node key (prefix and suffix), the display text, and the image
                ' and selected-image keys. The Tag holds a short code.
                Nodes.Add(ResourceStrings.Lookup(735087161) & 9, "Módulos", ResourceStrings.Lookup(735089081), ResourceStrings.Lookup(735089081))
                Nodes(ResourceStrings.Lookup(735087161) & 9).Tag = "Mo"
                Nodes.Add(ResourceStrings.Lookup(735087161) & 6, "Consultas", ResourceStrings.Lookup(735083773), ResourceStrings.Lookup(735083773))
                Nodes(ResourceStrings.Lookup(735087161) & 6).Tag = "Co"
                Nodes.Add(ResourceStrings.Lookup(735087161) & 8, "Relatórios", ResourceStrings.Lookup(735090584), ResourceStrings.Lookup(735090584))
                Nodes(ResourceStrings.Lookup(735087161) & 8).Tag = "Rl"
                Nodes.Add(ResourceStrings.Lookup(735087161) & 7, "Cadastros", ResourceStrings.Lookup(735089140), ResourceStrings.Lookup(735089140))
                Nodes(ResourceStrings.Lookup(735087161) & 7).Tag = "Ca"
                ' Cadastros children get tags such as CaTB. Case 7 of LoadSelectedNode copies each
                ' tag into the first subitem of that child's list row.
                Nodes(ResourceStrings.Lookup(735087161) & 7).Nodes.Add(ResourceStrings.Lookup(735087161) & 3, "Tabelas", ResourceStrings.Lookup(735089140), ResourceStrings.Lookup(735089140)).Tag = "CaTB"
                Nodes(ResourceStrings.Lookup(735087161) & 7).Nodes.Add(ResourceStrings.Lookup(735087161) & 1, "Arquivos Fixos", ResourceStrings.Lookup(735089140), ResourceStrings.Lookup(735089140)).Tag = "CaFX"
                Nodes(ResourceStrings.Lookup(735087161) & 7).Nodes.Add(ResourceStrings.Lookup(735087161) & 2, "Arquivos Variáveis", ResourceStrings.Lookup(735089140), ResourceStrings.Lookup(735089140)).Tag = "CaVR"
                Nodes(ResourceStrings.Lookup(735087161) & 7).Nodes.Add(ResourceStrings.Lookup(735087161) & 5, "Nível Grade", ResourceStrings.Lookup(735089140), ResourceStrings.Lookup(735089140)).Tag = "CaGR"
                Nodes.Add(ResourceStrings.Lookup(735087161) & 4, "Kernel", ResourceStrings.Lookup(735088646), ResourceStrings.Lookup(735088646)).Tag = "Kn"
                If bolForcaGeracaoArvore Then
                    ' Opens on Relatórios when at least one RLSEUSUARIO row exists for the current
                    ' USUARIOID, and otherwise on Módulos.
                    If AppRuntime.GetDatabase().TBRegistroExiste("Relatórios", "WHERE USUARIOID = " & AppRuntime.Paths.Usuario.UsuarioId & ";", False, "RLSEUSUARIO") Then
                        tvTelas.SelectedNode = Nodes.Find(ResourceStrings.Lookup(735087161) & 8, True)(0)
                        LoadSelectedNode()
                    Else
                        tvTelas.SelectedNode = Nodes.Find(ResourceStrings.Lookup(735087161) & 9, True)(0)
                        LoadSelectedNode()
                    End If
                    ' Clearing the remembered key stops the final loop from overriding the node
                    ' chosen just above.
                    strNodeSelecionado = String.Empty
                End If
            End If
            If AppRuntime.GetDatabase() Is Nothing OrElse Not AppRuntime.GetDatabase().DBConectado() Then
                tvTelas.SelectedNode = Nodes.Find(ResourceStrings.Lookup(735087161) & 9, True)(0)
                LoadSelectedNode()
            End If
            ' Only top-level nodes are compared with the remembered key, so a previously selected
            ' Cadastros child is not reselected. Expanding each root also shows the four Cadastros
            ' children.
            For i As Integer = 0 To Nodes.Count - 1
                Nodes(i).Expand()
                If Nodes(i).Name = strNodeSelecionado Then
                    tvTelas.SelectedNode = Nodes(i)
                    LoadSelectedNode()
                End If
            Next
            Nodes = Nothing
        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    Private Sub OnNodeSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        LoadSelectedNode()
    End Sub

    ''' <summary>
    ''' Resets the title panel and the list, then fills the view according to the number parsed from
    ''' the selected node's key. That number is matched against the suffixes RefreshTree appends.
    ''' When the database is not connected, only a message is shown.
    ''' </summary>
    Public Sub LoadSelectedNode()
        Try
            Dim tvItem As TreeNode = tvTelas.SelectedNode
            If tvItem Is Nothing Then Exit Sub
            SetTitleInfo(String.Empty, String.Empty)
            lvTelas.LargeImageList = ListImages
            lvTelas.SmallImageList = ListImages
            ' Runs before the list is cleared and refilled, so it reflects the list selection that
            ' existed before this load.
            UpdateControlStates()
            lvTelas.Items.Clear()
            If AppRuntime.GetDatabase() Is Nothing OrElse Not AppRuntime.GetDatabase().DBConectado() Then
                SetTitleInfo(ResourceStrings.Lookup(735144186), "Estabeleça a conexão com o banco de dados para carregar!")
                Exit Sub
            End If
            If tvItem Is Nothing Then
                SetTitleInfo(String.Empty, String.Empty)
                TertiaryStatusLabel.Text = "Selecione um item na arvore esquerda para configurar a exibição de mídia."
                Exit Sub
            End If
            Dim tvItemSelecionado As Integer = Val(So_Numeros(tvItem.Name, False))
            ' Makes the list layout visible by default. Case 9 then swaps in arvoreCadastro and
            ' hides the list and status bar.
            lvTelas.Visible = True
            tvTelas.Visible = True
            arvoreCadastro.Visible = False
            SecondaryStatusBar.Visible = True
            lvTelas.Groups.Clear()
            Dim lvItems As ListView.ListViewItemCollection = lvTelas.Items
            Select Case tvItemSelecionado
                Case 9
                    lvTelas.Visible = False
                    tvTelas.Visible = False
                    arvoreCadastro.Visible = True
                    SecondaryStatusBar.Visible = False
                Case 7
                    ' Shows each Cadastros child as a list item keyed by its node name, with the
                    ' node Tag as its first subitem.
                    For Each tvItemNode As TreeNode In tvTelas.Nodes(ResourceStrings.Lookup(735087161) & 7).Nodes
                        lvItems.Add(tvItemNode.Name, tvItemNode.Text, ResourceStrings.Lookup(735089140))
                        lvItems(tvItemNode.Name).SubItems.Add(tvItemNode.Tag)
                    Next
                Case 8
                    Dim rec As Recordset = Nothing
                    ' Reads the user's report rows ordered by group, screen and event. Each row is
                    ' keyed by RLSGRUPO and is only listed when LoadEntries for the numeric event
                    ' kind returns more than zero and FindIndex finds the key.
                    If AppRuntime.GetDatabase().TBExecutaSql(ResourceStrings.Lookup(735144123) & AppRuntime.Paths.Usuario.UsuarioId & " ORDER BY RLSGRUPO, RLSTELA, RLSEVENTO;", rec, String.Empty, True, String.Empty, False) > 0 Then
                        Do While Not rec.EOF
                            Dim tela As New UserLicenceTable
                            Dim key As String = CStr(rec.Value("RLSGRUPO"))
                            Dim intIndexAcl As Integer = tela.LoadEntries(CType(CInt(So_Numeros(CStr(rec.Value("RLSEVENTO")), False)), UserLicenceTable.LicenceKind), False)
                            If intIndexAcl > 0 Then
                                If Not tela.FindIndex(key) = -1 Then
                                    ' Uses the row's own image when ListImages has that key, and a
                                    ' fixed image key otherwise.
                                    If ListImages.Images.ContainsKey(CStr(rec.Value("RLSIMAGEM"))) Then
                                        lvItems.Add(key, rec.Value("RLSNUMERO"), rec.Value("RLSIMAGEM"))
                                    Else
                                        lvItems.Add(key, CStr(rec.Value("RLSNUMERO")), ResourceStrings.Lookup(735089001))
                                    End If

                                    lvItems(key).SubItems.Add(rec.Value("RLSNOME"))
                                    lvItems(key).Tag = rec.Value("RLSEVENTO")
                                    If So_Numeros(CStr(rec.Value("RLSEVENTO")), False) = String.Empty Then
                                        lvItems(key).SubItems.Item(1).Tag = "1"
                                    Else
                                        ' A tag of "1" or "0" on subitem 1 is what
                                        ' UpdateControlStates reads to enable SaveButton. The
                                        ' subitem text is replaced by the licence key.
                                        lvItems(key).SubItems.Item(1).Tag = If(tela.IsEnabled(key), "1", "0")
                                        lvItems(key).SubItems.Item(1).Text = tela.GetKey(key)
                                    End If

                                End If
                                tela = Nothing
                            End If
                            rec.MoveNext()
                        Loop
                        lvTelas.Sort()
                    End If
                    rec = Nothing
                Case Else
                    ' Suffixes 6, 4, 3, 1, 2 and 5 are cast directly to LicenceKind, and entries
                    ' are addressed by their position converted to a string.
                    Dim menu As New UserLicenceTable
                    menu.LoadEntries(CType(tvItemSelecionado, UserLicenceTable.LicenceKind), False)
                    For i As Integer = 0 To menu.GetEntryCount() - 1
                        Dim key As String = menu.GetName(CStr(i))
                        lvTelas.Groups.Add(ResourceStrings.Lookup(735144053), "Menus")
                        ' Entries with an empty name are skipped, so the item count can be lower
                        ' than GetEntryCount.
                        If key = String.Empty Then Continue For
                        If Not Trim(menu.GetGroup(CStr(i))) = String.Empty Then
                            ' Groups are keyed by the lowercased, trimmed group text, so "Vendas "
                            ' and "vendas" share one group. Each group is added only once.
                            If lvTelas.Groups(LCase(Trim(menu.GetGroup(CStr(i))))) Is Nothing Then
                                lvTelas.Groups.Add(LCase(Trim(menu.GetGroup(CStr(i)))), menu.GetGroup(CStr(i)))
                            End If
                        End If
                        Dim key2 As String = menu.GetDescription(CStr(i))
                        lvItems.Add(key, menu.GetAlias(CStr(i)), key2)
                        With lvItems(key)
                            ' Stores the enabled flag as the integer 1 or 0. UpdateControlStates
                            ' converts it with CStr and Left, so this form and the string tags of
                            ' case 8 read alike: 1 becomes "1", then Val gives 1.
                            .SubItems.Add(menu.GetKey(CStr(i))).Tag = If(menu.IsEnabled(CStr(i)), 1, 0)
                            Dim GroupID As String = LCase(Trim(menu.GetGroup(CStr(i))))
                            ' Entries without a group fall into the fixed default group added
                            ' above.
                            If GroupID = String.Empty Then GroupID = ResourceStrings.Lookup(735144053)
                            .Group = lvTelas.Groups(GroupID)
                        End With
                    Next
                    lvTelas.Sort()
                    menu = Nothing
            End Select
            lvItems = Nothing
            ' Reports the item count and selects the first item, if there is one.
            TertiaryStatusLabel.Text = lvTelas.Items.Count & " itens"
            If lvTelas.Items.Count > 0 Then
                lvTelas.Items(0).Selected = True
            End If
        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps MainSplitter and ListSplitter at the same X and saves it. Setting SplitterDistance
    ''' raises this event again, so Tag "1" marks the handler as running and the Finally block
    ''' always clears it, including on early Exit Sub.
    ''' </summary>
    Private Sub OnMainSplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs)
        If Val(MainSplitter.Tag) = 1 Then Exit Sub
        MainSplitter.Tag = "1"
        Try
            If ListSplitter.SplitterDistance <> e.SplitX Then
                ListSplitter.SplitterDistance = e.SplitX
            End If
            If MainSplitter.SplitterDistance <> e.SplitX Then
                MainSplitter.SplitterDistance = e.SplitX
            End If
            If AppRuntime.GetDatabase() IsNot Nothing AndAlso AppRuntime.GetDatabase().DBConectado() Then
                ' A ListSplitter Tag of 1, or a hidden form, skips saving while positions are
                ' still being applied.
                If Val(ListSplitter.Tag) = 1 Then Exit Sub
                If Not Me.Visible Then Exit Sub
                ' The configuration key ends with the screen width, so each width keeps its own
                ' position. With a width of 1920, the key is the looked-up prefix followed by
                ' "1920".
                AppRuntime.Paths.IniFile.AtualizaConfigCliente(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735090292) & NORRARA.Visual.WinForms.Screen.Width, CStr(e.SplitX), True)
            End If
        Catch
        Finally
            MainSplitter.Tag = String.Empty
        End Try
    End Sub

    ''' <summary>
    ''' Saves the vertical split under a key ending with the screen height, only while connected. A
    ''' ContentSplitter Tag of 1 or a hidden form suppresses it.
    ''' </summary>
    Private Sub OnHeightSplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs)
        If AppRuntime.GetDatabase() IsNot Nothing AndAlso AppRuntime.GetDatabase().DBConectado() Then
            If Val(ContentSplitter.Tag) = 1 Then Exit Sub
            If Not Me.Visible Then Exit Sub
            AppRuntime.Paths.IniFile.AtualizaConfigCliente(ResourceStrings.Lookup(735079005), ResourceStrings.Lookup(735090315) & NORRARA.Visual.WinForms.Screen.Height, CStr(e.SplitY), True)
        End If
    End Sub

    ''' <summary>
    ''' Derives two flags. menuTelas needs a connection, a selected node and list item, and a node
    ''' other than Módulos. menuIcones further needs the first character of subitem 1's Tag to be 1.
    ''' Every other control state is copied from these flags or from the node text.
    ''' </summary>
    Private Sub UpdateControlStates()

        Dim menuIcones As Boolean
        Dim menuTelas As Boolean
        Dim DB_Conectado As Boolean = AppRuntime.GetDatabase() IsNot Nothing AndAlso AppRuntime.GetDatabase().DBConectado()
        If (Not DB_Conectado) OrElse (tvTelas.SelectedNode Is Nothing) OrElse (lvTelas.SelectedItem Is Nothing) Then
            menuIcones = False
            menuTelas = False
        ElseIf tvTelas.SelectedNode.Text = "Módulos" Then
            menuIcones = False
            menuTelas = False
        Else
            menuTelas = True
            If lvTelas.SelectedItem.SubItems.Count > 0 Then
                menuIcones = (Val(Strings.Left(CStr(lvTelas.SelectedItem.SubItems.Item(1).Tag), 1)) = 1)
            Else
                menuIcones = False
            End If
        End If

        ' ContentPanel follows ContentSplitter, and ContentList follows SaveButton. The menu items
        ' below copy one button each and are hidden whenever disabled.
        ContentSplitter.Enabled = menuTelas
        SaveButton.Enabled = menuIcones
        ContentPanel.Enabled = ContentSplitter.Enabled
        ContentList.Enabled = SaveButton.Enabled
        ' SaveAs is never enabled on Relatórios, while Delete is enabled only there and only while
        ' connected.
        SaveAsButton.Enabled = Not tvTelas.SelectedNode.Text.Equals("Relatórios") AndAlso DB_Conectado AndAlso (menuTelas OrElse menuIcones)
        RefreshButton.Enabled = DB_Conectado
        DeleteButton.Enabled = If(tvTelas.SelectedNode.Text.Equals("Relatórios"), DB_Conectado, False)

        ShowItem.Enabled = ContentSplitter.Enabled
        ShowItem.Visible = ShowItem.Enabled

        OpenItem.Enabled = SaveButton.Enabled
        OpenItem.Visible = OpenItem.Enabled

        ViewListItem.Enabled = SaveAsButton.Enabled
        ViewListItem.Visible = ViewListItem.Enabled

        ViewDetailsItem.Enabled = DeleteButton.Enabled
        ViewDetailsItem.Visible = ViewDetailsItem.Enabled

    End Sub

    ''' <summary>
    ''' Lists new results by comparing lstResultadoes in the web database with the local table.
    ''' Nothing happens when there are no tree images or the user is a Cliente.
    ''' </summary>
    Public Sub RefreshListItems()
        Try

            If TreeImages.Images.Count <= 0 Then Exit Sub

            If AppRuntime.Paths.Usuario.UsuarioTipo = NORRARA.Licencas.Lorrania.TiposUsuarios.Cliente Then Exit Sub

            AppRuntime.GetDatabase().CDataDB(CStr(Today.AddDays(-180)), True)
            CDataBrasil(CStr(Today.AddDays(-180)), False, ResourceStrings.Lookup(735077573))
            AppRuntime.GetDatabase().CDataDB(Today.ToString(), True)

            ' The selected index is remembered before clearing, with -1 treated as 0. It is
            ' reselected at the end only if that many rows exist again.
            Dim lvIndexSelecionado As Integer = SearchList.SelectedIndex
            If lvIndexSelecionado < 0 Then lvIndexSelecionado = 0

            SearchList.Items.Clear()
            SearchList.LargeImageList = TreeImages
            SearchList.SmallImageList = TreeImages

            If AppRuntime.GetDatabase() Is Nothing OrElse Not AppRuntime.GetDatabase().DBConectado() Then Exit Sub

            Dim token As String = AppRuntime.Paths.Licenca.GetWebAccess().TokenAcesso

            Dim recWebDB As Recordset
            ' The web database is opened with the licence's access token and a licence string
            ' built from its token id. When it cannot be opened, the comparison is skipped.
            Dim tabWebDb As BaseWebDB = TabelasRepVendas.AbrirWebDB(token, ResellerLicense.BuildWebDbLicence(AppRuntime.Paths.Licenca.GetTokenId(), False), String.Empty, String.Empty)

            If tabWebDb IsNot Nothing Then

                recWebDB = Nothing
                If CType(tabWebDb, BaseDados).TBExecutaSql("SELECT * FROM lstResultadoes;", recWebDB, String.Empty, String.Empty, Nothing, False) > 0 Then
                    Dim recKernelX As Recordset = Nothing
                    If AppRuntime.GetDatabase().TBExecutaSql("SELECT * FROM lstResultadoes;", recKernelX, String.Empty, True, String.Empty, False) > 0 Then
                        ' Compares only the row each recordset is positioned on after its query. A
                        ' difference in any of the three columns adds one red row carrying the web
                        ' table's record count.
                        If recWebDB.ValueStr("LstObjeto") <> recKernelX.ValueStr("LstObjeto") _
                        OrElse recWebDB.ValueStr("LstImagemNome") <> recKernelX.ValueStr("LstImagemNome") _
                        OrElse recWebDB.ValueStr("LstImagemCodigo") <> recKernelX.ValueStr("LstImagemCodigo") Then
                            AddColoredRow("Novos resultados", "Chave interna foi atualizada por um valor novo.", recWebDB.RecordCount, ResourceStrings.Lookup(735082539), Color.Red)
                        End If
                    End If
                    recKernelX = Nothing
                End If
                recWebDB = Nothing
            End If
            tabWebDb = Nothing

            ' Column widths are fractions of the list width. For example, at 800 pixels they
            ' become 120, 240 and 400.
            SearchList.Columns.Item(0).Width = SearchList.Width * 0.15
            SearchList.Columns.Item(1).Width = SearchList.Width * 0.3
            SearchList.Columns.Item(2).Width = SearchList.Width * 0.5

            If SearchList.Items.Count > lvIndexSelecionado Then
                SearchList.Items(lvIndexSelecionado).Selected = True
            End If

            Dim avisoRes As Integer = SearchList.Items.Count
            ' Pluralizes the status text: 1 gives "1 resultado novo", and 0 gives "0 resultados
            ' novos".
            ActiveStatusLabel.Text = avisoRes & " resultado" & If(avisoRes = 1, " novo", "s novos")
            ActiveStatusLabel.Enabled = SearchList.Items.Count > 0

        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a command and adds one colored row for it, optionally clearing the list first. With
    ''' DbEhContar, the row shows the record count. Otherwise the quantity is 0 and is displayed as
    ''' "-". A result of zero or less returns without adding a row.
    ''' </summary>
    Private Sub FillFromQuery(ByRef SqlComando As String, ByRef strMatriz As String, ByRef strObjeto As String, ByRef DbLimpaLista As Boolean, ByRef DbEhContar As Boolean, ByVal yTextoCambio As String, ByRef CorTextoCambio As System.Drawing.Color)

        If IsNothing(CorTextoCambio) Then CorTextoCambio = Color.Black

        Try
            If yTextoCambio = String.Empty Then yTextoCambio = "mensagem após o comando "

            If DbLimpaLista Then SearchList.Items.Clear()

            Dim rec As Recordset = Nothing
            Dim intQTD As Integer = 0
            If DbEhContar Then
                If AppRuntime.GetDatabase().TBExecutaSql(SqlComando, rec, String.Empty, False, String.Empty, False) <= 0 Then Exit Sub
                intQTD = rec.RecordCount
            Else
                If AppRuntime.GetDatabase().TBExecutaSql(SqlComando, rec, String.Empty, True, String.Empty, False) <= 0 Then Exit Sub
            End If
            rec = Nothing

            AddColoredRow(strMatriz, strObjeto, intQTD, yTextoCambio, CorTextoCambio)

        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one row whose first column is the quantity, or "-" when it is 0. The second argument of
    ''' Items.Add is the image key, so yTextoCambio selects the row's icon from the list's images.
    ''' Both subitems share the row color.
    ''' </summary>
    Private Sub AddColoredRow(ByVal forString As String, ByVal forObjeto As String, ByVal ForQuantidade As Integer, ByVal yTextoCambio As String, ByVal CorTextoCambio As System.Drawing.Color)

        If IsNothing(CorTextoCambio) Then CorTextoCambio = Color.Black

        If yTextoCambio = String.Empty Then yTextoCambio = "mensagem após o comando "

        Dim lvIndex As Integer = SearchList.Items.Add(CStr(If(ForQuantidade = 0, "-", ForQuantidade)), yTextoCambio).Index
        SearchList.Items(lvIndex).ForeColor = CorTextoCambio
        SearchList.Items(lvIndex).SubItems.Add(forString).ForeColor = CorTextoCambio
        SearchList.Items(lvIndex).SubItems.Add(forObjeto).ForeColor = CorTextoCambio

    End Sub

    Public Sub SetWindowCaption()
        ' The caption joins the application title, separator text, the formatted version and the
        ' licence name. The welcome image is chosen by the licence's reseller.
        Me.Text = My.Application.Info.Title & ResourceStrings.Lookup(735079340) & NORRARA.Geral.RetornaVersaoSistema(My.Application.Info.Version, True) & ResourceStrings.Lookup(735080357) & AppRuntime.Paths.Licenca.GetName()
        imgBemVindo.Image = QUAVOTRA.ResLib.AppResLib.ImagemTelaBemVindoRufusQuadatro(AppRuntime.Paths.Licenca.GetReseller())
    End Sub

    ''' <summary>
    ''' The first argument is the info text and the second is the title. Refresh repaints the panel
    ''' immediately.
    ''' </summary>
    Private Sub SetTitleInfo(ByVal strInfo As String, ByVal strTitulo As String)
        painelAviso.Titulo = strTitulo
        painelAviso.Info = strInfo
        painelAviso.Refresh()
    End Sub

    ''' <summary>
    ''' The hide and show handlers differ only in the flag passed to SelectTreeNode.
    ''' </summary>
    Private Sub OnHideInfoClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectTreeNode(False)
    End Sub

    Private Sub OnShowInfoClick(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectTreeNode(True)
    End Sub

    ''' <summary>
    ''' This handler and the following menu handlers each forward to another handler with a fixed
    ''' control as sender and new EventArgs, so the target behaves as if that control raised the
    ''' event.
    ''' </summary>
    Private Sub OnFirstMenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowOpenForm(ThirdSeparator, New System.EventArgs())
    End Sub

    Private Sub OnSecondMenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
        CloseSelectedForm(ToolbarSeparatorOne, New System.EventArgs())
    End Sub

    Private Sub OnThirdMenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
        OpenSelectedForm(OpenFormMenuItem, New System.EventArgs())
    End Sub

    Private Sub OnFourthMenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
        HideMainWindow(ProgressStatusLabel, New System.EventArgs())
    End Sub

    Private Sub OnFifthMenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
        OpenSupportSite(SupportMenuItem, New System.EventArgs())
    End Sub

    Private Sub OnSixthMenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
        CloseForm(FileSeparator, New System.EventArgs())
    End Sub


#End Region

#End Region

End Class
