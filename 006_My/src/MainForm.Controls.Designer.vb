Partial Public NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.dtt = New System.Windows.Forms.ToolTip(Me.components)
        Me.ss = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Pesquisa = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu_Visualizar = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Editar = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu_Excluir = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Ocultar = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Revisar = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu_Desfazer = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Refazer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu_RefazerFiltros = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_ArquivoOpcao = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu_Sair = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem31 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem32 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem33 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem34 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem35 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem36 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem37 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem38 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem39 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem40 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem41 = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewTileItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem42 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem43 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Tabela = New System.Windows.Forms.ToolStripMenuItem
        Me.TopoLista = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Rodape = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Detalhes = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu_Zoom = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator40 = New System.Windows.Forms.ToolStripSeparator
        Me.ViewGroupsItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem44 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem45 = New System.Windows.Forms.ToolStripMenuItem
        Me.FileSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.LogOpenItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SecondSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.SaveItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ThirdSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.PrintItem = New System.Windows.Forms.ToolStripMenuItem
        Me.listaAgenda = New System.Windows.Forms.PictureBox
        Me.listaResultados = New NORRARA.Visual.WinForms.ListView
        Me.columnHeader0 = New System.Windows.Forms.ColumnHeader
        Me.SizeColumn = New System.Windows.Forms.ColumnHeader
        Me.TrayMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ViewListItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewDetailsItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PreviewPicture = New System.Windows.Forms.PictureBox
        Me.sbPri = New NORRARA.Visual.WinForms.StatusBar
        Me.sbPri_Acao = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusLabelRight = New System.Windows.Forms.ToolStripStatusLabel
        Me.ProgressStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.listaImagens = New System.Windows.Forms.ImageList(Me.components)
        Me.ts = New System.Windows.Forms.ToolStrip
        Me.btn_Visualizar = New System.Windows.Forms.ToolStripButton
        Me.btn_Revisar = New System.Windows.Forms.ToolStripButton
        Me.ToolbarSeparatorOne = New System.Windows.Forms.ToolStripSeparator
        Me.SaveButton = New System.Windows.Forms.ToolStripButton
        Me.SaveAsButton = New System.Windows.Forms.ToolStripButton
        Me.DeleteButton = New System.Windows.Forms.ToolStripButton
        Me.ToolbarSeparatorTwo = New System.Windows.Forms.ToolStripSeparator
        Me.RefreshButton = New System.Windows.Forms.ToolStripButton
        Me.HelpButton = New System.Windows.Forms.ToolStripButton
        Me.ToolbarSeparatorThree = New System.Windows.Forms.ToolStripSeparator
        Me.SettingsButton = New System.Windows.Forms.ToolStripButton
        Me.maior = New System.Windows.Forms.TreeView
        Me.TreeImages = New System.Windows.Forms.ImageList(Me.components)
        Me.ListImages = New System.Windows.Forms.ImageList(Me.components)
        Me.ContentList = New NORRARA.Visual.WinForms.ListView
        Me.DetailNameColumn = New System.Windows.Forms.ColumnHeader
        Me.DetailSizeColumn = New System.Windows.Forms.ColumnHeader
        Me.SearchList = New NORRARA.Visual.WinForms.ListView
        Me.LargeIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ListMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ListOpenItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ListMenuSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.ctx_Sair = New System.Windows.Forms.ToolStripMenuItem
        Me.ListSplitter = New System.Windows.Forms.SplitContainer
        Me.MainStatusBar = New NORRARA.Visual.WinForms.StatusBar
        Me.MainStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.ContentPanel = New System.Windows.Forms.Panel
        Me.status_Erro = New NORRARA.Visual.WinForms.PainelInfo
        Me.SecondaryStatusBar = New NORRARA.Visual.WinForms.StatusBar
        Me.SecondaryStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.TertiaryStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.MainSplitter = New System.Windows.Forms.SplitContainer
        Me.ListStatusBar = New NORRARA.Visual.WinForms.StatusBar
        Me.ListStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.ThirdStatusBar = New NORRARA.Visual.WinForms.StatusBar
        Me.ClockStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.ActiveStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.ContentSplitter = New System.Windows.Forms.SplitContainer
        Me.ss.SuspendLayout()
        CType(Me.listaAgenda, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TrayMenu.SuspendLayout()
        CType(Me.PreviewPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sbPri.SuspendLayout()
        Me.ts.SuspendLayout()
        Me.ListMenu.SuspendLayout()
        CType(Me.ListSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ListSplitter.Panel1.SuspendLayout()
        Me.ListSplitter.Panel2.SuspendLayout()
        Me.ListSplitter.SuspendLayout()
        Me.MainStatusBar.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.SecondaryStatusBar.SuspendLayout()
        CType(Me.MainSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSplitter.Panel1.SuspendLayout()
        Me.MainSplitter.Panel2.SuspendLayout()
        Me.MainSplitter.SuspendLayout()
        Me.ListStatusBar.SuspendLayout()
        Me.ThirdStatusBar.SuspendLayout()
        CType(Me.ContentSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContentSplitter.Panel1.SuspendLayout()
        Me.ContentSplitter.Panel2.SuspendLayout()
        Me.ContentSplitter.SuspendLayout()
        Me.SuspendLayout()
        '
        'ss
        '
        Me.ss.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem2, Me.ToolStripMenuItem35, Me.ToolStripMenuItem38, Me.mnu_Tabela, Me.ExitItem})
        Me.ss.Location = New System.Drawing.Point(0, 0)
        Me.ss.Name = "ss"
        Me.ss.Size = New System.Drawing.Size(1362, 24)
        Me.ss.TabIndex = 14
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_Pesquisa, Me.ToolStripSeparator27, Me.mnu_Visualizar, Me.mnu_Editar, Me.ToolStripSeparator7, Me.mnu_Excluir, Me.mnu_Ocultar, Me.mnu_Revisar, Me.ToolStripSeparator4, Me.mnu_Desfazer, Me.mnu_Refazer, Me.ToolStripSeparator13, Me.mnu_RefazerFiltros, Me.mnu_ArquivoOpcao, Me.ToolStripSeparator30, Me.mnu_Sair})
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(61, 20)
        Me.ToolStripMenuItem3.Text = "&Arquivo"
        '
        'mnu_Pesquisa
        '
        Me.mnu_Pesquisa.Name = "mnu_Pesquisa"
        Me.mnu_Pesquisa.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnu_Pesquisa.Size = New System.Drawing.Size(266, 22)
        Me.mnu_Pesquisa.Text = "Pesquisar"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(263, 6)
        '
        'mnu_Visualizar
        '
        Me.mnu_Visualizar.Name = "mnu_Visualizar"
        Me.mnu_Visualizar.Size = New System.Drawing.Size(266, 22)
        Me.mnu_Visualizar.Text = "Visualizar o Cadastro"
        '
        'mnu_Editar
        '
        Me.mnu_Editar.Name = "mnu_Editar"
        Me.mnu_Editar.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnu_Editar.Size = New System.Drawing.Size(266, 22)
        Me.mnu_Editar.Text = "Editar o Cadastro"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(263, 6)
        '
        'mnu_Excluir
        '
        Me.mnu_Excluir.Name = "mnu_Excluir"
        Me.mnu_Excluir.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnu_Excluir.Size = New System.Drawing.Size(266, 22)
        Me.mnu_Excluir.Text = "Excluir Seleção"
        '
        'mnu_Ocultar
        '
        Me.mnu_Ocultar.Name = "mnu_Ocultar"
        Me.mnu_Ocultar.Size = New System.Drawing.Size(266, 22)
        Me.mnu_Ocultar.Text = "Ocultar Seleção"
        '
        'mnu_Revisar
        '
        Me.mnu_Revisar.Name = "mnu_Revisar"
        Me.mnu_Revisar.Size = New System.Drawing.Size(266, 22)
        Me.mnu_Revisar.Text = "Exibir - Versão anterior"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(263, 6)
        '
        'mnu_Desfazer
        '
        Me.mnu_Desfazer.Name = "mnu_Desfazer"
        Me.mnu_Desfazer.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.mnu_Desfazer.Size = New System.Drawing.Size(266, 22)
        Me.mnu_Desfazer.Text = "Desfazer"
        '
        'mnu_Refazer
        '
        Me.mnu_Refazer.Name = "mnu_Refazer"
        Me.mnu_Refazer.Size = New System.Drawing.Size(266, 22)
        Me.mnu_Refazer.Text = "Refazer"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(263, 6)
        '
        'mnu_RefazerFiltros
        '
        Me.mnu_RefazerFiltros.Name = "mnu_RefazerFiltros"
        Me.mnu_RefazerFiltros.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnu_RefazerFiltros.Size = New System.Drawing.Size(266, 22)
        Me.mnu_RefazerFiltros.Text = "Recalcular a Lista"
        '
        'mnu_ArquivoOpcao
        '
        Me.mnu_ArquivoOpcao.Name = ""
        Me.mnu_ArquivoOpcao.Size = New System.Drawing.Size(266, 22)
        Me.mnu_ArquivoOpcao.Text = ""
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(263, 6)
        '
        'mnu_Sair
        '
        Me.mnu_Sair.Name = "mnu_Sair"
        Me.mnu_Sair.Size = New System.Drawing.Size(266, 22)
        Me.mnu_Sair.Text = "Sair do Sistema..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem30, Me.ToolStripMenuItem31, Me.ToolStripSeparator1, Me.ToolStripMenuItem32, Me.ToolStripMenuItem33, Me.ToolStripSeparator5, Me.ToolStripMenuItem34})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(45, 20)
        Me.ToolStripMenuItem2.Text = "&Tela"
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.Name = ""
        Me.ToolStripMenuItem30.Size = New System.Drawing.Size(217, 22)
        Me.ToolStripMenuItem30.Text = ""
        '
        'ToolStripMenuItem31
        '
        Me.ToolStripMenuItem31.Name = ""
        Me.ToolStripMenuItem31.Size = New System.Drawing.Size(217, 22)
        Me.ToolStripMenuItem31.Text = ""
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = ""
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(214, 6)
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.Name = ""
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(217, 22)
        Me.ToolStripMenuItem32.Text = ""
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.Name = ""
        Me.ToolStripMenuItem33.Size = New System.Drawing.Size(217, 22)
        Me.ToolStripMenuItem33.Text = ""
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = ""
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(214, 6)
        '
        'ToolStripMenuItem34
        '
        Me.ToolStripMenuItem34.Name = ""
        Me.ToolStripMenuItem34.Size = New System.Drawing.Size(217, 22)
        Me.ToolStripMenuItem34.Text = ""
        '
        'ToolStripMenuItem35
        '
        Me.ToolStripMenuItem35.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem36, Me.ToolStripMenuItem37})
        Me.ToolStripMenuItem35.Name = ""
        Me.ToolStripMenuItem35.Size = New System.Drawing.Size(59, 20)
        Me.ToolStripMenuItem35.Text = ""
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.Name = ""
        Me.ToolStripMenuItem36.Size = New System.Drawing.Size(364, 22)
        Me.ToolStripMenuItem36.Text = ""
        '
        'ToolStripMenuItem37
        '
        Me.ToolStripMenuItem37.Name = ""
        Me.ToolStripMenuItem37.Size = New System.Drawing.Size(364, 22)
        Me.ToolStripMenuItem37.Text = ""
        '
        'ToolStripMenuItem38
        '
        Me.ToolStripMenuItem38.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem39, Me.ToolStripMenuItem40, Me.ToolStripSeparator3, Me.ToolStripMenuItem41, Me.ViewTileItem, Me.ToolStripMenuItem42, Me.ToolStripMenuItem43})
        Me.ToolStripMenuItem38.Name = ""
        Me.ToolStripMenuItem38.Size = New System.Drawing.Size(47, 20)
        Me.ToolStripMenuItem38.Text = ""
        '
        'ToolStripMenuItem39
        '
        Me.ToolStripMenuItem39.Name = ""
        Me.ToolStripMenuItem39.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem39.Size = New System.Drawing.Size(253, 22)
        Me.ToolStripMenuItem39.Text = ""
        '
        'ToolStripMenuItem40
        '
        Me.ToolStripMenuItem40.Name = ""
        Me.ToolStripMenuItem40.Size = New System.Drawing.Size(253, 22)
        Me.ToolStripMenuItem40.Text = ""
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = ""
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(250, 6)
        '
        'ToolStripMenuItem41
        '
        Me.ToolStripMenuItem41.Name = ""
        Me.ToolStripMenuItem41.Size = New System.Drawing.Size(253, 22)
        Me.ToolStripMenuItem41.Text = ""
        '
        'ViewTileItem
        '
        Me.ViewTileItem.Name = ""
        Me.ViewTileItem.Size = New System.Drawing.Size(253, 22)
        Me.ViewTileItem.Text = ""
        '
        'ToolStripMenuItem42
        '
        Me.ToolStripMenuItem42.Name = ""
        Me.ToolStripMenuItem42.Size = New System.Drawing.Size(253, 22)
        Me.ToolStripMenuItem42.Text = ""
        '
        'ToolStripMenuItem43
        '
        Me.ToolStripMenuItem43.Name = ""
        Me.ToolStripMenuItem43.Size = New System.Drawing.Size(253, 22)
        Me.ToolStripMenuItem43.Text = ""
        '
        'mnu_Tabela
        '
        Me.mnu_Tabela.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TopoLista, Me.mnu_Rodape, Me.mnu_Detalhes, Me.ToolStripSeparator2, Me.mnu_Zoom, Me.ToolStripSeparator40, Me.ViewGroupsItem, Me.ToolStripSeparator6, Me.ToolStripMenuItem44})
        Me.mnu_Tabela.Name = "mnu_Tabela"
        Me.mnu_Tabela.Size = New System.Drawing.Size(50, 20)
        Me.mnu_Tabela.Text = "&Exibir"
        '
        'TopoLista
        '
        Me.TopoLista.Name = "TopoLista"
        Me.TopoLista.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.TopoLista.Size = New System.Drawing.Size(365, 22)
        Me.TopoLista.Text = "Exibir Informações Sobre os Itens"
        '
        'mnu_Rodape
        '
        Me.mnu_Rodape.Name = "mnu_Rodape"
        Me.mnu_Rodape.Size = New System.Drawing.Size(365, 22)
        Me.mnu_Rodape.Text = "Exibir Rodapé da Tela"
        '
        'mnu_Detalhes
        '
        Me.mnu_Detalhes.Name = "mnu_Detalhes"
        Me.mnu_Detalhes.Size = New System.Drawing.Size(365, 22)
        Me.mnu_Detalhes.Text = "Exibir detalhes do Item selecionado"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(362, 6)
        '
        'mnu_Zoom
        '
        Me.mnu_Zoom.Name = "mnu_Zoom"
        Me.mnu_Zoom.Size = New System.Drawing.Size(365, 22)
        Me.mnu_Zoom.Text = "Alterar Zoom"
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.ToolStripSeparator40.Size = New System.Drawing.Size(362, 6)
        '
        'ViewGroupsItem
        '
        Me.ViewGroupsItem.Name = ""
        Me.ViewGroupsItem.Size = New System.Drawing.Size(365, 22)
        Me.ViewGroupsItem.Text = ""
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = ""
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(362, 6)
        '
        'ToolStripMenuItem44
        '
        Me.ToolStripMenuItem44.Name = ""
        Me.ToolStripMenuItem44.Size = New System.Drawing.Size(365, 22)
        Me.ToolStripMenuItem44.Text = ""
        '
        'ExitItem
        '
        Me.ExitItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem10, Me.ToolStripMenuItem45, Me.FileSeparator, Me.LogOpenItem, Me.SecondSeparator, Me.SaveItem, Me.ThirdSeparator, Me.PrintItem})
        Me.ExitItem.Name = "mnu_DadosLog"
        Me.ExitItem.Size = New System.Drawing.Size(37, 20)
        Me.ExitItem.Text = "Log"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(278, 22)
        Me.ToolStripMenuItem10.Text = ""
        '
        'ToolStripMenuItem45
        '
        Me.ToolStripMenuItem45.Name = ""
        Me.ToolStripMenuItem45.Size = New System.Drawing.Size(278, 22)
        Me.ToolStripMenuItem45.Text = ""
        '
        'FileSeparator
        '
        Me.FileSeparator.Name = ""
        Me.FileSeparator.Size = New System.Drawing.Size(275, 6)
        '
        'LogOpenItem
        '
        Me.LogOpenItem.Name = ""
        Me.LogOpenItem.Size = New System.Drawing.Size(278, 22)
        Me.LogOpenItem.Text = ""
        '
        'SecondSeparator
        '
        Me.SecondSeparator.Name = ""
        Me.SecondSeparator.Size = New System.Drawing.Size(275, 6)
        '
        'SaveItem
        '
        Me.SaveItem.Name = ""
        Me.SaveItem.Size = New System.Drawing.Size(278, 22)
        Me.SaveItem.Text = ""
        '
        'ThirdSeparator
        '
        Me.ThirdSeparator.Name = ""
        Me.ThirdSeparator.Size = New System.Drawing.Size(275, 6)
        '
        'PrintItem
        '
        Me.PrintItem.Name = ""
        Me.PrintItem.Size = New System.Drawing.Size(278, 22)
        Me.PrintItem.Text = ""
        '
        'listaAgenda
        '
        Me.listaAgenda.BackColor = System.Drawing.SystemColors.Window
        Me.listaAgenda.Cursor = System.Windows.Forms.Cursors.Default
        Me.listaAgenda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.listaAgenda.ForeColor = System.Drawing.SystemColors.ControlText
        Me.listaAgenda.Location = New System.Drawing.Point(190, 0)
        Me.listaAgenda.Name = "listaAgenda"
        Me.listaAgenda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.listaAgenda.Size = New System.Drawing.Size(878, 459)
        Me.listaAgenda.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.listaAgenda.TabIndex = 14
        Me.listaAgenda.TabStop = False
        Me.listaAgenda.Visible = False
        '
        'listaResultados
        '
        Me.listaResultados.BackColor = System.Drawing.SystemColors.Window
        Me.listaResultados.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.listaResultados.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader0, Me.SizeColumn})
        Me.listaResultados.ContextMenuStrip = Me.TrayMenu
        Me.listaResultados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.listaResultados.ForeColor = System.Drawing.SystemColors.WindowText
        Me.listaResultados.HideSelection = False
        Me.listaResultados.Location = New System.Drawing.Point(190, 0)
        Me.listaResultados.MultiSelect = False
        Me.listaResultados.Name = "listaResultados"
        Me.listaResultados.ShowItemToolTips = True
        Me.listaResultados.Size = New System.Drawing.Size(878, 459)
        Me.listaResultados.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.listaResultados.TabIndex = 1
        Me.listaResultados.UseCompatibleStateImageBehavior = False
        '
        'columnHeader0
        '
        Me.columnHeader0.Text = "Descrição"
        Me.columnHeader0.Width = 353
        '
        'SizeColumn
        '
        Me.SizeColumn.Text = "Chave"
        Me.SizeColumn.Width = 0
        '
        'TrayMenu
        '
        Me.TrayMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowItem, Me.OpenItem, Me.ToolStripSeparator8, Me.ViewListItem, Me.ViewDetailsItem})
        Me.TrayMenu.Name = "ctx_Tabela"
        Me.TrayMenu.Size = New System.Drawing.Size(225, 98)
        '
        'ShowItem
        '
        Me.ShowItem.Name = "ctx_Visualizar"
        Me.ShowItem.Size = New System.Drawing.Size(224, 22)
        Me.ShowItem.Text = "Visualizar o Cadastro"
        '
        'OpenItem
        '
        Me.OpenItem.Name = "ctx_Editar"
        Me.OpenItem.Size = New System.Drawing.Size(224, 22)
        Me.OpenItem.Text = "Editar o Cadastro"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(221, 6)
        '
        'ViewListItem
        '
        Me.ViewListItem.Name = "ctx_Limpar"
        Me.ViewListItem.Size = New System.Drawing.Size(224, 22)
        Me.ViewListItem.Text = "Excluir Seleção"
        '
        'ViewDetailsItem
        '
        Me.ViewDetailsItem.Name = "ctx_Ocultar"
        Me.ViewDetailsItem.Size = New System.Drawing.Size(224, 22)
        Me.ViewDetailsItem.Text = "Ocultar Seleção"
        '
        'PreviewPicture
        '
        Me.PreviewPicture.BackColor = System.Drawing.Color.Chocolate
        Me.PreviewPicture.Cursor = System.Windows.Forms.Cursors.Default
        Me.PreviewPicture.Dock = System.Windows.Forms.DockStyle.Left
        Me.PreviewPicture.ForeColor = System.Drawing.Color.White
        Me.PreviewPicture.Location = New System.Drawing.Point(0, 0)
        Me.PreviewPicture.Name = "MudarFoco"
        Me.PreviewPicture.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PreviewPicture.Size = New System.Drawing.Size(12, 483)
        Me.PreviewPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PreviewPicture.TabIndex = 5
        Me.PreviewPicture.TabStop = False
        '
        'sbPri
        '
        Me.sbPri.Dock = System.Windows.Forms.DockStyle.Top
        Me.sbPri.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbPri_Acao, Me.StatusLabelRight, Me.ProgressStatusLabel})
        Me.sbPri.Location = New System.Drawing.Point(0, 49)
        Me.sbPri.Name = "sbPri"
        Me.sbPri.ShowItemToolTips = True
        Me.sbPri.Size = New System.Drawing.Size(1362, 26)
        Me.sbPri.SizingGrip = False
        Me.sbPri.TabIndex = 7
        '
        'sbPri_Acao
        '
        Me.sbPri_Acao.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                                            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                                            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbPri_Acao.Name = "sbPri_Acao"
        Me.sbPri_Acao.Padding = New System.Windows.Forms.Padding(1)
        Me.sbPri_Acao.Size = New System.Drawing.Size(76, 21)
        Me.sbPri_Acao.Text = "SalvarLote"
        Me.sbPri_Acao.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.sbPri_Acao.ToolTipText = "Ação"
        '
        'StatusLabelRight
        '
        Me.StatusLabelRight.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                                            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                                            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusLabelRight.Name = "sbPri_Tabela"
        Me.StatusLabelRight.Padding = New System.Windows.Forms.Padding(1)
        Me.StatusLabelRight.Size = New System.Drawing.Size(71, 21)
        Me.StatusLabelRight.Text = "Produtos"
        Me.StatusLabelRight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StatusLabelRight.ToolTipText = "Tabela"
        '
        'ProgressStatusLabel
        '
        Me.ProgressStatusLabel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                                            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                                            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ProgressStatusLabel.Name = "sbPri_Usuario"
        Me.ProgressStatusLabel.Padding = New System.Windows.Forms.Padding(1)
        Me.ProgressStatusLabel.Size = New System.Drawing.Size(1200, 21)
        Me.ProgressStatusLabel.Spring = True
        Me.ProgressStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ProgressStatusLabel.ToolTipText = "Usuário"
        '
        'listaImagens
        '
        Me.listaImagens.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.listaImagens.ImageSize = New System.Drawing.Size(16, 16)
        Me.listaImagens.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'ts
        '
        Me.ts.CanOverflow = False
        Me.ts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Visualizar, Me.btn_Revisar, Me.ToolbarSeparatorOne, Me.SaveButton, Me.SaveAsButton, Me.DeleteButton, Me.ToolbarSeparatorTwo, Me.RefreshButton, Me.HelpButton, Me.ToolbarSeparatorThree, Me.SettingsButton})
        Me.ts.Location = New System.Drawing.Point(0, 24)
        Me.ts.Name = "ts"
        Me.ts.Size = New System.Drawing.Size(1362, 25)
        Me.ts.TabIndex = 6
        '
        'btn_Visualizar
        '
        Me.btn_Visualizar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btn_Visualizar.Name = "btn_Visualizar"
        Me.btn_Visualizar.Size = New System.Drawing.Size(37, 22)
        Me.btn_Visualizar.Text = "Exibir"
        Me.btn_Visualizar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btn_Visualizar.ToolTipText = "Exibir o item selecionado"
        '
        'btn_Revisar
        '
        Me.btn_Revisar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btn_Revisar.Name = "btn_Revisar"
        Me.btn_Revisar.Size = New System.Drawing.Size(62, 22)
        Me.btn_Revisar.Text = "Revisar"
        Me.btn_Revisar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btn_Revisar.ToolTipText = "Auditar cadastro"
        '
        'ToolbarSeparatorOne
        '
        Me.ToolbarSeparatorOne.Name = "ToolStripSeparator17"
        Me.ToolbarSeparatorOne.Size = New System.Drawing.Size(6, 25)
        '
        'SaveButton
        '
        Me.SaveButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SaveButton.Name = "btn_Novo"
        Me.SaveButton.Size = New System.Drawing.Size(42, 22)
        Me.SaveButton.Text = "Novo"
        Me.SaveButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SaveButton.ToolTipText = "Adicionar um novo cadastro"
        '
        'SaveAsButton
        '
        Me.SaveAsButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SaveAsButton.Name = "btn_Pesquisa"
        Me.SaveAsButton.Size = New System.Drawing.Size(46, 22)
        Me.SaveAsButton.Text = "Buscar"
        Me.SaveAsButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SaveAsButton.ToolTipText = "Pesquisa"
        '
        'DeleteButton
        '
        Me.DeleteButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DeleteButton.Name = "btn_RepetirPesquisa"
        Me.DeleteButton.Size = New System.Drawing.Size(46, 22)
        Me.DeleteButton.Text = "Listar"
        Me.DeleteButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DeleteButton.ToolTipText = "Listar os cadastros"
        '
        'ToolbarSeparatorTwo
        '
        Me.ToolbarSeparatorTwo.Name = "ToolStripSeparator41"
        Me.ToolbarSeparatorTwo.Size = New System.Drawing.Size(6, 25)
        '
        'RefreshButton
        '
        Me.RefreshButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RefreshButton.Name = "btn_Desfazer"
        Me.RefreshButton.Size = New System.Drawing.Size(50, 22)
        Me.RefreshButton.Text = "Desfazer"
        Me.RefreshButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RefreshButton.ToolTipText = "Desfazer"
        '
        'HelpButton
        '
        Me.HelpButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.HelpButton.Name = "btn_Refazer"
        Me.HelpButton.Size = New System.Drawing.Size(51, 22)
        Me.HelpButton.Text = "Refazer"
        Me.HelpButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.HelpButton.ToolTipText = "Refazer"
        '
        'ToolbarSeparatorThree
        '
        Me.ToolbarSeparatorThree.Name = "ToolStripSeparator31"
        Me.ToolbarSeparatorThree.Size = New System.Drawing.Size(6, 25)
        '
        'SettingsButton
        '
        Me.SettingsButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SettingsButton.Name = "btn_Excluir"
        Me.SettingsButton.Size = New System.Drawing.Size(30, 22)
        Me.SettingsButton.Text = "Excluir"
        Me.SettingsButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SettingsButton.ToolTipText = "Excluir"
        '
        'maior
        '
        Me.maior.Dock = System.Windows.Forms.DockStyle.Fill
        Me.maior.HideSelection = False
        Me.maior.Indent = 6
        Me.maior.Location = New System.Drawing.Point(0, 22)
        Me.maior.Name = "maior"
        Me.maior.ShowNodeToolTips = True
        Me.maior.Size = New System.Drawing.Size(270, 461)
        Me.maior.TabIndex = 0
        '
        'TreeImages
        '
        Me.TreeImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.TreeImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.TreeImages.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'ListImages
        '
        Me.ListImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ListImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.ListImages.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'ContentList
        '
        Me.ContentList.BackColor = System.Drawing.SystemColors.Window
        Me.ContentList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DetailNameColumn, Me.DetailSizeColumn})
        Me.ContentList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ContentList.FullRowSelect = True
        Me.ContentList.HideSelection = False
        Me.ContentList.Location = New System.Drawing.Point(0, 22)
        Me.ContentList.MultiSelect = False
        Me.ContentList.Name = "listaResultadosTodos"
        Me.ContentList.ShowItemToolTips = True
        Me.ContentList.Size = New System.Drawing.Size(270, 92)
        Me.ContentList.TabIndex = 2
        Me.ContentList.UseCompatibleStateImageBehavior = False
        Me.ContentList.View = System.Windows.Forms.View.Details
        '
        'DetailNameColumn
        '
        Me.DetailNameColumn.Text = "Descrição"
        Me.DetailNameColumn.Width = 59
        '
        'DetailSizeColumn
        '
        Me.DetailSizeColumn.Text = "Chave"
        Me.DetailSizeColumn.Width = 200
        '
        'SearchList
        '
        Me.SearchList.BackColor = System.Drawing.SystemColors.Window
        Me.SearchList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SearchList.FullRowSelect = True
        Me.SearchList.HideSelection = False
        Me.SearchList.Location = New System.Drawing.Point(0, 22)
        Me.SearchList.MultiSelect = False
        Me.SearchList.Name = "listaResultadosSelecao"
        Me.SearchList.Size = New System.Drawing.Size(1082, 92)
        Me.SearchList.TabIndex = 3
        Me.SearchList.UseCompatibleStateImageBehavior = False
        Me.SearchList.View = System.Windows.Forms.View.Details
        '
        'LargeIcons
        '
        Me.LargeIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.LargeIcons.ImageSize = New System.Drawing.Size(16, 16)
        Me.LargeIcons.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'TrayIcon
        '
        Me.TrayIcon.ContextMenuStrip = Me.ListMenu
        Me.TrayIcon.Text = "Explorador de SuperGrid"
        '
        'ListMenu
        '
        Me.ListMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListOpenItem, Me.ListMenuSeparator, Me.ctx_Sair})
        Me.ListMenu.Name = "ctx_Rodape"
        Me.ListMenu.Size = New System.Drawing.Size(157, 54)
        '
        'ListOpenItem
        '
        Me.ListOpenItem.Name = "ctx_AjustarAlturasLinhas"
        Me.ListOpenItem.Size = New System.Drawing.Size(156, 22)
        Me.ListOpenItem.Text = "Exibir em Uma Linha"
        '
        'ListMenuSeparator
        '
        Me.ListMenuSeparator.Name = "ToolStripSeparator45"
        Me.ListMenuSeparator.Size = New System.Drawing.Size(153, 6)
        '
        'ctx_Sair
        '
        Me.ctx_Sair.Name = "ctx_Sair"
        Me.ctx_Sair.Size = New System.Drawing.Size(156, 22)
        Me.ctx_Sair.Text = "Sair do Sistema..."
        '
        'ListSplitter
        '
        Me.ListSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListSplitter.Location = New System.Drawing.Point(3, 3)
        Me.ListSplitter.Name = "separadorConteudo_Controlador"
        '
        'ListSplitter.Panel1
        '
        Me.ListSplitter.Panel1.Controls.Add(Me.maior)
        Me.ListSplitter.Panel1.Controls.Add(Me.MainStatusBar)
        Me.ListSplitter.Panel1MinSize = 200
        '
        'ListSplitter.Panel2
        '
        Me.ListSplitter.Panel2.Controls.Add(Me.ContentPanel)
        Me.ListSplitter.Panel2.Controls.Add(Me.SecondaryStatusBar)
        Me.ListSplitter.Panel2.Controls.Add(Me.PreviewPicture)
        Me.ListSplitter.Panel2MinSize = 120
        Me.ListSplitter.Size = New System.Drawing.Size(1356, 483)
        Me.ListSplitter.SplitterDistance = 270
        Me.ListSplitter.TabIndex = 15
        Me.ListSplitter.TabStop = False
        '
        'MainStatusBar
        '
        Me.MainStatusBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.MainStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MainStatusLabel})
        Me.MainStatusBar.Location = New System.Drawing.Point(0, 0)
        Me.MainStatusBar.Name = "status"
        Me.MainStatusBar.Size = New System.Drawing.Size(270, 22)
        Me.MainStatusBar.SizingGrip = False
        Me.MainStatusBar.TabIndex = 13
        '
        'MainStatusLabel
        '
        Me.MainStatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MainStatusLabel.Name = "status_Continua"
        Me.MainStatusLabel.Size = New System.Drawing.Size(255, 22)
        Me.MainStatusLabel.Spring = True
        Me.MainStatusLabel.Text = "O item abaixo contém informações sobre o grupo appItens selecionado"
        Me.MainStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MainStatusLabel.ToolTipText = "Se você continuar esta operação, todos os itens a baixo serão afetados"
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.SystemColors.Window
        Me.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContentPanel.Controls.Add(Me.listaAgenda)
        Me.ContentPanel.Controls.Add(Me.listaResultados)
        Me.ContentPanel.Controls.Add(Me.status_Erro)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentPanel.Location = New System.Drawing.Point(12, 22)
        Me.ContentPanel.Name = "separadorTela"
        Me.ContentPanel.Size = New System.Drawing.Size(1070, 461)
        Me.ContentPanel.TabIndex = 16
        '
        'status_Erro
        '
        Me.status_Erro.BackColor = System.Drawing.SystemColors.Window
        Me.status_Erro.Dock = System.Windows.Forms.DockStyle.Left
        Me.status_Erro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.status_Erro.Info = "Inf"
        Me.status_Erro.InfoBackColor = System.Drawing.Color.AntiqueWhite
        Me.status_Erro.InfoForeColor = System.Drawing.Color.SaddleBrown
        Me.status_Erro.Location = New System.Drawing.Point(0, 0)
        Me.status_Erro.Name = "status_Erro"
        Me.status_Erro.Padding = New System.Windows.Forms.Padding(3)
        Me.status_Erro.Size = New System.Drawing.Size(190, 459)
        Me.status_Erro.TabIndex = 15
        Me.status_Erro.Titulo = "title"
        '
        'SecondaryStatusBar
        '
        Me.SecondaryStatusBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.SecondaryStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SecondaryStatusLabel, Me.TertiaryStatusLabel})
        Me.SecondaryStatusBar.Location = New System.Drawing.Point(12, 0)
        Me.SecondaryStatusBar.Name = "separadorConteudo"
        Me.SecondaryStatusBar.Size = New System.Drawing.Size(1070, 22)
        Me.SecondaryStatusBar.SizingGrip = False
        Me.SecondaryStatusBar.TabIndex = 13
        '
        'SecondaryStatusLabel
        '
        Me.SecondaryStatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondaryStatusLabel.Name = "separadorConteudo_ControladoAcao"
        Me.SecondaryStatusLabel.Size = New System.Drawing.Size(969, 22)
        Me.SecondaryStatusLabel.Spring = True
        Me.SecondaryStatusLabel.Text = "A opção abaixo permite visualizar dados sobre appItens"
        Me.SecondaryStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SecondaryStatusLabel.ToolTipText = "appItens será exibido na lista abaixo"
        '
        'TertiaryStatusLabel
        '
        Me.TertiaryStatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TertiaryStatusLabel.Name = "separadorConteudo_ControladoVariavel"
        Me.TertiaryStatusLabel.Size = New System.Drawing.Size(86, 22)
        Me.TertiaryStatusLabel.Text = "varItens"
        Me.TertiaryStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TertiaryStatusLabel.ToolTipText = "varItens"
        '
        'MainSplitter
        '
        Me.MainSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitter.Location = New System.Drawing.Point(3, 0)
        Me.MainSplitter.Name = "tela_Nivel"
        '
        'MainSplitter.Panel1
        '
        Me.MainSplitter.Panel1.Controls.Add(Me.ContentList)
        Me.MainSplitter.Panel1.Controls.Add(Me.ListStatusBar)
        Me.MainSplitter.Panel1MinSize = 200
        '
        'MainSplitter.Panel2
        '
        Me.MainSplitter.Panel2.Controls.Add(Me.SearchList)
        Me.MainSplitter.Panel2.Controls.Add(Me.ThirdStatusBar)
        Me.MainSplitter.Panel2MinSize = 120
        Me.MainSplitter.Size = New System.Drawing.Size(1356, 114)
        Me.MainSplitter.SplitterDistance = 270
        Me.MainSplitter.TabIndex = 16
        Me.MainSplitter.TabStop = False
        '
        'ListStatusBar
        '
        Me.ListStatusBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.ListStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListStatusLabel})
        Me.ListStatusBar.Location = New System.Drawing.Point(0, 0)
        Me.ListStatusBar.Name = "separadorLista"
        Me.ListStatusBar.Size = New System.Drawing.Size(270, 22)
        Me.ListStatusBar.SizingGrip = False
        Me.ListStatusBar.TabIndex = 14
        '
        'ListStatusLabel
        '
        Me.ListStatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ListStatusLabel.Name = "lst_Detalhada"
        Me.ListStatusLabel.Size = New System.Drawing.Size(255, 22)
        Me.ListStatusLabel.Spring = True
        Me.ListStatusLabel.Text = "A opção abaixo permite selecionar diversos appItens"
        Me.ListStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ListStatusLabel.ToolTipText = "Usar esta operação pode tornar mais lenta a renderização de dados"
        '
        'ThirdStatusBar
        '
        Me.ThirdStatusBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.ThirdStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClockStatusLabel, Me.ActiveStatusLabel})
        Me.ThirdStatusBar.Location = New System.Drawing.Point(0, 0)
        Me.ThirdStatusBar.Name = "separadorRodape"
        Me.ThirdStatusBar.Size = New System.Drawing.Size(1082, 22)
        Me.ThirdStatusBar.SizingGrip = False
        Me.ThirdStatusBar.TabIndex = 14
        '
        'ClockStatusLabel
        '
        Me.ClockStatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ClockStatusLabel.Name = "rodape_Principal"
        Me.ClockStatusLabel.Size = New System.Drawing.Size(985, 22)
        Me.ClockStatusLabel.Spring = True
        Me.ClockStatusLabel.Text = "Para alterar o status ou visualizar dados históricos, acesse o menu ""Ação"""
        Me.ClockStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ClockStatusLabel.ToolTipText = "Se você deseja excluir ou ocultar o registro, utilize a operação de filtro."
        '
        'ActiveStatusLabel
        '
        Me.ActiveStatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ActiveStatusLabel.Name = "rodape_Opcao"
        Me.ActiveStatusLabel.Size = New System.Drawing.Size(82, 22)
        Me.ActiveStatusLabel.Text = "Dados Básicos"
        Me.ActiveStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ActiveStatusLabel.ToolTipText = "Aba ativa atualmente nesta tela"
        '
        'ContentSplitter
        '
        Me.ContentSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentSplitter.Location = New System.Drawing.Point(0, 75)
        Me.ContentSplitter.Name = "split"
        Me.ContentSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'ContentSplitter.Panel1
        '
        Me.ContentSplitter.Panel1.Controls.Add(Me.ListSplitter)
        Me.ContentSplitter.Panel1.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ContentSplitter.Panel1MinSize = 120
        '
        'ContentSplitter.Panel2
        '
        Me.ContentSplitter.Panel2.Controls.Add(Me.MainSplitter)
        Me.ContentSplitter.Panel2.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.ContentSplitter.Panel2MinSize = 60
        Me.ContentSplitter.Size = New System.Drawing.Size(1362, 607)
        Me.ContentSplitter.SplitterDistance = 486
        Me.ContentSplitter.TabIndex = 17
        Me.ContentSplitter.TabStop = False
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1362, 682)
        Me.Controls.Add(Me.ContentSplitter)
        Me.Controls.Add(Me.sbPri)
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.ss)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 42)
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "frmProduto"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tela para manipulação dos appItens"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ss.ResumeLayout(False)
        Me.ss.PerformLayout()
        CType(Me.listaAgenda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TrayMenu.ResumeLayout(False)
        CType(Me.PreviewPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sbPri.ResumeLayout(False)
        Me.sbPri.PerformLayout()
        Me.ts.ResumeLayout(False)
        Me.ts.PerformLayout()
        Me.ListMenu.ResumeLayout(False)
        Me.ListSplitter.Panel1.ResumeLayout(False)
        Me.ListSplitter.Panel1.PerformLayout()
        Me.ListSplitter.Panel2.ResumeLayout(False)
        Me.ListSplitter.Panel2.PerformLayout()
        CType(Me.ListSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ListSplitter.ResumeLayout(False)
        Me.MainStatusBar.ResumeLayout(False)
        Me.MainStatusBar.PerformLayout()
        Me.ContentPanel.ResumeLayout(False)
        Me.SecondaryStatusBar.ResumeLayout(False)
        Me.SecondaryStatusBar.PerformLayout()
        Me.MainSplitter.Panel1.ResumeLayout(False)
        Me.MainSplitter.Panel1.PerformLayout()
        Me.MainSplitter.Panel2.ResumeLayout(False)
        Me.MainSplitter.Panel2.PerformLayout()
        CType(Me.MainSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSplitter.ResumeLayout(False)
        Me.ListStatusBar.ResumeLayout(False)
        Me.ListStatusBar.PerformLayout()
        Me.ThirdStatusBar.ResumeLayout(False)
        Me.ThirdStatusBar.PerformLayout()
        Me.ContentSplitter.Panel1.ResumeLayout(False)
        Me.ContentSplitter.Panel2.ResumeLayout(False)
        CType(Me.ContentSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContentSplitter.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend dtt As System.Windows.Forms.ToolTip
    Friend WithEvents ss As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Pesquisa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnu_Visualizar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Editar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnu_Excluir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Ocultar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Revisar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnu_Desfazer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Refazer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnu_RefazerFiltros As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_ArquivoOpcao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnu_Sair As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem34 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem35 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem36 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem37 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem38 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem39 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem41 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem42 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem43 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Tabela As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TopoLista As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Rodape As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_Detalhes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnu_Zoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator40 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem44 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem45 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LogOpenItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecondSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThirdSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents listaAgenda As System.Windows.Forms.PictureBox
    Friend WithEvents listaResultados As NORRARA.Visual.WinForms.ListView
    Friend WithEvents columnHeader0 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SizeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PreviewPicture As System.Windows.Forms.PictureBox
    Friend WithEvents sbPri As NORRARA.Visual.WinForms.StatusBar
    Friend WithEvents sbPri_Acao As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabelRight As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents listaImagens As System.Windows.Forms.ImageList
    Friend WithEvents ts As System.Windows.Forms.ToolStrip
    Friend WithEvents btn_Visualizar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_Revisar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolbarSeparatorOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveAsButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeleteButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolbarSeparatorTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RefreshButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolbarSeparatorThree As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SettingsButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents maior As System.Windows.Forms.TreeView
    Friend WithEvents TreeImages As System.Windows.Forms.ImageList
    Friend WithEvents ListImages As System.Windows.Forms.ImageList
    Friend WithEvents ContentList As NORRARA.Visual.WinForms.ListView
    Friend WithEvents DetailNameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents DetailSizeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents SearchList As NORRARA.Visual.WinForms.ListView
    Friend WithEvents LargeIcons As System.Windows.Forms.ImageList
    Friend WithEvents ctx_Sair As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents status_Erro As NORRARA.Visual.WinForms.PainelInfo

End Class
