<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' Controls the code uses through its accessor functions or by name, beside the ones MainForm.vb
    ' declares.
    Friend WithEvents mainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents systemMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents showMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents setupMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents systemSeparatorOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents connectionItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents updateItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents forcedUpdateItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents clearErrorsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents systemSeparatorTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents exitItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents viewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents largeIconsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents listModeItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents viewSeparatorOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents firstViewToggleItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents secondViewToggleItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents thirdViewToggleItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOcultarJanela As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents viewSeparatorTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents resetSplittersItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents refreshAllItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents hideToTrayItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents windowMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents activateWindowItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents reopenWindowItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents showAllWindowsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tileWindowsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents closeSelectedWindowItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents closeAllWindowsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents windowSeparatorOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents openAlertItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents commandOneItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents commandTwoItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents commandThreeItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents commandFourItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents commandFiveItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents commandByModeItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents helpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents aboutItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents supportSiteItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents companySiteItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents openButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents refreshButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents primaryButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents secondaryButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents supportButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents closeFormButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents closeWindowButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents itemActionsMenu As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents listToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents showContextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents setupContextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents listRefreshButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents listSettingsButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents listDetailsButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents detailsPanel As System.Windows.Forms.Panel
    Friend WithEvents traySetupItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents trayRestoreItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents userStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents profileStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents smallImages As System.Windows.Forms.ImageList
    Friend WithEvents largeImages As System.Windows.Forms.ImageList
    Friend WithEvents logoImages As System.Windows.Forms.ImageList
    Friend WithEvents toolbarImages As System.Windows.Forms.ImageList

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.trayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.trayMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.trayShowItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.traySetupItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.trayOpenItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.trayRefreshItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.traySeparatorOne = New System.Windows.Forms.ToolStripSeparator()
        Me.trayRestoreItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.trayExitItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.listMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.listOpenItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.listSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.listDeleteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.listRenameItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuAddItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuRemoveItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuSeparatorOne = New System.Windows.Forms.ToolStripSeparator()
        Me.menuEditItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuSeparatorTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.menuCopyItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuSeparatorThree = New System.Windows.Forms.ToolStripSeparator()
        Me.menuRefreshItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mainMenu = New System.Windows.Forms.MenuStrip()
        Me.systemMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.showMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.setupMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.systemSeparatorOne = New System.Windows.Forms.ToolStripSeparator()
        Me.connectionItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.updateItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.forcedUpdateItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.clearErrorsItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.systemSeparatorTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.exitItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.viewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.largeIconsItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.listModeItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.viewSeparatorOne = New System.Windows.Forms.ToolStripSeparator()
        Me.firstViewToggleItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.secondViewToggleItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.thirdViewToggleItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOcultarJanela = New System.Windows.Forms.ToolStripMenuItem()
        Me.viewSeparatorTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.resetSplittersItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.refreshAllItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.hideToTrayItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.windowMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.activateWindowItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.reopenWindowItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.showAllWindowsItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tileWindowsItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.closeSelectedWindowItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.closeAllWindowsItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.windowSeparatorOne = New System.Windows.Forms.ToolStripSeparator()
        Me.openAlertItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.commandOneItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.commandTwoItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.commandThreeItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.commandFourItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.commandFiveItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.commandByModeItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.aboutItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.supportSiteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.companySiteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mainToolStrip = New System.Windows.Forms.ToolStrip()
        Me.openButton = New System.Windows.Forms.ToolStripButton()
        Me.refreshButton = New System.Windows.Forms.ToolStripButton()
        Me.primaryButton = New System.Windows.Forms.ToolStripButton()
        Me.secondaryButton = New System.Windows.Forms.ToolStripButton()
        Me.itemActionsMenu = New System.Windows.Forms.ToolStripDropDownButton()
        Me.supportButton = New System.Windows.Forms.ToolStripButton()
        Me.closeFormButton = New System.Windows.Forms.ToolStripButton()
        Me.closeWindowButton = New System.Windows.Forms.ToolStripButton()
        Me.mainStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.statusMainLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.userStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.profileStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.mainStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.rightSplitter = New System.Windows.Forms.SplitContainer()
        Me.mainSplitter = New System.Windows.Forms.SplitContainer()
        Me.navigationTree = New System.Windows.Forms.TreeView()
        Me.navigationStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.navigationStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.contentPanel = New System.Windows.Forms.Panel()
        Me.itemsList = New NORRARA.Visual.ListView()
        Me.listToolBar = New System.Windows.Forms.ToolStrip()
        Me.showContextItem = New System.Windows.Forms.ToolStripButton()
        Me.setupContextItem = New System.Windows.Forms.ToolStripButton()
        Me.listRefreshButton = New System.Windows.Forms.ToolStripButton()
        Me.listSettingsButton = New System.Windows.Forms.ToolStripButton()
        Me.listDetailsButton = New System.Windows.Forms.ToolStripButton()
        Me.detailsPanel = New System.Windows.Forms.Panel()
        Me.layoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.infoPictureBox = New System.Windows.Forms.PictureBox()
        Me.infoPanel = New NORRARA.Visual.InfoPanel()
        Me.infoStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.infoStatusLabelOne = New System.Windows.Forms.ToolStripStatusLabel()
        Me.infoStatusLabelTwo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.leftSplitter = New System.Windows.Forms.SplitContainer()
        Me.pagesList = New NORRARA.Visual.ListView()
        Me.logoPictureBox = New System.Windows.Forms.PictureBox()
        Me.detailsList = New NORRARA.Visual.ListView()
        Me.detailsStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.detailsStatusLabelOne = New System.Windows.Forms.ToolStripStatusLabel()
        Me.detailsStatusLabelTwo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.nameColumn = New System.Windows.Forms.ColumnHeader()
        Me.valueColumn = New System.Windows.Forms.ColumnHeader()
        Me.smallImages = New System.Windows.Forms.ImageList(Me.components)
        Me.largeImages = New System.Windows.Forms.ImageList(Me.components)
        Me.logoImages = New System.Windows.Forms.ImageList(Me.components)
        Me.toolbarImages = New System.Windows.Forms.ImageList(Me.components)
        Me.trayMenu.SuspendLayout()
        Me.listMenu.SuspendLayout()
        Me.mainMenu.SuspendLayout()
        Me.mainToolStrip.SuspendLayout()
        Me.mainStatusStrip.SuspendLayout()
        CType(Me.rightSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.rightSplitter.Panel1.SuspendLayout()
        Me.rightSplitter.Panel2.SuspendLayout()
        Me.rightSplitter.SuspendLayout()
        CType(Me.mainSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mainSplitter.Panel1.SuspendLayout()
        Me.mainSplitter.Panel2.SuspendLayout()
        Me.mainSplitter.SuspendLayout()
        Me.navigationStatusStrip.SuspendLayout()
        Me.contentPanel.SuspendLayout()
        Me.listToolBar.SuspendLayout()
        Me.detailsPanel.SuspendLayout()
        Me.layoutPanel.SuspendLayout()
        CType(Me.infoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.infoStatusStrip.SuspendLayout()
        CType(Me.leftSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.leftSplitter.Panel1.SuspendLayout()
        Me.leftSplitter.Panel2.SuspendLayout()
        Me.leftSplitter.SuspendLayout()
        CType(Me.logoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.detailsStatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'trayIcon
        '
        Me.trayIcon.ContextMenuStrip = Me.trayMenu
        Me.trayIcon.Text = "Quadatro"
        Me.trayIcon.Visible = False
        '
        'trayMenu
        '
        Me.trayMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.trayShowItem, Me.traySetupItem, Me.trayOpenItem, Me.trayRefreshItem, Me.traySeparatorOne, Me.trayRestoreItem, Me.trayExitItem})
        Me.trayMenu.Name = "trayMenu"
        Me.trayShowItem.Name = "trayShowItem"
        Me.trayShowItem.Text = "Consultar"
        Me.traySetupItem.Name = "traySetupItem"
        Me.traySetupItem.Text = "Cadastrar"
        Me.trayOpenItem.Name = "trayOpenItem"
        Me.trayOpenItem.Text = "Abrir"
        Me.trayRefreshItem.Name = "trayRefreshItem"
        Me.trayRefreshItem.Text = "Abrir atalho"
        Me.traySeparatorOne.Name = "traySeparatorOne"
        Me.trayRestoreItem.Name = "trayRestoreItem"
        Me.trayRestoreItem.Text = "Restaurar janela"
        Me.trayExitItem.Name = "trayExitItem"
        Me.trayExitItem.Text = "Sair"
        '
        'listMenu (open windows list)
        '
        Me.listMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.listOpenItem, Me.listSeparator, Me.listDeleteItem})
        Me.listMenu.Name = "listMenu"
        Me.listOpenItem.Name = "listOpenItem"
        Me.listOpenItem.Text = "Ativar janela"
        Me.listSeparator.Name = "listSeparator"
        Me.listDeleteItem.Name = "listDeleteItem"
        Me.listDeleteItem.Text = "Fechar janela"
        '
        'item actions (drop-down of the toolbar)
        '
        Me.menuAddItem.Name = "menuAddItem"
        Me.menuAddItem.Text = "Adicionar aos favoritos"
        Me.menuRemoveItem.Name = "menuRemoveItem"
        Me.menuRemoveItem.Text = "Remover dos favoritos"
        Me.menuSeparatorOne.Name = "menuSeparatorOne"
        Me.menuEditItem.Name = "menuEditItem"
        Me.menuEditItem.Text = "Cadastrar"
        Me.menuSeparatorTwo.Name = "menuSeparatorTwo"
        Me.menuCopyItem.Name = "menuCopyItem"
        Me.menuCopyItem.Text = "Reabrir janela"
        Me.menuSeparatorThree.Name = "menuSeparatorThree"
        Me.menuRefreshItem.Name = "menuRefreshItem"
        Me.menuRefreshItem.Text = "Atualizar"
        '
        'mainMenu
        '
        Me.mainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.systemMenu, Me.viewMenu, Me.windowMenu, Me.toolsMenu, Me.helpMenu})
        Me.mainMenu.Location = New System.Drawing.Point(0, 0)
        Me.mainMenu.Name = "mainMenu"
        Me.mainMenu.Size = New System.Drawing.Size(1024, 24)
        Me.systemMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.showMenuItem, Me.setupMenuItem, Me.systemSeparatorOne, Me.connectionItem, Me.updateItem, Me.forcedUpdateItem, Me.clearErrorsItem, Me.systemSeparatorTwo, Me.exitItem})
        Me.systemMenu.Name = "systemMenu"
        Me.systemMenu.Text = "&Sistema"
        Me.showMenuItem.Name = "showMenuItem"
        Me.showMenuItem.Text = "Consultar"
        Me.setupMenuItem.Name = "setupMenuItem"
        Me.setupMenuItem.Text = "Cadastrar"
        Me.systemSeparatorOne.Name = "systemSeparatorOne"
        Me.connectionItem.Name = "connectionItem"
        Me.connectionItem.Text = "Trocar de banco de dados"
        Me.updateItem.Name = "updateItem"
        Me.updateItem.Text = "Procurar atualizações"
        Me.forcedUpdateItem.Name = "forcedUpdateItem"
        Me.forcedUpdateItem.Text = "Forçar atualização"
        Me.clearErrorsItem.Name = "clearErrorsItem"
        Me.clearErrorsItem.Text = "Limpar erros"
        Me.systemSeparatorTwo.Name = "systemSeparatorTwo"
        Me.exitItem.Name = "exitItem"
        Me.exitItem.Text = "Sair"
        Me.viewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.largeIconsItem, Me.listModeItem, Me.listRenameItem, Me.viewSeparatorOne, Me.firstViewToggleItem, Me.secondViewToggleItem, Me.thirdViewToggleItem, Me.mnuOcultarJanela, Me.viewSeparatorTwo, Me.resetSplittersItem, Me.refreshAllItem, Me.hideToTrayItem})
        Me.viewMenu.Name = "viewMenu"
        Me.viewMenu.Text = "&Exibir"
        Me.largeIconsItem.Name = "largeIconsItem"
        Me.largeIconsItem.Text = "Ícones grandes"
        Me.listModeItem.Name = "listModeItem"
        Me.listModeItem.Text = "Lista"
        Me.listRenameItem.Name = "listRenameItem"
        Me.listRenameItem.Text = "Blocos"
        Me.viewSeparatorOne.Name = "viewSeparatorOne"
        Me.firstViewToggleItem.Name = "firstViewToggleItem"
        Me.firstViewToggleItem.Text = "Opção 1"
        Me.secondViewToggleItem.Name = "secondViewToggleItem"
        Me.secondViewToggleItem.Text = "Opção 2"
        Me.thirdViewToggleItem.Name = "thirdViewToggleItem"
        Me.thirdViewToggleItem.Text = "Opção 3"
        Me.mnuOcultarJanela.CheckOnClick = True
        Me.mnuOcultarJanela.Name = "mnuOcultarJanela"
        Me.mnuOcultarJanela.Text = "Ocultar janelas com a principal"
        Me.viewSeparatorTwo.Name = "viewSeparatorTwo"
        Me.resetSplittersItem.Name = "resetSplittersItem"
        Me.resetSplittersItem.Text = "Restaurar divisões"
        Me.refreshAllItem.Name = "refreshAllItem"
        Me.refreshAllItem.Text = "Atualizar"
        Me.hideToTrayItem.Name = "hideToTrayItem"
        Me.hideToTrayItem.Text = "Minimizar para a bandeja"
        Me.windowMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.activateWindowItem, Me.reopenWindowItem, Me.showAllWindowsItem, Me.tileWindowsItem, Me.closeSelectedWindowItem, Me.closeAllWindowsItem, Me.windowSeparatorOne, Me.openAlertItem})
        Me.windowMenu.Name = "windowMenu"
        Me.windowMenu.Text = "&Janelas"
        Me.activateWindowItem.Name = "activateWindowItem"
        Me.activateWindowItem.Text = "Ativar janela"
        Me.reopenWindowItem.Name = "reopenWindowItem"
        Me.reopenWindowItem.Text = "Reabrir janela"
        Me.showAllWindowsItem.Name = "showAllWindowsItem"
        Me.showAllWindowsItem.Text = "Mostrar todas"
        Me.tileWindowsItem.Name = "tileWindowsItem"
        Me.tileWindowsItem.Text = "Lado a lado"
        Me.closeSelectedWindowItem.Name = "closeSelectedWindowItem"
        Me.closeSelectedWindowItem.Text = "Fechar janela"
        Me.closeAllWindowsItem.Name = "closeAllWindowsItem"
        Me.closeAllWindowsItem.Text = "Fechar todas"
        Me.windowSeparatorOne.Name = "windowSeparatorOne"
        Me.openAlertItem.Name = "openAlertItem"
        Me.openAlertItem.Text = "Abrir alerta"
        Me.toolsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.commandOneItem, Me.commandTwoItem, Me.commandThreeItem, Me.commandFourItem, Me.commandFiveItem, Me.commandByModeItem})
        Me.toolsMenu.Name = "toolsMenu"
        Me.toolsMenu.Text = "&Ferramentas"
        Me.commandOneItem.Name = "commandOneItem"
        Me.commandOneItem.Text = "Comando 1"
        Me.commandTwoItem.Name = "commandTwoItem"
        Me.commandTwoItem.Text = "Comando 2"
        Me.commandThreeItem.Name = "commandThreeItem"
        Me.commandThreeItem.Text = "Comando 3"
        Me.commandFourItem.Name = "commandFourItem"
        Me.commandFourItem.Text = "Comando 4"
        Me.commandFiveItem.Name = "commandFiveItem"
        Me.commandFiveItem.Text = "Comando 5"
        Me.commandByModeItem.Name = "commandByModeItem"
        Me.commandByModeItem.Text = "Comando 6"
        Me.helpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.aboutItem, Me.supportSiteItem, Me.companySiteItem})
        Me.helpMenu.Name = "helpMenu"
        Me.helpMenu.Text = "&Ajuda"
        Me.aboutItem.Name = "aboutItem"
        Me.aboutItem.Text = "Sobre"
        Me.supportSiteItem.Name = "supportSiteItem"
        Me.supportSiteItem.Text = "Suporte"
        Me.companySiteItem.Name = "companySiteItem"
        Me.companySiteItem.Text = "Empresa"
        '
        'mainToolStrip
        '
        Me.mainToolStrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.mainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.openButton, Me.refreshButton, Me.primaryButton, Me.secondaryButton, Me.itemActionsMenu, Me.supportButton, Me.closeFormButton, Me.closeWindowButton})
        Me.mainToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.mainToolStrip.Name = "mainToolStrip"
        Me.mainToolStrip.Size = New System.Drawing.Size(1024, 39)
        Me.openButton.Name = "openButton"
        Me.openButton.Text = "Abrir"
        Me.refreshButton.Name = "refreshButton"
        Me.refreshButton.Text = "Abrir atalho"
        Me.primaryButton.Name = "primaryButton"
        Me.primaryButton.Text = "Consultar"
        Me.secondaryButton.Name = "secondaryButton"
        Me.secondaryButton.Text = "Cadastrar"
        Me.itemActionsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuAddItem, Me.menuRemoveItem, Me.menuSeparatorOne, Me.menuEditItem, Me.menuSeparatorTwo, Me.menuCopyItem, Me.menuSeparatorThree, Me.menuRefreshItem})
        Me.itemActionsMenu.Name = "itemActionsMenu"
        Me.itemActionsMenu.Text = "Ações"
        Me.supportButton.Name = "supportButton"
        Me.supportButton.Text = "Suporte"
        Me.closeFormButton.Name = "closeFormButton"
        Me.closeFormButton.Text = "Fechar janela"
        Me.closeWindowButton.Name = "closeWindowButton"
        Me.closeWindowButton.Text = "Sair"
        '
        'mainStatusStrip
        '
        Me.mainStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusMainLabel, Me.userStatusLabel, Me.profileStatusLabel, Me.mainStatusLabel})
        Me.mainStatusStrip.Location = New System.Drawing.Point(0, 678)
        Me.mainStatusStrip.Name = "mainStatusStrip"
        Me.mainStatusStrip.Size = New System.Drawing.Size(1024, 22)
        Me.statusMainLabel.Name = "statusMainLabel"
        Me.userStatusLabel.Name = "userStatusLabel"
        Me.profileStatusLabel.Name = "profileStatusLabel"
        Me.mainStatusLabel.Name = "mainStatusLabel"
        Me.mainStatusLabel.Spring = True
        '
        'rightSplitter: top the navigation and the module screens, bottom the windows and the alerts
        '
        Me.rightSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rightSplitter.Location = New System.Drawing.Point(0, 63)
        Me.rightSplitter.Name = "rightSplitter"
        Me.rightSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.rightSplitter.Panel1.Controls.Add(Me.mainSplitter)
        Me.rightSplitter.Panel2.Controls.Add(Me.leftSplitter)
        Me.rightSplitter.Size = New System.Drawing.Size(1024, 615)
        Me.rightSplitter.SplitterDistance = 430
        '
        'mainSplitter
        '
        Me.mainSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mainSplitter.Name = "mainSplitter"
        Me.mainSplitter.Panel1.Controls.Add(Me.navigationTree)
        Me.mainSplitter.Panel1.Controls.Add(Me.navigationStatusStrip)
        Me.mainSplitter.Panel2.Controls.Add(Me.contentPanel)
        Me.mainSplitter.Size = New System.Drawing.Size(1024, 430)
        Me.mainSplitter.SplitterDistance = 250
        '
        'navigationTree
        '
        Me.navigationTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.navigationTree.HideSelection = False
        Me.navigationTree.Name = "navigationTree"
        '
        'navigationStatusStrip
        '
        Me.navigationStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.navigationStatusLabel})
        Me.navigationStatusStrip.Name = "navigationStatusStrip"
        Me.navigationStatusStrip.SizingGrip = False
        Me.navigationStatusLabel.Name = "navigationStatusLabel"
        '
        'contentPanel
        '
        Me.contentPanel.Controls.Add(Me.itemsList)
        Me.contentPanel.Controls.Add(Me.detailsPanel)
        Me.contentPanel.Controls.Add(Me.listToolBar)
        Me.contentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.contentPanel.Name = "contentPanel"
        '
        'itemsList
        '
        Me.itemsList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.itemsList.Name = "itemsList"
        '
        'listToolBar
        '
        Me.listToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.showContextItem, Me.setupContextItem, Me.listRefreshButton, Me.listSettingsButton, Me.listDetailsButton})
        Me.listToolBar.Name = "listToolBar"
        Me.showContextItem.Name = "showContextItem"
        Me.showContextItem.Text = "Consultar"
        Me.setupContextItem.Name = "setupContextItem"
        Me.setupContextItem.Text = "Cadastrar"
        Me.listRefreshButton.Name = "listRefreshButton"
        Me.listRefreshButton.Text = "Reabrir janela"
        Me.listSettingsButton.Name = "listSettingsButton"
        Me.listSettingsButton.Text = "Fechar janela"
        Me.listDetailsButton.Name = "listDetailsButton"
        Me.listDetailsButton.Text = "Suporte"
        '
        'detailsPanel
        '
        Me.detailsPanel.Controls.Add(Me.layoutPanel)
        Me.detailsPanel.Controls.Add(Me.infoStatusStrip)
        Me.detailsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.detailsPanel.Name = "detailsPanel"
        Me.detailsPanel.Size = New System.Drawing.Size(770, 96)
        '
        'layoutPanel
        '
        Me.layoutPanel.ColumnCount = 2
        Me.layoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.layoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.layoutPanel.Controls.Add(Me.infoPictureBox, 0, 0)
        Me.layoutPanel.Controls.Add(Me.infoPanel, 1, 0)
        Me.layoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.layoutPanel.Name = "layoutPanel"
        Me.layoutPanel.RowCount = 1
        Me.layoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.infoPictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.infoPictureBox.Name = "infoPictureBox"
        Me.infoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.infoPictureBox.TabStop = False
        Me.infoPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.infoPanel.Name = "infoPanel"
        '
        'infoStatusStrip
        '
        Me.infoStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.infoStatusLabelOne, Me.infoStatusLabelTwo})
        Me.infoStatusStrip.Name = "infoStatusStrip"
        Me.infoStatusStrip.SizingGrip = False
        Me.infoStatusLabelOne.Name = "infoStatusLabelOne"
        Me.infoStatusLabelOne.Spring = True
        Me.infoStatusLabelOne.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.infoStatusLabelTwo.Name = "infoStatusLabelTwo"
        '
        'leftSplitter: open windows (with the logo) and alerts
        '
        Me.leftSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leftSplitter.Name = "leftSplitter"
        Me.leftSplitter.Panel1.Controls.Add(Me.pagesList)
        Me.leftSplitter.Panel1.Controls.Add(Me.logoPictureBox)
        Me.leftSplitter.Panel2.Controls.Add(Me.detailsList)
        Me.leftSplitter.Panel2.Controls.Add(Me.detailsStatusStrip)
        Me.leftSplitter.Size = New System.Drawing.Size(1024, 181)
        Me.leftSplitter.SplitterDistance = 250
        '
        'pagesList
        '
        Me.pagesList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.nameColumn, Me.valueColumn})
        Me.pagesList.ContextMenuStrip = Me.listMenu
        Me.pagesList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pagesList.Name = "pagesList"
        Me.pagesList.View = System.Windows.Forms.View.Details
        Me.nameColumn.Text = "Nº"
        Me.nameColumn.Width = 30
        Me.valueColumn.Text = "Janela"
        Me.valueColumn.Width = 200
        '
        'logoPictureBox
        '
        Me.logoPictureBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.logoPictureBox.Name = "logoPictureBox"
        Me.logoPictureBox.Size = New System.Drawing.Size(250, 64)
        Me.logoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.logoPictureBox.TabStop = False
        '
        'detailsList (alerts)
        '
        Me.detailsList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.detailsList.Name = "detailsList"
        Me.detailsList.View = System.Windows.Forms.View.Details
        '
        'detailsStatusStrip
        '
        Me.detailsStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.detailsStatusLabelOne, Me.detailsStatusLabelTwo})
        Me.detailsStatusStrip.Name = "detailsStatusStrip"
        Me.detailsStatusStrip.SizingGrip = False
        Me.detailsStatusLabelOne.Name = "detailsStatusLabelOne"
        Me.detailsStatusLabelOne.Spring = True
        Me.detailsStatusLabelOne.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.detailsStatusLabelTwo.Name = "detailsStatusLabelTwo"
        '
        'image lists
        '
        Me.smallImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.smallImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.largeImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.largeImages.ImageSize = New System.Drawing.Size(32, 32)
        Me.logoImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.logoImages.ImageSize = New System.Drawing.Size(32, 32)
        Me.toolbarImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.toolbarImages.ImageSize = New System.Drawing.Size(32, 32)
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 700)
        Me.Controls.Add(Me.rightSplitter)
        Me.Controls.Add(Me.mainStatusStrip)
        Me.Controls.Add(Me.mainToolStrip)
        Me.Controls.Add(Me.mainMenu)
        Me.MainMenuStrip = Me.mainMenu
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quadatro"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.trayMenu.ResumeLayout(False)
        Me.listMenu.ResumeLayout(False)
        Me.mainMenu.ResumeLayout(False)
        Me.mainMenu.PerformLayout()
        Me.mainToolStrip.ResumeLayout(False)
        Me.mainToolStrip.PerformLayout()
        Me.mainStatusStrip.ResumeLayout(False)
        Me.mainStatusStrip.PerformLayout()
        Me.rightSplitter.Panel1.ResumeLayout(False)
        Me.rightSplitter.Panel2.ResumeLayout(False)
        CType(Me.rightSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.rightSplitter.ResumeLayout(False)
        Me.mainSplitter.Panel1.ResumeLayout(False)
        Me.mainSplitter.Panel1.PerformLayout()
        Me.mainSplitter.Panel2.ResumeLayout(False)
        CType(Me.mainSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mainSplitter.ResumeLayout(False)
        Me.navigationStatusStrip.ResumeLayout(False)
        Me.navigationStatusStrip.PerformLayout()
        Me.contentPanel.ResumeLayout(False)
        Me.contentPanel.PerformLayout()
        Me.listToolBar.ResumeLayout(False)
        Me.listToolBar.PerformLayout()
        Me.detailsPanel.ResumeLayout(False)
        Me.detailsPanel.PerformLayout()
        Me.layoutPanel.ResumeLayout(False)
        CType(Me.infoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.infoStatusStrip.ResumeLayout(False)
        Me.infoStatusStrip.PerformLayout()
        Me.leftSplitter.Panel1.ResumeLayout(False)
        Me.leftSplitter.Panel2.ResumeLayout(False)
        Me.leftSplitter.Panel2.PerformLayout()
        CType(Me.leftSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.leftSplitter.ResumeLayout(False)
        CType(Me.logoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.detailsStatusStrip.ResumeLayout(False)
        Me.detailsStatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

        ' Handlers of the code files, which carry no Handles clauses.
        AddHandler Me.Resize, AddressOf HandleResize
        AddHandler Me.FormClosing, AddressOf HandleFormClosing
        AddHandler Me.navigationTree.AfterSelect, AddressOf OnTreeNodeSelected
        AddHandler Me.mainSplitter.SplitterMoved, AddressOf OnVerticalSplitterMoved
        AddHandler Me.leftSplitter.SplitterMoved, AddressOf OnVerticalSplitterMoved
        AddHandler Me.rightSplitter.SplitterMoved, AddressOf OnHorizontalSplitterMoved
        ' module screens list
        AddHandler Me.itemsList.ItemClick, AddressOf ShowItemDetails
        AddHandler Me.itemsList.DoubleClick, AddressOf HandleLaunchClick
        AddHandler Me.itemsList.KeyDown, AddressOf HandleEnterKeyForOpen
        AddHandler Me.itemsList.MouseUp, AddressOf HandleRightClickDropDown
        ' alerts list
        AddHandler Me.detailsList.DoubleClick, AddressOf HandleRefreshClick
        AddHandler Me.detailsList.KeyDown, AddressOf HandleEnterKeyForSearch
        ' open windows list
        AddHandler Me.pagesList.DoubleClick, AddressOf HandleApplyClick
        AddHandler Me.pagesList.KeyDown, AddressOf HandleEnterKeyForApply
        AddHandler Me.pagesList.Resize, AddressOf OnListResize
        AddHandler Me.listOpenItem.Click, AddressOf HandleSearchClick
        AddHandler Me.listDeleteItem.Click, AddressOf CloseSelectedForm
        ' menus
        AddHandler Me.showMenuItem.Click, AddressOf HandleLaunchClick
        AddHandler Me.setupMenuItem.Click, AddressOf HandleOpenClick
        AddHandler Me.connectionItem.Click, AddressOf ReturnToMainForm
        AddHandler Me.updateItem.Click, AddressOf HandleLoadAll
        AddHandler Me.forcedUpdateItem.Click, AddressOf HandleRoleAccessCheck
        AddHandler Me.clearErrorsItem.Click, AddressOf ConfirmAndCloseSession
        AddHandler Me.exitItem.Click, AddressOf CloseWindow
        AddHandler Me.largeIconsItem.Click, AddressOf SwitchToLargeIconView
        AddHandler Me.listModeItem.Click, AddressOf SwitchToListView
        AddHandler Me.listRenameItem.Click, AddressOf SwitchToTileView
        AddHandler Me.firstViewToggleItem.Click, AddressOf ToggleFlagTwo
        AddHandler Me.secondViewToggleItem.Click, AddressOf ToggleFlagOne
        AddHandler Me.thirdViewToggleItem.Click, AddressOf ToggleSetting
        AddHandler Me.resetSplittersItem.Click, AddressOf ResetSplitters
        AddHandler Me.refreshAllItem.Click, AddressOf RefreshAll
        AddHandler Me.hideToTrayItem.Click, AddressOf OnToggleHostClick
        AddHandler Me.activateWindowItem.Click, AddressOf HandleReloadClick
        AddHandler Me.reopenWindowItem.Click, AddressOf OnRunSelectedItem
        AddHandler Me.showAllWindowsItem.Click, AddressOf ShowAllWindows
        AddHandler Me.tileWindowsItem.Click, AddressOf TileOpenWindows
        AddHandler Me.closeSelectedWindowItem.Click, AddressOf CloseSelectedForm
        AddHandler Me.closeAllWindowsItem.Click, AddressOf CloseAllForms
        AddHandler Me.openAlertItem.Click, AddressOf HandleSearchButtonClick
        AddHandler Me.commandOneItem.Click, AddressOf RunCommandOne
        AddHandler Me.commandTwoItem.Click, AddressOf RunCommandTwo
        AddHandler Me.commandThreeItem.Click, AddressOf RunCommandThree
        AddHandler Me.commandFourItem.Click, AddressOf RunCommandFour
        AddHandler Me.commandFiveItem.Click, AddressOf RunCommandFive
        AddHandler Me.commandByModeItem.Click, AddressOf RunCommandByMode
        AddHandler Me.aboutItem.Click, AddressOf ShowAccessDialog
        AddHandler Me.supportSiteItem.Click, AddressOf OpenSupportSite
        AddHandler Me.companySiteItem.Click, AddressOf OnOpenSupportSite
        ' item actions
        AddHandler Me.menuAddItem.Click, AddressOf SaveSelectedItem
        AddHandler Me.menuRemoveItem.Click, AddressOf DeleteSelectedItem
        AddHandler Me.menuEditItem.Click, AddressOf HandleOpenClick
        AddHandler Me.menuCopyItem.Click, AddressOf OnRunSelectedItem
        AddHandler Me.menuRefreshItem.Click, AddressOf RefreshAll
        ' toolbar
        AddHandler Me.openButton.Click, AddressOf HandleOpenClick
        AddHandler Me.refreshButton.Click, AddressOf HandleTreeRefreshClick
        AddHandler Me.primaryButton.Click, AddressOf HandleLaunchClick
        AddHandler Me.secondaryButton.Click, AddressOf HandleOpenClick
        AddHandler Me.supportButton.Click, AddressOf OpenSupportSite
        AddHandler Me.closeFormButton.Click, AddressOf CloseSelectedForm
        AddHandler Me.closeWindowButton.Click, AddressOf CloseWindow
        ' list toolbar
        AddHandler Me.showContextItem.Click, AddressOf OnPrimaryButtonClick
        AddHandler Me.setupContextItem.Click, AddressOf OnSecondaryButtonClick
        AddHandler Me.listRefreshButton.Click, AddressOf OnRefreshClick
        AddHandler Me.listSettingsButton.Click, AddressOf OnSettingsClick
        AddHandler Me.listDetailsButton.Click, AddressOf OnOpenDetailsClick
        ' tray
        AddHandler Me.trayIcon.MouseDoubleClick, AddressOf OnItemMouseClick
        AddHandler Me.trayIcon.BalloonTipClicked, AddressOf OnItemHoverEnd
        AddHandler Me.trayShowItem.Click, AddressOf HandleLaunchClick
        AddHandler Me.traySetupItem.Click, AddressOf HandleOpenClick
        AddHandler Me.trayOpenItem.Click, AddressOf HandleOpenClick
        AddHandler Me.trayRefreshItem.Click, AddressOf HandleTreeRefreshClick
        AddHandler Me.trayRestoreItem.Click, AddressOf OnFilterOffClick
        AddHandler Me.trayExitItem.Click, AddressOf OnOpenRecordClick
    End Sub

#Region "Accessors"

    Public Function GetItemsList() As NORRARA.Visual.ListView
        Return Me.itemsList
    End Function

    Public Function GetDetailsList() As NORRARA.Visual.ListView
        Return Me.detailsList
    End Function

    Public Function GetPagesList() As NORRARA.Visual.ListView
        Return Me.pagesList
    End Function

    Public Function GetNavigationTree() As System.Windows.Forms.TreeView
        Return Me.navigationTree
    End Function

    Public Function GetMainSplitter() As System.Windows.Forms.SplitContainer
        Return Me.mainSplitter
    End Function

    Public Function GetLeftSplitter() As System.Windows.Forms.SplitContainer
        Return Me.leftSplitter
    End Function

    Public Function GetDetailsSplitter() As System.Windows.Forms.SplitContainer
        Return Me.rightSplitter
    End Function

    Public Function GetInfoPanel() As NORRARA.Visual.InfoPanel
        Return Me.infoPanel
    End Function

    Public Function GetLogoPictureBox() As System.Windows.Forms.PictureBox
        Return Me.logoPictureBox
    End Function

    Public Function GetTrayIcon() As System.Windows.Forms.NotifyIcon
        Return Me.trayIcon
    End Function

    Public Function GetInfoStatusLabelOne() As System.Windows.Forms.ToolStripStatusLabel
        Return Me.infoStatusLabelOne
    End Function

    Public Function GetInfoStatusLabelTwo() As System.Windows.Forms.ToolStripStatusLabel
        Return Me.infoStatusLabelTwo
    End Function

    Public Function GetDetailsStatusLabelTwo() As System.Windows.Forms.ToolStripStatusLabel
        Return Me.detailsStatusLabelTwo
    End Function

    Public Function GetTraySeparatorOne() As System.Windows.Forms.ToolStripSeparator
        Return Me.traySeparatorOne
    End Function

    Public Function SetTraySeparatorOne() As System.Windows.Forms.ToolStripSeparator
        Return Me.traySeparatorOne
    End Function

    Public Function GetTrayShowItem() As System.Windows.Forms.ToolStripMenuItem
        Return Me.trayShowItem
    End Function

    Public Function GetTrayOpenItem() As System.Windows.Forms.ToolStripMenuItem
        Return Me.trayOpenItem
    End Function

    Public Function GetTrayRefreshItem() As System.Windows.Forms.ToolStripMenuItem
        Return Me.trayRefreshItem
    End Function

    Public Function GetTraySetupItem() As System.Windows.Forms.ToolStripMenuItem
        Return Me.traySetupItem
    End Function

    Public Function GetListDeleteItem() As System.Windows.Forms.ToolStripMenuItem
        Return Me.listDeleteItem
    End Function

    Public Function GetListRenameItem() As System.Windows.Forms.ToolStripMenuItem
        Return Me.listRenameItem
    End Function

    Public Function GetSmallImages() As System.Windows.Forms.ImageList
        Return Me.smallImages
    End Function

    Public Function GetLargeImages() As System.Windows.Forms.ImageList
        Return Me.largeImages
    End Function

    Public Function GetLogoImages() As System.Windows.Forms.ImageList
        Return Me.logoImages
    End Function

    Public Function GetToolbarImages() As System.Windows.Forms.ImageList
        Return Me.toolbarImages
    End Function

    ''' <summary>The alerts use the small images (LoadImageLists gives them to the alerts list).</summary>
    Public Function GetAlertImageList() As System.Windows.Forms.ImageList
        Return Me.smallImages
    End Function

    ''' <summary>The module screens use the large images (LoadImageLists gives them to the items list).</summary>
    Public Function GetItemsImageList() As System.Windows.Forms.ImageList
        Return Me.largeImages
    End Function

    Public Function GetMainToolStrip() As System.Windows.Forms.ToolStrip
        Return Me.mainToolStrip
    End Function

    Public Function GetListToolBar() As System.Windows.Forms.ToolStrip
        Return Me.listToolBar
    End Function

    Public Function GetToolbarButton1() As System.Windows.Forms.ToolStripItem
        Return Me.openButton
    End Function

    Public Function GetToolbarButton2() As System.Windows.Forms.ToolStripItem
        Return Me.refreshButton
    End Function

    Public Function GetToolbarButton3() As System.Windows.Forms.ToolStripItem
        Return Me.primaryButton
    End Function

    Public Function GetToolbarButton4() As System.Windows.Forms.ToolStripItem
        Return Me.secondaryButton
    End Function

    Public Function GetToolbarButton5() As System.Windows.Forms.ToolStripItem
        Return Me.itemActionsMenu
    End Function

    Public Function GetToolbarButton6() As System.Windows.Forms.ToolStripItem
        Return Me.supportButton
    End Function

    Public Function GetToolbarButton7() As System.Windows.Forms.ToolStripItem
        Return Me.closeFormButton
    End Function

    Public Function GetToolbarButton8() As System.Windows.Forms.ToolStripItem
        Return Me.closeWindowButton
    End Function

    Public Function GetOpenButton() As System.Windows.Forms.ToolStripButton
        Return Me.openButton
    End Function

    Public Function GetRefreshButton() As System.Windows.Forms.ToolStripButton
        Return Me.refreshButton
    End Function

    Public Function GetPrimaryButton() As System.Windows.Forms.ToolStripButton
        Return Me.primaryButton
    End Function

    Public Function GetSecondaryButton() As System.Windows.Forms.ToolStripButton
        Return Me.secondaryButton
    End Function

    Public Function GetShowMenuItem() As System.Windows.Forms.ToolStripMenuItem
        Return Me.showMenuItem
    End Function

    Public Function GetSetupMenuItem() As System.Windows.Forms.ToolStripMenuItem
        Return Me.setupMenuItem
    End Function

    Public Function GetShowContextItem() As System.Windows.Forms.ToolStripButton
        Return Me.showContextItem
    End Function

    Public Function GetSetupContextItem() As System.Windows.Forms.ToolStripButton
        Return Me.setupContextItem
    End Function

    Public Function GetConnectionItem() As System.Windows.Forms.ToolStripMenuItem
        Return Me.connectionItem
    End Function

    Public Function GetFirstViewToggleItem() As System.Windows.Forms.ToolStripMenuItem
        Return Me.firstViewToggleItem
    End Function

    Public Function GetSecondViewToggleItem() As System.Windows.Forms.ToolStripMenuItem
        Return Me.secondViewToggleItem
    End Function

    Public Function GetThirdViewToggleItem() As System.Windows.Forms.ToolStripMenuItem
        Return Me.thirdViewToggleItem
    End Function

    Public Function GetLargeIconsItem() As System.Windows.Forms.ToolStripMenuItem
        Return Me.largeIconsItem
    End Function

    Public Function GetListModeItem() As System.Windows.Forms.ToolStripMenuItem
        Return Me.listModeItem
    End Function

    Public Function GetItemActionsMenu() As System.Windows.Forms.ToolStripDropDownButton
        Return Me.itemActionsMenu
    End Function

    Public Function GetDetailsPanel() As System.Windows.Forms.Panel
        Return Me.detailsPanel
    End Function

    Public Function GetCloseFormButton() As System.Windows.Forms.ToolStripItem
        Return Me.closeFormButton
    End Function

    Public Function GetCloseWindowButton() As System.Windows.Forms.ToolStripItem
        Return Me.closeWindowButton
    End Function

    Public Function GetSupportButton() As System.Windows.Forms.ToolStripItem
        Return Me.supportButton
    End Function

#End Region

End Class
