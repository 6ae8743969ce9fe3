<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EntryForm
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public HintTips As System.Windows.Forms.ToolTip
    Friend WithEvents notesBox As System.Windows.Forms.TextBox
    Friend WithEvents helpButton As System.Windows.Forms.Button
    Friend WithEvents mainTab As System.Windows.Forms.TabPage
    Friend WithEvents showDetailsCheck As NORRARA.Visual.CheckBox
    Friend WithEvents hideBalanceCheck As NORRARA.Visual.CheckBox
    Friend WithEvents descriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents codeBox As System.Windows.Forms.TextBox
    Friend WithEvents itemLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents itemNameBox As NORRARA.Visual.TextBox
    Friend WithEvents customerLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents customerCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents customerNameBox As System.Windows.Forms.TextBox
    Friend WithEvents phoneBox As System.Windows.Forms.TextBox
    Friend WithEvents descriptionLabel As System.Windows.Forms.Label
    Friend WithEvents newItemLink As NORRARA.Visual.LinkLabel
    Friend WithEvents newCustomerLink As NORRARA.Visual.LinkLabel
    Friend WithEvents totalLabel As System.Windows.Forms.Label
    Friend WithEvents headerGroup As System.Windows.Forms.GroupBox
    Friend WithEvents detailTab As System.Windows.Forms.TabPage
    Friend WithEvents itemsTab As System.Windows.Forms.TabPage
    Friend WithEvents tabs As System.Windows.Forms.TabControl
    Friend WithEvents dateCheck As NORRARA.Visual.CheckBox
    Friend WithEvents typeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents cityBox As System.Windows.Forms.TextBox
    Friend WithEvents stateBox As System.Windows.Forms.TextBox
    Friend WithEvents seriesLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents seriesBox As NORRARA.Visual.TextBox
    Friend WithEvents numberBox As NORRARA.Visual.TextBox
    Friend WithEvents accountLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents accountCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents issueDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents dueDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents paymentDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents closeButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents saveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents newButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents deleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents firstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents previousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents nextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents lastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents printButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents printPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents lockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents statusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents totalsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents taxLabel As System.Windows.Forms.Label
    Friend WithEvents balanceLabel As System.Windows.Forms.Label
    Friend WithEvents newSeriesLink As NORRARA.Visual.LinkLabel
    Friend WithEvents zipLabel As System.Windows.Forms.Label
    Friend WithEvents cityLabel As System.Windows.Forms.Label
    Friend WithEvents stateLabel As System.Windows.Forms.Label
    Friend WithEvents itemsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents itemsTotalLabel As System.Windows.Forms.Label
    Friend WithEvents balanceValueLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EntryForm))
        Me.HintTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.helpButton = New System.Windows.Forms.Button()
        Me.tabs = New System.Windows.Forms.TabControl()
        Me.mainTab = New System.Windows.Forms.TabPage()
        Me.notesBox = New System.Windows.Forms.TextBox()
        Me.detailTab = New System.Windows.Forms.TabPage()
        Me.headerGroup = New System.Windows.Forms.GroupBox()
        Me.showDetailsCheck = New NORRARA.Visual.CheckBox()
        Me.hideBalanceCheck = New NORRARA.Visual.CheckBox()
        Me.descriptionBox = New System.Windows.Forms.TextBox()
        Me.codeBox = New System.Windows.Forms.TextBox()
        Me.itemLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.itemNameBox = New NORRARA.Visual.TextBox()
        Me.customerLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.customerCodeBox = New NORRARA.Visual.TextBox()
        Me.customerNameBox = New System.Windows.Forms.TextBox()
        Me.phoneBox = New System.Windows.Forms.TextBox()
        Me.descriptionLabel = New System.Windows.Forms.Label()
        Me.newItemLink = New NORRARA.Visual.LinkLabel()
        Me.newCustomerLink = New NORRARA.Visual.LinkLabel()
        Me.totalLabel = New System.Windows.Forms.Label()
        Me.itemsTab = New System.Windows.Forms.TabPage()
        Me.itemsGrid = New NORRARA.Visual.FlexGrid()
        Me.dateCheck = New NORRARA.Visual.CheckBox()
        Me.typeCombo = New System.Windows.Forms.ComboBox()
        Me.cityBox = New System.Windows.Forms.TextBox()
        Me.stateBox = New System.Windows.Forms.TextBox()
        Me.seriesLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.seriesBox = New NORRARA.Visual.TextBox()
        Me.numberBox = New NORRARA.Visual.TextBox()
        Me.accountLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.accountCodeBox = New NORRARA.Visual.TextBox()
        Me.issueDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.dueDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.paymentDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.totalsGroup = New System.Windows.Forms.GroupBox()
        Me.closeButton = New NORRARA.Visual.ButtonFechar()
        Me.saveButton = New NORRARA.Visual.ButtonGravar()
        Me.newButton = New NORRARA.Visual.ButtonNovo()
        Me.deleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.firstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.previousButton = New NORRARA.Visual.ButtonAnterior()
        Me.nextButton = New NORRARA.Visual.ButtonProximo()
        Me.lastButton = New NORRARA.Visual.ButtonUltimo()
        Me.printButton = New NORRARA.Visual.ButtonImprimir()
        Me.printPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.lockButton = New NORRARA.Visual.ButtonBloquear()
        Me.statusFlag = New NORRARA.Visual.InfoFlag()
        Me.taxLabel = New System.Windows.Forms.Label()
        Me.balanceLabel = New System.Windows.Forms.Label()
        Me.newSeriesLink = New NORRARA.Visual.LinkLabel()
        Me.zipLabel = New System.Windows.Forms.Label()
        Me.cityLabel = New System.Windows.Forms.Label()
        Me.stateLabel = New System.Windows.Forms.Label()
        Me.itemsTotalLabel = New System.Windows.Forms.Label()
        Me.balanceValueLabel = New System.Windows.Forms.Label()
        Me.tabs.SuspendLayout()
        Me.mainTab.SuspendLayout()
        Me.detailTab.SuspendLayout()
        Me.headerGroup.SuspendLayout()
        Me.itemsTab.SuspendLayout()
        CType(Me.itemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.totalsGroup.SuspendLayout()
        CType(Me.statusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'helpButton
        '
        Me.helpButton.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.helpButton.Location = New System.Drawing.Point(558, 3)
        Me.helpButton.Name = StringResources.GetCachedString(1277099101)
        Me.helpButton.Size = New System.Drawing.Size(24, 24)
        Me.helpButton.TabIndex = 14
        Me.HintTips.SetToolTip(Me.helpButton, StringResources.GetCachedString(1277099074))
        '
        'tabs
        '
        Me.tabs.Controls.Add(Me.mainTab)
        Me.tabs.Controls.Add(Me.detailTab)
        Me.tabs.Controls.Add(Me.itemsTab)
        Me.tabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.tabs.Location = New System.Drawing.Point(3, 110)
        Me.tabs.Name = StringResources.GetCachedString(1276505091)
        Me.tabs.SelectedIndex = 1
        Me.tabs.Size = New System.Drawing.Size(610, 293)
        Me.tabs.TabIndex = 20
        '
        'mainTab
        '
        Me.mainTab.Controls.Add(Me.helpButton)
        Me.mainTab.Controls.Add(Me.notesBox)
        Me.mainTab.Location = New System.Drawing.Point(4, 22)
        Me.mainTab.Name = StringResources.GetCachedString(1276505111)
        Me.mainTab.Size = New System.Drawing.Size(602, 267)
        Me.mainTab.TabIndex = 0
        Me.mainTab.Text = StringResources.GetCachedString(1276672639)
        '
        'notesBox
        '
        Me.notesBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.notesBox.Location = New System.Drawing.Point(0, 0)
        Me.notesBox.MaxLength = 0
        Me.notesBox.Multiline = True
        Me.notesBox.Name = StringResources.GetCachedString(1276820269)
        Me.notesBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.notesBox.Size = New System.Drawing.Size(602, 267)
        Me.notesBox.TabIndex = 13
        '
        'detailTab
        '
        Me.detailTab.Controls.Add(Me.headerGroup)
        Me.detailTab.Location = New System.Drawing.Point(4, 22)
        Me.detailTab.Name = StringResources.GetCachedString(1276505201)
        Me.detailTab.Size = New System.Drawing.Size(602, 267)
        Me.detailTab.TabIndex = 1
        Me.detailTab.Text = StringResources.GetCachedString(1277154558)
        '
        'headerGroup
        '
        Me.headerGroup.Controls.Add(Me.showDetailsCheck)
        Me.headerGroup.Controls.Add(Me.hideBalanceCheck)
        Me.headerGroup.Controls.Add(Me.descriptionBox)
        Me.headerGroup.Controls.Add(Me.codeBox)
        Me.headerGroup.Controls.Add(Me.itemLookupButton)
        Me.headerGroup.Controls.Add(Me.itemNameBox)
        Me.headerGroup.Controls.Add(Me.customerLookupButton)
        Me.headerGroup.Controls.Add(Me.customerCodeBox)
        Me.headerGroup.Controls.Add(Me.customerNameBox)
        Me.headerGroup.Controls.Add(Me.phoneBox)
        Me.headerGroup.Controls.Add(Me.descriptionLabel)
        Me.headerGroup.Controls.Add(Me.newItemLink)
        Me.headerGroup.Controls.Add(Me.newCustomerLink)
        Me.headerGroup.Controls.Add(Me.totalLabel)
        Me.headerGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.headerGroup.Location = New System.Drawing.Point(0, 0)
        Me.headerGroup.Name = StringResources.GetCachedString(1276947095)
        Me.headerGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.headerGroup.Size = New System.Drawing.Size(602, 267)
        Me.headerGroup.TabIndex = 15
        Me.headerGroup.TabStop = False
        '
        'showDetailsCheck
        '
        Me.showDetailsCheck.AutoSize = True
        Me.showDetailsCheck.Location = New System.Drawing.Point(105, 108)
        Me.showDetailsCheck.Name = StringResources.GetCachedString(1276505171)
        Me.showDetailsCheck.Size = New System.Drawing.Size(65, 17)
        Me.showDetailsCheck.TabIndex = 12
        Me.showDetailsCheck.Text = StringResources.GetCachedString(1276505504)
        '
        'hideBalanceCheck
        '
        Me.hideBalanceCheck.AutoSize = True
        Me.hideBalanceCheck.Location = New System.Drawing.Point(176, 108)
        Me.hideBalanceCheck.Name = StringResources.GetCachedString(1276505523)
        Me.hideBalanceCheck.Size = New System.Drawing.Size(58, 17)
        Me.hideBalanceCheck.TabIndex = 13
        Me.hideBalanceCheck.Text = StringResources.GetCachedString(1276505475)
        '
        'descriptionBox
        '
        Me.descriptionBox.Location = New System.Drawing.Point(105, 84)
        Me.descriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.descriptionBox.MaxLength = 40
        Me.descriptionBox.Name = StringResources.GetCachedString(1276505485)
        Me.descriptionBox.Size = New System.Drawing.Size(490, 20)
        Me.descriptionBox.TabIndex = 11
        '
        'codeBox
        '
        Me.codeBox.Location = New System.Drawing.Point(211, 40)
        Me.codeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.codeBox.MaxLength = 0
        Me.codeBox.Name = StringResources.GetCachedString(1276505219)
        Me.codeBox.ReadOnly = True
        Me.codeBox.Size = New System.Drawing.Size(384, 20)
        Me.codeBox.TabIndex = 5
        Me.codeBox.TabStop = False
        '
        'itemLookupButton
        '
        Me.itemLookupButton.Location = New System.Drawing.Point(188, 39)
        Me.itemLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.itemLookupButton.Name = StringResources.GetCachedString(1276505256)
        Me.itemLookupButton.TabIndex = 4
        Me.itemLookupButton.TabStop = False
        '
        'itemNameBox
        '
        Me.itemNameBox.CaracterEspecialPermitir = String.Empty
        Me.itemNameBox.Location = New System.Drawing.Point(105, 40)
        Me.itemNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.itemNameBox.MaxLength = 10
        Me.itemNameBox.Name = StringResources.GetCachedString(1276505464)
        Me.itemNameBox.Size = New System.Drawing.Size(82, 20)
        Me.itemNameBox.TabIndex = 3
        Me.itemNameBox.TipoDados = NORRARA.Visual.TiposDados.tdNumerico
        '
        'customerLookupButton
        '
        Me.customerLookupButton.Location = New System.Drawing.Point(188, 61)
        Me.customerLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.customerLookupButton.Name = StringResources.GetCachedString(1276823203)
        Me.customerLookupButton.TabIndex = 8
        Me.customerLookupButton.TabStop = False
        '
        'customerCodeBox
        '
        Me.customerCodeBox.CaracterEspecialPermitir = String.Empty
        Me.customerCodeBox.Location = New System.Drawing.Point(105, 62)
        Me.customerCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.customerCodeBox.MaxLength = 10
        Me.customerCodeBox.Name = StringResources.GetCachedString(1276819789)
        Me.customerCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.customerCodeBox.TabIndex = 7
        Me.customerCodeBox.TipoDados = NORRARA.Visual.TiposDados.tdNumerico
        '
        'customerNameBox
        '
        Me.customerNameBox.Location = New System.Drawing.Point(211, 62)
        Me.customerNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.customerNameBox.MaxLength = 0
        Me.customerNameBox.Name = StringResources.GetCachedString(1276823226)
        Me.customerNameBox.ReadOnly = True
        Me.customerNameBox.Size = New System.Drawing.Size(384, 20)
        Me.customerNameBox.TabIndex = 9
        Me.customerNameBox.TabStop = False
        '
        'phoneBox
        '
        Me.phoneBox.Location = New System.Drawing.Point(105, 18)
        Me.phoneBox.Margin = New System.Windows.Forms.Padding(1)
        Me.phoneBox.MaxLength = 80
        Me.phoneBox.Name = StringResources.GetCachedString(1276819506)
        Me.phoneBox.Size = New System.Drawing.Size(490, 20)
        Me.phoneBox.TabIndex = 1
        '
        'descriptionLabel
        '
        Me.descriptionLabel.AutoSize = True
        Me.descriptionLabel.Location = New System.Drawing.Point(42, 87)
        Me.descriptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.descriptionLabel.Name = StringResources.GetCachedString(1276505543)
        Me.descriptionLabel.Size = New System.Drawing.Size(60, 13)
        Me.descriptionLabel.TabIndex = 10
        Me.descriptionLabel.Text = StringResources.GetCachedString(1276505556)
        Me.descriptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'newItemLink
        '
        Me.newItemLink.AutoSize = True
        Me.newItemLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.newItemLink.Location = New System.Drawing.Point(22, 43)
        Me.newItemLink.Margin = New System.Windows.Forms.Padding(0)
        Me.newItemLink.Name = StringResources.GetCachedString(1276504708)
        Me.newItemLink.Size = New System.Drawing.Size(80, 13)
        Me.newItemLink.TabIndex = 2
        Me.newItemLink.Text = StringResources.GetCachedString(1276504730)
        Me.newItemLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'newCustomerLink
        '
        Me.newCustomerLink.AutoSize = True
        Me.newCustomerLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.newCustomerLink.Location = New System.Drawing.Point(50, 65)
        Me.newCustomerLink.Margin = New System.Windows.Forms.Padding(0)
        Me.newCustomerLink.Name = StringResources.GetCachedString(1276823151)
        Me.newCustomerLink.Size = New System.Drawing.Size(52, 13)
        Me.newCustomerLink.TabIndex = 6
        Me.newCustomerLink.Text = StringResources.GetCachedString(1276824269)
        Me.newCustomerLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'totalLabel
        '
        Me.totalLabel.AutoSize = True
        Me.totalLabel.Location = New System.Drawing.Point(41, 21)
        Me.totalLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.totalLabel.Name = StringResources.GetCachedString(1276819582)
        Me.totalLabel.Size = New System.Drawing.Size(61, 13)
        Me.totalLabel.TabIndex = 0
        Me.totalLabel.Text = StringResources.GetCachedString(1276271132)
        Me.totalLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'itemsTab
        '
        Me.itemsTab.Controls.Add(Me.itemsGrid)
        Me.itemsTab.Location = New System.Drawing.Point(4, 22)
        Me.itemsTab.Name = StringResources.GetCachedString(1276505386)
        Me.itemsTab.Size = New System.Drawing.Size(602, 275)
        Me.itemsTab.TabIndex = 2
        Me.itemsTab.Text = StringResources.GetCachedString(1276505348)
        '
        'itemsGrid
        '
        Me.itemsGrid.AllowMoveRows = False
        Me.itemsGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.itemsGrid.Location = New System.Drawing.Point(0, 0)
        Me.itemsGrid.Name = StringResources.GetCachedString(1276505365)
        Me.itemsGrid.ShowLineNumbers = True
        Me.itemsGrid.Size = New System.Drawing.Size(602, 275)
        Me.itemsGrid.TabIndex = 27
        '
        'dateCheck
        '
        Me.dateCheck.AutoSize = True
        Me.dateCheck.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.dateCheck.Location = New System.Drawing.Point(270, 58)
        Me.dateCheck.Name = StringResources.GetCachedString(1276505237)
        Me.dateCheck.Size = New System.Drawing.Size(78, 17)
        Me.dateCheck.TabIndex = 10
        Me.dateCheck.Text = StringResources.GetCachedString(1276533306)
        '
        'typeCombo
        '
        Me.typeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.typeCombo.Location = New System.Drawing.Point(111, 78)
        Me.typeCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.typeCombo.Name = StringResources.GetCachedString(1276821538)
        Me.typeCombo.Size = New System.Drawing.Size(154, 21)
        Me.typeCombo.TabIndex = 15
        '
        'cityBox
        '
        Me.cityBox.Location = New System.Drawing.Point(435, 12)
        Me.cityBox.Margin = New System.Windows.Forms.Padding(1)
        Me.cityBox.MaxLength = 0
        Me.cityBox.Name = StringResources.GetCachedString(1276533256)
        Me.cityBox.ReadOnly = True
        Me.cityBox.Size = New System.Drawing.Size(172, 20)
        Me.cityBox.TabIndex = 4
        Me.cityBox.TabStop = False
        '
        'stateBox
        '
        Me.stateBox.Location = New System.Drawing.Point(217, 12)
        Me.stateBox.Margin = New System.Windows.Forms.Padding(1)
        Me.stateBox.MaxLength = 0
        Me.stateBox.Name = StringResources.GetCachedString(1276516185)
        Me.stateBox.ReadOnly = True
        Me.stateBox.Size = New System.Drawing.Size(216, 20)
        Me.stateBox.TabIndex = 3
        Me.stateBox.TabStop = False
        '
        'seriesLookupButton
        '
        Me.seriesLookupButton.Location = New System.Drawing.Point(194, 11)
        Me.seriesLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.seriesLookupButton.Name = StringResources.GetCachedString(1276508644)
        Me.seriesLookupButton.TabIndex = 2
        Me.seriesLookupButton.TabStop = False
        '
        'seriesBox
        '
        Me.seriesBox.CaracterEspecialPermitir = String.Empty
        Me.seriesBox.Location = New System.Drawing.Point(111, 12)
        Me.seriesBox.Margin = New System.Windows.Forms.Padding(1)
        Me.seriesBox.MaxLength = 10
        Me.seriesBox.Name = StringResources.GetCachedString(1276505337)
        Me.seriesBox.Size = New System.Drawing.Size(82, 20)
        Me.seriesBox.TabIndex = 1
        Me.seriesBox.TipoDados = NORRARA.Visual.TiposDados.tdNumerico
        '
        'numberBox
        '
        Me.numberBox.CaracterEspecialPermitir = String.Empty
        Me.numberBox.Location = New System.Drawing.Point(111, 56)
        Me.numberBox.Margin = New System.Windows.Forms.Padding(1)
        Me.numberBox.MaxLength = 10
        Me.numberBox.Name = StringResources.GetCachedString(1276824258)
        Me.numberBox.Size = New System.Drawing.Size(82, 20)
        Me.numberBox.TabIndex = 9
        Me.numberBox.TipoDados = NORRARA.Visual.TiposDados.tdNumerico
        '
        'accountLookupButton
        '
        Me.accountLookupButton.Location = New System.Drawing.Point(194, 33)
        Me.accountLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.accountLookupButton.Name = StringResources.GetCachedString(1276533277)
        Me.accountLookupButton.TabIndex = 7
        Me.accountLookupButton.TabStop = False
        '
        'accountCodeBox
        '
        Me.accountCodeBox.CaracterEspecialPermitir = String.Empty
        Me.accountCodeBox.Location = New System.Drawing.Point(111, 34)
        Me.accountCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.accountCodeBox.MaxLength = 10
        Me.accountCodeBox.Name = StringResources.GetCachedString(1276823272)
        Me.accountCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.accountCodeBox.TabIndex = 6
        Me.accountCodeBox.TipoDados = NORRARA.Visual.TiposDados.tdNumerico
        '
        'issueDatePicker
        '
        Me.issueDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.issueDatePicker.Location = New System.Drawing.Point(525, 56)
        Me.issueDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.issueDatePicker.Name = StringResources.GetCachedString(1276823288)
        Me.issueDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.issueDatePicker.TabIndex = 13
        '
        'dueDatePicker
        '
        Me.dueDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dueDatePicker.Location = New System.Drawing.Point(351, 78)
        Me.dueDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.dueDatePicker.Name = StringResources.GetCachedString(1276505129)
        Me.dueDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.dueDatePicker.TabIndex = 17
        '
        'paymentDatePicker
        '
        Me.paymentDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.paymentDatePicker.Location = New System.Drawing.Point(351, 56)
        Me.paymentDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.paymentDatePicker.Name = StringResources.GetCachedString(1276505445)
        Me.paymentDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.paymentDatePicker.TabIndex = 11
        '
        'totalsGroup
        '
        Me.totalsGroup.Controls.Add(Me.closeButton)
        Me.totalsGroup.Controls.Add(Me.saveButton)
        Me.totalsGroup.Controls.Add(Me.newButton)
        Me.totalsGroup.Controls.Add(Me.deleteButton)
        Me.totalsGroup.Controls.Add(Me.firstButton)
        Me.totalsGroup.Controls.Add(Me.previousButton)
        Me.totalsGroup.Controls.Add(Me.nextButton)
        Me.totalsGroup.Controls.Add(Me.lastButton)
        Me.totalsGroup.Controls.Add(Me.printButton)
        Me.totalsGroup.Controls.Add(Me.printPreviewButton)
        Me.totalsGroup.Controls.Add(Me.lockButton)
        Me.totalsGroup.Controls.Add(Me.statusFlag)
        Me.totalsGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.totalsGroup.Location = New System.Drawing.Point(0, 409)
        Me.totalsGroup.Name = StringResources.GetCachedString(1276820286)
        Me.totalsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.totalsGroup.Size = New System.Drawing.Size(616, 42)
        Me.totalsGroup.TabIndex = 21
        Me.totalsGroup.TabStop = False
        '
        'closeButton
        '
        Me.closeButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.closeButton.Location = New System.Drawing.Point(550, 12)
        Me.closeButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.closeButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.closeButton.Name = StringResources.GetCachedString(1276820242)
        Me.closeButton.TabIndex = 10
        '
        'saveButton
        '
        Me.saveButton.Location = New System.Drawing.Point(424, 12)
        Me.saveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.saveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.saveButton.Name = StringResources.GetCachedString(1276820322)
        Me.saveButton.TabIndex = 8
        '
        'newButton
        '
        Me.newButton.Location = New System.Drawing.Point(361, 12)
        Me.newButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.newButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.newButton.Name = StringResources.GetCachedString(1276820338)
        Me.newButton.TabIndex = 7
        '
        'deleteButton
        '
        Me.deleteButton.Location = New System.Drawing.Point(487, 12)
        Me.deleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.deleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.deleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.deleteButton.TabIndex = 9
        '
        'firstButton
        '
        Me.firstButton.Location = New System.Drawing.Point(6, 12)
        Me.firstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.firstButton.Name = StringResources.GetCachedString(1276820301)
        Me.firstButton.TabIndex = 0
        '
        'previousButton
        '
        Me.previousButton.Location = New System.Drawing.Point(33, 12)
        Me.previousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.previousButton.Name = StringResources.GetCachedString(1276819622)
        Me.previousButton.TabIndex = 1
        '
        'nextButton
        '
        Me.nextButton.Location = New System.Drawing.Point(60, 12)
        Me.nextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.nextButton.Name = StringResources.GetCachedString(1276819643)
        Me.nextButton.TabIndex = 2
        '
        'lastButton
        '
        Me.lastButton.Location = New System.Drawing.Point(87, 12)
        Me.lastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lastButton.Name = StringResources.GetCachedString(1276819596)
        Me.lastButton.TabIndex = 3
        '
        'printButton
        '
        Me.printButton.Enabled = False
        Me.printButton.Location = New System.Drawing.Point(117, 12)
        Me.printButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.printButton.Name = StringResources.GetCachedString(1276819681)
        Me.printButton.TabIndex = 4
        '
        'printPreviewButton
        '
        Me.printPreviewButton.Enabled = False
        Me.printPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.printPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.printPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.printPreviewButton.TabIndex = 5
        '
        'lockButton
        '
        Me.lockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.lockButton.Location = New System.Drawing.Point(171, 12)
        Me.lockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lockButton.Name = StringResources.GetCachedString(1276644096)
        Me.lockButton.NaoDestacarBloqueado = False
        Me.lockButton.TabIndex = 6
        Me.lockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'statusFlag
        '
        Me.statusFlag.Disabled = False
        Me.statusFlag.Location = New System.Drawing.Point(198, 12)
        Me.statusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.statusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.statusFlag.TabIndex = 41
        Me.statusFlag.TabStop = False
        '
        'taxLabel
        '
        Me.taxLabel.AutoSize = True
        Me.taxLabel.Location = New System.Drawing.Point(266, 81)
        Me.taxLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.taxLabel.Name = StringResources.GetCachedString(1276504812)
        Me.taxLabel.Size = New System.Drawing.Size(82, 13)
        Me.taxLabel.TabIndex = 16
        Me.taxLabel.Text = StringResources.GetCachedString(1276504774)
        Me.taxLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'balanceLabel
        '
        Me.balanceLabel.AutoSize = True
        Me.balanceLabel.Location = New System.Drawing.Point(59, 81)
        Me.balanceLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.balanceLabel.Name = StringResources.GetCachedString(1276821790)
        Me.balanceLabel.Size = New System.Drawing.Size(49, 13)
        Me.balanceLabel.TabIndex = 14
        Me.balanceLabel.Text = StringResources.GetCachedString(1276821868)
        Me.balanceLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'newSeriesLink
        '
        Me.newSeriesLink.AutoSize = True
        Me.newSeriesLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.newSeriesLink.Location = New System.Drawing.Point(30, 15)
        Me.newSeriesLink.Margin = New System.Windows.Forms.Padding(0)
        Me.newSeriesLink.Name = StringResources.GetCachedString(1276498170)
        Me.newSeriesLink.Size = New System.Drawing.Size(78, 13)
        Me.newSeriesLink.TabIndex = 0
        Me.newSeriesLink.Text = StringResources.GetCachedString(1276533374)
        Me.newSeriesLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'zipLabel
        '
        Me.zipLabel.AutoSize = True
        Me.zipLabel.Location = New System.Drawing.Point(464, 59)
        Me.zipLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.zipLabel.Name = StringResources.GetCachedString(1276823165)
        Me.zipLabel.Size = New System.Drawing.Size(58, 13)
        Me.zipLabel.TabIndex = 12
        Me.zipLabel.Text = StringResources.GetCachedString(1276504625)
        Me.zipLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cityLabel
        '
        Me.cityLabel.AutoSize = True
        Me.cityLabel.Location = New System.Drawing.Point(77, 59)
        Me.cityLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.cityLabel.Name = StringResources.GetCachedString(1276824179)
        Me.cityLabel.Size = New System.Drawing.Size(31, 13)
        Me.cityLabel.TabIndex = 8
        Me.cityLabel.Text = StringResources.GetCachedString(1276651479)
        Me.cityLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'stateLabel
        '
        Me.stateLabel.AutoSize = True
        Me.stateLabel.Location = New System.Drawing.Point(64, 37)
        Me.stateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.stateLabel.Name = StringResources.GetCachedString(1276823463)
        Me.stateLabel.Size = New System.Drawing.Size(44, 13)
        Me.stateLabel.TabIndex = 5
        Me.stateLabel.Text = StringResources.GetCachedString(1276823479)
        Me.stateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'itemsTotalLabel
        '
        Me.itemsTotalLabel.AutoSize = True
        Me.itemsTotalLabel.Location = New System.Drawing.Point(445, 81)
        Me.itemsTotalLabel.Name = StringResources.GetCachedString(1276504643)
        Me.itemsTotalLabel.Size = New System.Drawing.Size(46, 13)
        Me.itemsTotalLabel.TabIndex = 18
        Me.itemsTotalLabel.Text = StringResources.GetCachedString(1276504660)
        '
        'balanceValueLabel
        '
        Me.balanceValueLabel.AutoSize = True
        Me.balanceValueLabel.Location = New System.Drawing.Point(445, 94)
        Me.balanceValueLabel.Name = StringResources.GetCachedString(1276504601)
        Me.balanceValueLabel.Size = New System.Drawing.Size(51, 13)
        Me.balanceValueLabel.TabIndex = 19
        Me.balanceValueLabel.Text = StringResources.GetCachedString(1276504691)
        '
        'EntryForm
        '
        Me.ClientSize = New System.Drawing.Size(616, 451)
        Me.Controls.Add(Me.balanceValueLabel)
        Me.Controls.Add(Me.itemsTotalLabel)
        Me.Controls.Add(Me.tabs)
        Me.Controls.Add(Me.dateCheck)
        Me.Controls.Add(Me.typeCombo)
        Me.Controls.Add(Me.cityBox)
        Me.Controls.Add(Me.stateBox)
        Me.Controls.Add(Me.seriesLookupButton)
        Me.Controls.Add(Me.seriesBox)
        Me.Controls.Add(Me.numberBox)
        Me.Controls.Add(Me.accountLookupButton)
        Me.Controls.Add(Me.accountCodeBox)
        Me.Controls.Add(Me.issueDatePicker)
        Me.Controls.Add(Me.dueDatePicker)
        Me.Controls.Add(Me.paymentDatePicker)
        Me.Controls.Add(Me.totalsGroup)
        Me.Controls.Add(Me.taxLabel)
        Me.Controls.Add(Me.balanceLabel)
        Me.Controls.Add(Me.newSeriesLink)
        Me.Controls.Add(Me.zipLabel)
        Me.Controls.Add(Me.cityLabel)
        Me.Controls.Add(Me.stateLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276533331)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276533677)
        Me.tabs.ResumeLayout(False)
        Me.mainTab.ResumeLayout(False)
        Me.mainTab.PerformLayout()
        Me.detailTab.ResumeLayout(False)
        Me.headerGroup.ResumeLayout(False)
        Me.headerGroup.PerformLayout()
        Me.itemsTab.ResumeLayout(False)
        CType(Me.itemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.totalsGroup.ResumeLayout(False)
        Me.totalsGroup.PerformLayout()
        CType(Me.statusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
