''' <summary>
''' MainForm's pieces name the designer's controls (MainForm.Controls.Designer.vb and the fields of
''' MainForm.Initialize.vb) under several names; these members hand each name on
''' to its control. The constructor builds the designer's controls and wires their events to the
''' handlers of the pieces.
''' </summary>
Partial Public NotInheritable Class MainForm

    Public Sub New()
        InitializeComponent()
        ' The separator before ViewGroupsItem in the Exibir menu.
        ViewMenuSeparator = ToolStripSeparator40
        WireEvents()
    End Sub

#Region "Nomes dos controles"
    ' Tree of screen groups (ListSplitter.Panel1).
    Friend ReadOnly Property tvTelas As System.Windows.Forms.TreeView
        Get
            Return maior
        End Get
    End Property
    Friend ReadOnly Property MainTree As System.Windows.Forms.TreeView
        Get
            Return maior
        End Get
    End Property
    ' List of the screens of the selected group (ContentPanel).
    Friend ReadOnly Property lvTelas As NORRARA.Visual.WinForms.ListView
        Get
            Return listaResultados
        End Get
    End Property
    Friend ReadOnly Property MainList As NORRARA.Visual.WinForms.ListView
        Get
            Return listaResultados
        End Get
    End Property
    Friend ReadOnly Property ExplorerView As ExplorerPair
        Get
            Return New ExplorerPair(maior, listaResultados)
        End Get
    End Property
    ' Picture shown instead of the list for the Módulos group.
    Friend ReadOnly Property arvoreCadastro As System.Windows.Forms.PictureBox
        Get
            Return listaAgenda
        End Get
    End Property
    Friend ReadOnly Property imgBemVindo As System.Windows.Forms.PictureBox
        Get
            Return PreviewPicture
        End Get
    End Property
    ' Title/info panel above the list.
    Friend ReadOnly Property painelAviso As NORRARA.Visual.WinForms.PainelInfo
        Get
            Return status_Erro
        End Get
    End Property
    Friend ReadOnly Property HeaderBar As NORRARA.Visual.WinForms.PainelInfo
        Get
            Return status_Erro
        End Get
    End Property
    Friend ReadOnly Property FocusControl As System.Windows.Forms.Control
        Get
            Return listaResultados
        End Get
    End Property
    ' Open-window list (MainSplitter.Panel1) and search list (MainSplitter.Panel2).
    Friend ReadOnly Property SetContentList As NORRARA.Visual.WinForms.ListView
        Get
            Return ContentList
        End Get
    End Property
    Friend ReadOnly Property cbVersoes As NORRARA.Visual.WinForms.ListView
        Get
            Return ContentList
        End Get
    End Property
    Friend ReadOnly Property SetSearchList As NORRARA.Visual.WinForms.ListView
        Get
            Return SearchList
        End Get
    End Property
    ' Image lists.
    Friend ReadOnly Property SetListImages As System.Windows.Forms.ImageList
        Get
            Return ListImages
        End Get
    End Property
    Friend ReadOnly Property SetTreeImages As System.Windows.Forms.ImageList
        Get
            Return TreeImages
        End Get
    End Property
    Friend ReadOnly Property SetLargeIcons As System.Windows.Forms.ImageList
        Get
            Return LargeIcons
        End Get
    End Property
    Friend ReadOnly Property ToolbarImages As System.Windows.Forms.ImageList
        Get
            Return listaImagens
        End Get
    End Property
    ' Tool bar.
    Friend ReadOnly Property MainToolStrip As System.Windows.Forms.ToolStrip
        Get
            Return ts
        End Get
    End Property
    Friend ReadOnly Property FirstToolButton As System.Windows.Forms.ToolStripButton
        Get
            Return btn_Visualizar
        End Get
    End Property
    Friend ReadOnly Property SecondToolButton As System.Windows.Forms.ToolStripButton
        Get
            Return btn_Revisar
        End Get
    End Property
    Friend ReadOnly Property SetSaveButton As System.Windows.Forms.ToolStripButton
        Get
            Return SaveButton
        End Get
    End Property
    Friend ReadOnly Property SetSaveAsButton As System.Windows.Forms.ToolStripButton
        Get
            Return SaveAsButton
        End Get
    End Property
    Friend ReadOnly Property SetDeleteButton As System.Windows.Forms.ToolStripButton
        Get
            Return DeleteButton
        End Get
    End Property
    Friend ReadOnly Property SetRefreshButton As System.Windows.Forms.ToolStripButton
        Get
            Return RefreshButton
        End Get
    End Property
    Friend ReadOnly Property SetHelpButton As System.Windows.Forms.ToolStripButton
        Get
            Return HelpButton
        End Get
    End Property
    Friend ReadOnly Property SetSettingsButton As System.Windows.Forms.ToolStripButton
        Get
            Return SettingsButton
        End Get
    End Property
    Friend ReadOnly Property SetToolbarSeparatorThree As System.Windows.Forms.ToolStripSeparator
        Get
            Return ToolbarSeparatorThree
        End Get
    End Property
    Friend ReadOnly Property GetToolbarSeparatorThree As System.Windows.Forms.ToolStripSeparator
        Get
            Return ToolbarSeparatorThree
        End Get
    End Property
    Friend ReadOnly Property GetThirdSeparator As System.Windows.Forms.ToolStripSeparator
        Get
            Return ThirdSeparator
        End Get
    End Property
    Friend Function GetDeleteButton() As System.Windows.Forms.ToolStripButton
        Return DeleteButton
    End Function
    Friend Function GetSaveAsButton() As System.Windows.Forms.ToolStripButton
        Return SaveAsButton
    End Function
    ' Status bars.
    Friend ReadOnly Property TopStatusBar As NORRARA.Visual.WinForms.StatusBar
        Get
            Return sbPri
        End Get
    End Property
    Friend ReadOnly Property SetStatusLabelRight As System.Windows.Forms.ToolStripStatusLabel
        Get
            Return StatusLabelRight
        End Get
    End Property
    ' Menus.
    Friend ReadOnly Property SelectBox2 As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ToolStripMenuItem3
        End Get
    End Property
    Friend ReadOnly Property CloseButton As System.Windows.Forms.ToolStripMenuItem
        Get
            Return mnu_Sair
        End Get
    End Property
    Friend ReadOnly Property OpenFormMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ToolStripMenuItem31
        End Get
    End Property
    Friend ReadOnly Property HideFormsMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ToolStripMenuItem34
        End Get
    End Property
    Friend ReadOnly Property SupportMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ToolStripMenuItem36
        End Get
    End Property
    Friend ReadOnly Property MenuStatusItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return mnu_Rodape
        End Get
    End Property
    Friend ReadOnly Property ShadowsItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return TopoLista
        End Get
    End Property
    Friend ReadOnly Property AutoHideItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return mnu_Detalhes
        End Get
    End Property
    Friend ReadOnly Property IconsModeItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ToolStripMenuItem39
        End Get
    End Property
    Friend ReadOnly Property ListModeItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ToolStripMenuItem40
        End Get
    End Property
    Friend ReadOnly Property DetailsModeItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ToolStripMenuItem41
        End Get
    End Property
#End Region

#Region "Janelas abertas"
    ' Screens report themselves to the open-window list under these names.
    Public Sub UpdateWindowList(ByVal formText As String, ByVal formType As String, ByVal keepList As Boolean)
        RefreshFormList(formText, formType, keepList)
    End Sub
    Public Sub UpdateViewerList(ByVal formText As String, ByVal formType As String, ByVal keepList As Boolean)
        RefreshFormList(formText, formType, keepList)
    End Sub
    Public Sub SetFormShow(ByVal formText As String, ByVal formType As String, ByVal keepList As Boolean)
        RefreshFormList(formText, formType, keepList)
    End Sub
#End Region

    Private Sub WireEvents()
        AddHandler Me.FormClosing, AddressOf OnFormClosing
        AddHandler Me.KeyDown, AddressOf RunSearchOnEnter
        ' Screen groups and their screens.
        AddHandler maior.AfterSelect, AddressOf OnNodeSelected
        AddHandler listaResultados.ItemActivate, AddressOf OnRefreshClick2
        AddHandler listaResultados.KeyDown, AddressOf RunSearchOnEnter
        AddHandler listaResultados.MouseDown, AddressOf OnListMouseDown
        AddHandler listaResultados.SelectedIndexChanged, AddressOf OnListSelectionChanged
        ' List context menu and Arquivo menu: open the screen, open its other version, favourites.
        AddHandler ShowItem.Click, AddressOf OnHideInfoClick
        AddHandler OpenItem.Click, AddressOf OnShowInfoClick
        AddHandler ViewListItem.Click, AddressOf DeleteSelectedItem
        AddHandler ViewDetailsItem.Click, AddressOf DeleteUserRecord
        AddHandler mnu_Pesquisa.Click, AddressOf OnRefreshClick
        AddHandler mnu_Visualizar.Click, AddressOf OnHideInfoClick
        AddHandler mnu_Editar.Click, AddressOf OnShowInfoClick
        AddHandler mnu_Excluir.Click, AddressOf DeleteSelectedItem
        AddHandler mnu_Ocultar.Click, AddressOf DeleteUserRecord
        AddHandler mnu_Revisar.Click, AddressOf ReloadIcons
        AddHandler mnu_RefazerFiltros.Click, AddressOf RefreshOnActivate
        AddHandler mnu_Sair.Click, AddressOf CloseForm
        ' Tool bar.
        AddHandler btn_Visualizar.Click, AddressOf OnRefreshClick2
        AddHandler btn_Revisar.Click, AddressOf OnRefreshAllClick
        AddHandler SaveButton.Click, AddressOf SaveSelectedItem
        AddHandler SaveAsButton.Click, AddressOf ApplyRecentFilter
        AddHandler DeleteButton.Click, AddressOf DeleteSelectedItem
        AddHandler RefreshButton.Click, AddressOf OnActivateClick
        AddHandler HelpButton.Click, AddressOf ShowHelpDialog
        AddHandler SettingsButton.Click, AddressOf OnUserTypeCheck
        ' Tela menu: open-window list.
        AddHandler ToolStripMenuItem30.Click, AddressOf OnFirstMenuClick
        AddHandler ToolStripMenuItem31.Click, AddressOf OnThirdMenuClick
        AddHandler ToolStripMenuItem32.Click, AddressOf OnSecondMenuClick
        AddHandler ToolStripMenuItem33.Click, AddressOf CloseAllForms
        AddHandler ToolStripMenuItem34.Click, AddressOf OnHideFormsClick
        AddHandler ContentList.DoubleClick, AddressOf OpenSelectedForm
        AddHandler ContentList.KeyDown, AddressOf OnSelectionKeyDown
        AddHandler ContentList.MouseDown, AddressOf ShowDropDownOnRightClick
        AddHandler ContentList.Resize, AddressOf ResizeColumnsToFit
        ' Support menu.
        AddHandler ToolStripMenuItem36.Click, AddressOf OnFifthMenuClick
        AddHandler ToolStripMenuItem37.Click, AddressOf OpenSupportForum
        ' View modes.
        AddHandler ToolStripMenuItem39.Click, AddressOf SetIconView
        AddHandler ToolStripMenuItem40.Click, AddressOf SetListView
        AddHandler ToolStripMenuItem41.Click, AddressOf SetDetailsView
        AddHandler ViewTileItem.Click, AddressOf SetTileView
        AddHandler ToolStripMenuItem42.Click, AddressOf ApplyLayout
        ' Exibir menu: stored view options.
        AddHandler mnu_Rodape.Click, AddressOf ToggleSettingThree
        AddHandler TopoLista.Click, AddressOf ToggleSettingTwo
        AddHandler mnu_Detalhes.Click, AddressOf ToggleSettingOne
        ' Log menu: external tools.
        AddHandler ToolStripMenuItem10.Click, AddressOf RunFirstTool
        AddHandler ToolStripMenuItem45.Click, AddressOf RunSecondTool
        AddHandler LogOpenItem.Click, AddressOf RunThirdTool
        AddHandler SaveItem.Click, AddressOf RunConfiguredCommand
        AddHandler PrintItem.Click, AddressOf RunFallbackCommand
        ' Notification area.
        AddHandler TrayIcon.DoubleClick, AddressOf HideMainWindow
        AddHandler ListOpenItem.Click, AddressOf OnFourthMenuClick
        AddHandler ctx_Sair.Click, AddressOf OnSixthMenuClick
        ' Search list and splitters.
        AddHandler SearchList.KeyDown, AddressOf OnKeyDown
        AddHandler SearchList.DoubleClick, AddressOf OnSearchRequested
        AddHandler ListSplitter.SplitterMoved, AddressOf OnMainSplitterMoved
        AddHandler ContentSplitter.SplitterMoved, AddressOf OnHeightSplitterMoved
        AddHandler sbPri.Resize, AddressOf ApplyStatusPadding
    End Sub

    Private Sub OnListSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowItemDetails(listaResultados.SelectedItem)
    End Sub

    Private Sub OnHideFormsClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolStripMenuItem34.Checked = Not ToolStripMenuItem34.Checked
    End Sub

    ''' <summary>
    ''' The tree and the list of screens seen as one view: SelectedNode and Nodes are the tree's,
    ''' SelectedItem and the conversion to ListView the list's.
    ''' </summary>
    Friend NotInheritable Class ExplorerPair
        Private ReadOnly _tree As System.Windows.Forms.TreeView
        Private ReadOnly _list As NORRARA.Visual.WinForms.ListView

        Public Sub New(ByVal tree As System.Windows.Forms.TreeView, ByVal list As NORRARA.Visual.WinForms.ListView)
            _tree = tree
            _list = list
        End Sub

        Public Property SelectedNode As System.Windows.Forms.TreeNode
            Get
                Return _tree.SelectedNode
            End Get
            Set(value As System.Windows.Forms.TreeNode)
                _tree.SelectedNode = value
            End Set
        End Property

        Public ReadOnly Property Nodes As System.Windows.Forms.TreeNodeCollection
            Get
                Return _tree.Nodes
            End Get
        End Property

        Public ReadOnly Property SelectedItem As System.Windows.Forms.ListViewItem
            Get
                Return _list.SelectedItem
            End Get
        End Property

        Public Shared Narrowing Operator CType(ByVal pair As ExplorerPair) As System.Windows.Forms.ListView
            Return pair._list
        End Operator
    End Class
End Class
