<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContractForm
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

    Public HelpTip As System.Windows.Forms.ToolTip
    Friend WithEvents KindCombo As System.Windows.Forms.ComboBox
    Friend WithEvents RecurringCheck As NORRARA.Visual.CheckBox
    Friend WithEvents CategoryCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FixedCheck As NORRARA.Visual.CheckBox
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents TotalBox As System.Windows.Forms.TextBox
    Friend WithEvents ContractCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ContractSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ContractNameBox As System.Windows.Forms.TextBox
    Friend WithEvents ClientCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents ClientSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ClientNameBox As System.Windows.Forms.TextBox
    Friend WithEvents ItemsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents GeneralTab As System.Windows.Forms.TabPage
    Friend WithEvents ReferenceBox As System.Windows.Forms.TextBox
    Friend WithEvents AttachmentPanel As NORRARA.Visual.Anexos
    Friend WithEvents ReferenceLabel As System.Windows.Forms.Label
    Friend WithEvents ReferenceGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
    Friend WithEvents ObservationBox As System.Windows.Forms.TextBox
    Friend WithEvents PartnerCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents PartnerSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents PartnerNameBox As System.Windows.Forms.TextBox
    Friend WithEvents DueDayBox As NORRARA.Visual.TextBox
    Friend WithEvents StartDayBox As NORRARA.Visual.TextBox
    Friend WithEvents EndDayBox As NORRARA.Visual.TextBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents PartnerLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents ToDateLabel As System.Windows.Forms.Label
    Friend WithEvents StartLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents PartnerGroup As System.Windows.Forms.GroupBox
    Friend WithEvents PartnersTab As System.Windows.Forms.TabPage
    Friend WithEvents HistoryBox As System.Windows.Forms.TextBox
    Friend WithEvents HistoryTab As System.Windows.Forms.TabPage
    Friend WithEvents DetailGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents GridTab As System.Windows.Forms.TabPage
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents ContractSearchButton2 As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents MainCodeBox As NORRARA.Visual.TextBox
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ButtonBar As System.Windows.Forms.GroupBox
    Friend WithEvents FromDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndLabel As System.Windows.Forms.Label
    Friend WithEvents ChangeLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents ChangeLabel As System.Windows.Forms.Label
    Friend WithEvents ItemCodeLabel As System.Windows.Forms.Label
    Friend WithEvents ItemLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents SetupLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ClearLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents MainCodeLabel As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ContractForm))
        Me.HelpTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.KindCombo = New System.Windows.Forms.ComboBox()
        Me.RecurringCheck = New NORRARA.Visual.CheckBox()
        Me.CategoryCombo = New System.Windows.Forms.ComboBox()
        Me.FixedCheck = New NORRARA.Visual.CheckBox()
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.TotalBox = New System.Windows.Forms.TextBox()
        Me.ContractCodeBox = New NORRARA.Visual.TextBox()
        Me.ContractSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ContractNameBox = New System.Windows.Forms.TextBox()
        Me.ClientCodeBox = New NORRARA.Visual.TextBox()
        Me.ClientSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ClientNameBox = New System.Windows.Forms.TextBox()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.GeneralTab = New System.Windows.Forms.TabPage()
        Me.ItemsGrid = New NORRARA.Visual.FlexGrid()
        Me.DetailsTab = New System.Windows.Forms.TabPage()
        Me.ReferenceGroup = New System.Windows.Forms.GroupBox()
        Me.ReferenceBox = New System.Windows.Forms.TextBox()
        Me.AttachmentPanel = New NORRARA.Visual.Anexos()
        Me.ReferenceLabel = New System.Windows.Forms.Label()
        Me.PartnersTab = New System.Windows.Forms.TabPage()
        Me.PartnerGroup = New System.Windows.Forms.GroupBox()
        Me.ObservationBox = New System.Windows.Forms.TextBox()
        Me.PartnerCodeBox = New NORRARA.Visual.TextBox()
        Me.PartnerSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.PartnerNameBox = New System.Windows.Forms.TextBox()
        Me.DueDayBox = New NORRARA.Visual.TextBox()
        Me.StartDayBox = New NORRARA.Visual.TextBox()
        Me.EndDayBox = New NORRARA.Visual.TextBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.PartnerLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.ToDateLabel = New System.Windows.Forms.Label()
        Me.StartLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.HistoryTab = New System.Windows.Forms.TabPage()
        Me.HistoryBox = New System.Windows.Forms.TextBox()
        Me.GridTab = New System.Windows.Forms.TabPage()
        Me.DetailGrid = New NORRARA.Visual.FlexGrid()
        Me.ContractSearchButton2 = New NORRARA.Visual.ButtonPesqRapida()
        Me.MainCodeBox = New NORRARA.Visual.TextBox()
        Me.ButtonBar = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.FromDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ToDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndLabel = New System.Windows.Forms.Label()
        Me.ChangeLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.ChangeLabel = New System.Windows.Forms.Label()
        Me.ItemCodeLabel = New System.Windows.Forms.Label()
        Me.ItemLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.SetupLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ClearLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.MainCodeLabel = New System.Windows.Forms.Label()
        Me.MainTabs.SuspendLayout()
        Me.GeneralTab.SuspendLayout()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailsTab.SuspendLayout()
        Me.ReferenceGroup.SuspendLayout()
        Me.PartnersTab.SuspendLayout()
        Me.PartnerGroup.SuspendLayout()
        Me.HistoryTab.SuspendLayout()
        Me.GridTab.SuspendLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonBar.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'KindCombo
        '
        Me.KindCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KindCombo.Location = New System.Drawing.Point(108, 98)
        Me.KindCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.KindCombo.Name = StringResources.GetCachedString(1276452229)
        Me.KindCombo.Size = New System.Drawing.Size(139, 21)
        Me.KindCombo.Sorted = True
        Me.KindCombo.TabIndex = 18
        '
        'RecurringCheck
        '
        Me.RecurringCheck.AutoSize = True
        Me.RecurringCheck.Location = New System.Drawing.Point(429, 101)
        Me.RecurringCheck.Name = StringResources.GetCachedString(1276512146)
        Me.RecurringCheck.Size = New System.Drawing.Size(77, 17)
        Me.RecurringCheck.TabIndex = 21
        Me.RecurringCheck.Text = StringResources.GetCachedString(1276122800)
        '
        'CategoryCombo
        '
        Me.CategoryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoryCombo.Location = New System.Drawing.Point(108, 121)
        Me.CategoryCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.CategoryCombo.Name = StringResources.GetCachedString(1277098163)
        Me.CategoryCombo.Size = New System.Drawing.Size(316, 21)
        Me.CategoryCombo.TabIndex = 24
        '
        'FixedCheck
        '
        Me.FixedCheck.AutoSize = True
        Me.FixedCheck.Checked = True
        Me.FixedCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FixedCheck.Location = New System.Drawing.Point(429, 124)
        Me.FixedCheck.Name = StringResources.GetCachedString(1277098114)
        Me.FixedCheck.Size = New System.Drawing.Size(174, 17)
        Me.FixedCheck.TabIndex = 25
        Me.FixedCheck.Text = StringResources.GetCachedString(1277098138)
        '
        'DescriptionBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(108, 76)
        Me.DescriptionBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionBox.MaxLength = 80
        Me.DescriptionBox.Name = StringResources.GetCachedString(1276819506)
        Me.DescriptionBox.Size = New System.Drawing.Size(499, 20)
        Me.DescriptionBox.TabIndex = 16
        '
        'TotalBox
        '
        Me.TotalBox.ForeColor = System.Drawing.SystemColors.MenuText
        Me.TotalBox.Location = New System.Drawing.Point(339, 98)
        Me.TotalBox.Margin = New System.Windows.Forms.Padding(1)
        Me.TotalBox.MaxLength = 10
        Me.TotalBox.Name = StringResources.GetCachedString(1276117102)
        Me.TotalBox.ReadOnly = True
        Me.TotalBox.Size = New System.Drawing.Size(82, 20)
        Me.TotalBox.TabIndex = 20
        Me.TotalBox.TabStop = False
        Me.TotalBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ContractCodeBox
        '
        Me.ContractCodeBox.CaracterEspecialPermitir = ""
        Me.ContractCodeBox.Location = New System.Drawing.Point(108, 54)
        Me.ContractCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ContractCodeBox.MaxLength = 10
        Me.ContractCodeBox.Name = StringResources.GetCachedString(1276452254)
        Me.ContractCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ContractCodeBox.TabIndex = 12
        Me.ContractCodeBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'ContractSearchButton
        '
        Me.ContractSearchButton.Location = New System.Drawing.Point(191, 53)
        Me.ContractSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ContractSearchButton.Name = StringResources.GetCachedString(1276452336)
        Me.ContractSearchButton.TabIndex = 13
        Me.ContractSearchButton.TabStop = False
        '
        'ContractNameBox
        '
        Me.ContractNameBox.Location = New System.Drawing.Point(214, 54)
        Me.ContractNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ContractNameBox.MaxLength = 0
        Me.ContractNameBox.Name = StringResources.GetCachedString(1276452300)
        Me.ContractNameBox.ReadOnly = True
        Me.ContractNameBox.Size = New System.Drawing.Size(393, 20)
        Me.ContractNameBox.TabIndex = 14
        Me.ContractNameBox.TabStop = False
        '
        'ClientCodeBox
        '
        Me.ClientCodeBox.CaracterEspecialPermitir = ""
        Me.ClientCodeBox.Location = New System.Drawing.Point(108, 32)
        Me.ClientCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ClientCodeBox.MaxLength = 10
        Me.ClientCodeBox.Name = StringResources.GetCachedString(1276819789)
        Me.ClientCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.ClientCodeBox.TabIndex = 8
        Me.ClientCodeBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'ClientSearchButton
        '
        Me.ClientSearchButton.Location = New System.Drawing.Point(191, 31)
        Me.ClientSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ClientSearchButton.Name = StringResources.GetCachedString(1276823203)
        Me.ClientSearchButton.TabIndex = 9
        Me.ClientSearchButton.TabStop = False
        '
        'ClientNameBox
        '
        Me.ClientNameBox.Location = New System.Drawing.Point(214, 32)
        Me.ClientNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ClientNameBox.MaxLength = 0
        Me.ClientNameBox.Name = StringResources.GetCachedString(1276823226)
        Me.ClientNameBox.ReadOnly = True
        Me.ClientNameBox.Size = New System.Drawing.Size(393, 20)
        Me.ClientNameBox.TabIndex = 10
        Me.ClientNameBox.TabStop = False
        '
        'MainTabs
        '
        Me.MainTabs.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.MainTabs.Controls.Add(Me.GeneralTab)
        Me.MainTabs.Controls.Add(Me.DetailsTab)
        Me.MainTabs.Controls.Add(Me.PartnersTab)
        Me.MainTabs.Controls.Add(Me.HistoryTab)
        Me.MainTabs.Controls.Add(Me.GridTab)
        Me.MainTabs.ItemSize = New System.Drawing.Size(42, 18)
        Me.MainTabs.Location = New System.Drawing.Point(6, 147)
        Me.MainTabs.Name = StringResources.GetCachedString(1276822858)
        Me.MainTabs.SelectedIndex = 1
        Me.MainTabs.Size = New System.Drawing.Size(683, 257)
        Me.MainTabs.TabIndex = 26
        '
        'GeneralTab
        '
        Me.GeneralTab.Controls.Add(Me.ItemsGrid)
        Me.GeneralTab.Location = New System.Drawing.Point(4, 22)
        Me.GeneralTab.Name = StringResources.GetCachedString(1276822874)
        Me.GeneralTab.Size = New System.Drawing.Size(675, 231)
        Me.GeneralTab.TabIndex = 0
        Me.GeneralTab.Text = StringResources.GetCachedString(1276668124)
        '
        'ItemsGrid
        '
        Me.ItemsGrid.AllowInsertRemoveRows = False
        Me.ItemsGrid.AllowMenus = False
        Me.ItemsGrid.AllowMoveRows = False
        Me.ItemsGrid.AllowSort = False
        Me.ItemsGrid.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.ItemsGrid.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.ItemsGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemsGrid.IsReady = True
        Me.ItemsGrid.Location = New System.Drawing.Point(0, 0)
        Me.ItemsGrid.Name = StringResources.GetCachedString(1277098028)
        Me.ItemsGrid.ReadOnly = False
        Me.ItemsGrid.SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ItemsGrid.Size = New System.Drawing.Size(675, 231)
        Me.ItemsGrid.TabIndex = 19
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.ReferenceGroup)
        Me.DetailsTab.Location = New System.Drawing.Point(4, 22)
        Me.DetailsTab.Name = StringResources.GetCachedString(1276822231)
        Me.DetailsTab.Size = New System.Drawing.Size(675, 231)
        Me.DetailsTab.TabIndex = 1
        Me.DetailsTab.Text = StringResources.GetCachedString(1277098303)
        '
        'ReferenceGroup
        '
        Me.ReferenceGroup.Controls.Add(Me.ReferenceBox)
        Me.ReferenceGroup.Controls.Add(Me.AttachmentPanel)
        Me.ReferenceGroup.Controls.Add(Me.ReferenceLabel)
        Me.ReferenceGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReferenceGroup.Location = New System.Drawing.Point(0, 0)
        Me.ReferenceGroup.Name = StringResources.GetCachedString(1276947095)
        Me.ReferenceGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ReferenceGroup.Size = New System.Drawing.Size(675, 231)
        Me.ReferenceGroup.TabIndex = 20
        Me.ReferenceGroup.TabStop = False
        '
        'ReferenceBox
        '
        Me.ReferenceBox.Location = New System.Drawing.Point(111, 14)
        Me.ReferenceBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ReferenceBox.MaxLength = 30
        Me.ReferenceBox.Name = StringResources.GetCachedString(1276512225)
        Me.ReferenceBox.Size = New System.Drawing.Size(217, 20)
        Me.ReferenceBox.TabIndex = 21
        Me.ReferenceBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AttachmentPanel
        '
        Me.AttachmentPanel.Location = New System.Drawing.Point(111, 38)
        Me.AttachmentPanel.MinimumSize = New System.Drawing.Size(183, 0)
        Me.AttachmentPanel.Name = StringResources.GetCachedString(1276512251)
        Me.AttachmentPanel.Size = New System.Drawing.Size(183, 25)
        Me.AttachmentPanel.TabIndex = 60
        Me.AttachmentPanel.TemAnexo = False
        Me.AttachmentPanel.TextoExibirAnexo = StringResources.GetCachedString(1276823076)
        Me.AttachmentPanel.TextoRemoverAnexo = StringResources.GetCachedString(1276823103)
        Me.AttachmentPanel.TextoSelecionarAnexo = StringResources.GetCachedString(1276823056)
        Me.AttachmentPanel.ToolTip = StringResources.GetCachedString(1276823240)
        '
        'ReferenceLabel
        '
        Me.ReferenceLabel.AutoSize = True
        Me.ReferenceLabel.Location = New System.Drawing.Point(28, 17)
        Me.ReferenceLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReferenceLabel.Name = StringResources.GetCachedString(1276512211)
        Me.ReferenceLabel.Size = New System.Drawing.Size(82, 13)
        Me.ReferenceLabel.TabIndex = 57
        Me.ReferenceLabel.Text = StringResources.GetCachedString(1276512037)
        Me.ReferenceLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PartnersTab
        '
        Me.PartnersTab.Controls.Add(Me.PartnerGroup)
        Me.PartnersTab.Location = New System.Drawing.Point(4, 22)
        Me.PartnersTab.Name = StringResources.GetCachedString(1276821662)
        Me.PartnersTab.Size = New System.Drawing.Size(675, 231)
        Me.PartnersTab.TabIndex = 2
        Me.PartnersTab.Text = StringResources.GetCachedString(1276512063)
        '
        'PartnerGroup
        '
        Me.PartnerGroup.Controls.Add(Me.ObservationBox)
        Me.PartnerGroup.Controls.Add(Me.PartnerCodeBox)
        Me.PartnerGroup.Controls.Add(Me.PartnerSearchButton)
        Me.PartnerGroup.Controls.Add(Me.PartnerNameBox)
        Me.PartnerGroup.Controls.Add(Me.DueDayBox)
        Me.PartnerGroup.Controls.Add(Me.StartDayBox)
        Me.PartnerGroup.Controls.Add(Me.EndDayBox)
        Me.PartnerGroup.Controls.Add(Me.StartDatePicker)
        Me.PartnerGroup.Controls.Add(Me.NoteLabel)
        Me.PartnerGroup.Controls.Add(Me.PartnerLinkLabel)
        Me.PartnerGroup.Controls.Add(Me.ToDateLabel)
        Me.PartnerGroup.Controls.Add(Me.StartLabel)
        Me.PartnerGroup.Controls.Add(Me.CodeLabel)
        Me.PartnerGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PartnerGroup.Location = New System.Drawing.Point(0, 0)
        Me.PartnerGroup.Name = StringResources.GetCachedString(1276512026)
        Me.PartnerGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.PartnerGroup.Size = New System.Drawing.Size(675, 231)
        Me.PartnerGroup.TabIndex = 22
        Me.PartnerGroup.TabStop = False
        '
        'ObservationBox
        '
        Me.ObservationBox.Location = New System.Drawing.Point(126, 58)
        Me.ObservationBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ObservationBox.MaxLength = 254
        Me.ObservationBox.Name = StringResources.GetCachedString(1276512112)
        Me.ObservationBox.Size = New System.Drawing.Size(478, 20)
        Me.ObservationBox.TabIndex = 27
        '
        'PartnerCodeBox
        '
        Me.PartnerCodeBox.CaracterEspecialPermitir = ""
        Me.PartnerCodeBox.Location = New System.Drawing.Point(126, 80)
        Me.PartnerCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PartnerCodeBox.MaxLength = 2
        Me.PartnerCodeBox.Name = StringResources.GetCachedString(1276512064)
        Me.PartnerCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.PartnerCodeBox.TabIndex = 28
        Me.PartnerCodeBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'PartnerSearchButton
        '
        Me.PartnerSearchButton.Location = New System.Drawing.Point(209, 79)
        Me.PartnerSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PartnerSearchButton.Name = StringResources.GetCachedString(1276512091)
        Me.PartnerSearchButton.TabIndex = 29
        Me.PartnerSearchButton.TabStop = False
        '
        'PartnerNameBox
        '
        Me.PartnerNameBox.Location = New System.Drawing.Point(232, 80)
        Me.PartnerNameBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PartnerNameBox.MaxLength = 0
        Me.PartnerNameBox.Name = StringResources.GetCachedString(1276511414)
        Me.PartnerNameBox.ReadOnly = True
        Me.PartnerNameBox.Size = New System.Drawing.Size(372, 20)
        Me.PartnerNameBox.TabIndex = 30
        Me.PartnerNameBox.TabStop = False
        '
        'DueDayBox
        '
        Me.DueDayBox.CaracterEspecialPermitir = ""
        Me.DueDayBox.Location = New System.Drawing.Point(540, 36)
        Me.DueDayBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DueDayBox.MaxLength = 2
        Me.DueDayBox.Name = StringResources.GetCachedString(1276511373)
        Me.DueDayBox.Size = New System.Drawing.Size(43, 20)
        Me.DueDayBox.TabIndex = 26
        Me.DueDayBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'StartDayBox
        '
        Me.StartDayBox.CaracterEspecialPermitir = ""
        Me.StartDayBox.Location = New System.Drawing.Point(495, 36)
        Me.StartDayBox.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDayBox.MaxLength = 2
        Me.StartDayBox.Name = StringResources.GetCachedString(1276511467)
        Me.StartDayBox.Size = New System.Drawing.Size(43, 20)
        Me.StartDayBox.TabIndex = 25
        Me.StartDayBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'EndDayBox
        '
        Me.EndDayBox.CaracterEspecialPermitir = ""
        Me.EndDayBox.Location = New System.Drawing.Point(495, 14)
        Me.EndDayBox.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDayBox.MaxLength = 2
        Me.EndDayBox.Name = StringResources.GetCachedString(1276511487)
        Me.EndDayBox.Size = New System.Drawing.Size(43, 20)
        Me.EndDayBox.TabIndex = 24
        Me.EndDayBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(126, 14)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276511451)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 23
        '
        'NoteLabel
        '
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.Location = New System.Drawing.Point(47, 61)
        Me.NoteLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NoteLabel.Name = StringResources.GetCachedString(1276511284)
        Me.NoteLabel.Size = New System.Drawing.Size(76, 13)
        Me.NoteLabel.TabIndex = 31
        Me.NoteLabel.Text = StringResources.GetCachedString(1276819562)
        Me.NoteLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PartnerLinkLabel
        '
        Me.PartnerLinkLabel.AutoSize = True
        Me.PartnerLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.PartnerLinkLabel.Location = New System.Drawing.Point(19, 83)
        Me.PartnerLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PartnerLinkLabel.Name = StringResources.GetCachedString(1276511236)
        Me.PartnerLinkLabel.Size = New System.Drawing.Size(104, 13)
        Me.PartnerLinkLabel.TabIndex = 56
        Me.PartnerLinkLabel.Text = StringResources.GetCachedString(1276511263)
        Me.PartnerLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ToDateLabel
        '
        Me.ToDateLabel.AutoSize = True
        Me.ToDateLabel.Location = New System.Drawing.Point(257, 39)
        Me.ToDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ToDateLabel.Name = StringResources.GetCachedString(1276511348)
        Me.ToDateLabel.Size = New System.Drawing.Size(237, 13)
        Me.ToDateLabel.TabIndex = 54
        Me.ToDateLabel.Text = StringResources.GetCachedString(1276511310)
        Me.ToDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StartLabel
        '
        Me.StartLabel.AutoSize = True
        Me.StartLabel.Location = New System.Drawing.Point(314, 17)
        Me.StartLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartLabel.Name = StringResources.GetCachedString(1276511617)
        Me.StartLabel.Size = New System.Drawing.Size(180, 13)
        Me.StartLabel.TabIndex = 53
        Me.StartLabel.Text = StringResources.GetCachedString(1276511644)
        Me.StartLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(23, 17)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276511690)
        Me.CodeLabel.Size = New System.Drawing.Size(102, 13)
        Me.CodeLabel.TabIndex = 52
        Me.CodeLabel.Text = StringResources.GetCachedString(1276511527)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HistoryTab
        '
        Me.HistoryTab.Controls.Add(Me.HistoryBox)
        Me.HistoryTab.Location = New System.Drawing.Point(4, 22)
        Me.HistoryTab.Name = StringResources.GetCachedString(1276950496)
        Me.HistoryTab.Size = New System.Drawing.Size(675, 231)
        Me.HistoryTab.TabIndex = 3
        Me.HistoryTab.Text = StringResources.GetCachedString(1276672639)
        '
        'HistoryBox
        '
        Me.HistoryBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HistoryBox.Location = New System.Drawing.Point(0, 0)
        Me.HistoryBox.MaxLength = 0
        Me.HistoryBox.Multiline = True
        Me.HistoryBox.Name = StringResources.GetCachedString(1276820269)
        Me.HistoryBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HistoryBox.Size = New System.Drawing.Size(675, 231)
        Me.HistoryBox.TabIndex = 32
        '
        'GridTab
        '
        Me.GridTab.Controls.Add(Me.DetailGrid)
        Me.GridTab.Location = New System.Drawing.Point(4, 22)
        Me.GridTab.Name = StringResources.GetCachedString(1276950370)
        Me.GridTab.Size = New System.Drawing.Size(675, 231)
        Me.GridTab.TabIndex = 4
        Me.GridTab.Text = StringResources.GetCachedString(1276822192)
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowInsertRemoveRows = False
        Me.DetailGrid.AllowMenus = False
        Me.DetailGrid.AllowMoveRows = False
        Me.DetailGrid.AllowSort = False
        Me.DetailGrid.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.DetailGrid.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.DetailGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailGrid.IsReady = True
        Me.DetailGrid.Location = New System.Drawing.Point(0, 0)
        Me.DetailGrid.Name = StringResources.GetCachedString(1276467410)
        Me.DetailGrid.ReadOnly = False
        Me.DetailGrid.SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DetailGrid.Size = New System.Drawing.Size(675, 231)
        Me.DetailGrid.TabIndex = 34
        '
        'ContractSearchButton2
        '
        Me.ContractSearchButton2.Location = New System.Drawing.Point(191, 9)
        Me.ContractSearchButton2.Margin = New System.Windows.Forms.Padding(0)
        Me.ContractSearchButton2.Name = StringResources.GetCachedString(1276511548)
        Me.ContractSearchButton2.TabIndex = 2
        Me.ContractSearchButton2.TabStop = False
        '
        'MainCodeBox
        '
        Me.MainCodeBox.CaracterEspecialPermitir = ""
        Me.MainCodeBox.Location = New System.Drawing.Point(108, 10)
        Me.MainCodeBox.Margin = New System.Windows.Forms.Padding(1)
        Me.MainCodeBox.MaxLength = 10
        Me.MainCodeBox.Name = StringResources.GetCachedString(1276823272)
        Me.MainCodeBox.Size = New System.Drawing.Size(82, 20)
        Me.MainCodeBox.TabIndex = 1
        Me.MainCodeBox.TipoDados = NORRARA.Visual.TiposDados.Numerico
        '
        'ButtonBar
        '
        Me.ButtonBar.Controls.Add(Me.CloseButton)
        Me.ButtonBar.Controls.Add(Me.SaveButton)
        Me.ButtonBar.Controls.Add(Me.NewButton)
        Me.ButtonBar.Controls.Add(Me.DeleteButton)
        Me.ButtonBar.Controls.Add(Me.FirstButton)
        Me.ButtonBar.Controls.Add(Me.PreviousButton)
        Me.ButtonBar.Controls.Add(Me.NextButton)
        Me.ButtonBar.Controls.Add(Me.LastButton)
        Me.ButtonBar.Controls.Add(Me.PrintButton)
        Me.ButtonBar.Controls.Add(Me.PrintPreviewButton)
        Me.ButtonBar.Controls.Add(Me.LockButton)
        Me.ButtonBar.Controls.Add(Me.StatusFlag)
        Me.ButtonBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonBar.Location = New System.Drawing.Point(0, 410)
        Me.ButtonBar.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonBar.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonBar.Size = New System.Drawing.Size(694, 42)
        Me.ButtonBar.TabIndex = 27
        Me.ButtonBar.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(629, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 10
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(503, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 8
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(440, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 7
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(566, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 9
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 0
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 1
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 2
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 3
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 4
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 5
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 6
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 47
        Me.StatusFlag.TabStop = False
        '
        'FromDatePicker
        '
        Me.FromDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.FromDatePicker.Location = New System.Drawing.Point(339, 10)
        Me.FromDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.FromDatePicker.Name = StringResources.GetCachedString(1276511511)
        Me.FromDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.FromDatePicker.TabIndex = 4
        '
        'ToDatePicker
        '
        Me.ToDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.ToDatePicker.Location = New System.Drawing.Point(525, 10)
        Me.ToDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.ToDatePicker.Name = StringResources.GetCachedString(1277027584)
        Me.ToDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.ToDatePicker.TabIndex = 6
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(525, 98)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1277026693)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 22
        '
        'EndLabel
        '
        Me.EndLabel.AutoSize = True
        Me.EndLabel.Location = New System.Drawing.Point(19, 101)
        Me.EndLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EndLabel.Name = StringResources.GetCachedString(1276511599)
        Me.EndLabel.Size = New System.Drawing.Size(87, 13)
        Me.EndLabel.TabIndex = 17
        Me.EndLabel.Text = StringResources.GetCachedString(1276511552)
        Me.EndLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ChangeLinkLabel
        '
        Me.ChangeLinkLabel.AutoSize = True
        Me.ChangeLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ChangeLinkLabel.Location = New System.Drawing.Point(30, 124)
        Me.ChangeLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ChangeLinkLabel.Name = StringResources.GetCachedString(1277092220)
        Me.ChangeLinkLabel.Size = New System.Drawing.Size(76, 13)
        Me.ChangeLinkLabel.TabIndex = 23
        Me.ChangeLinkLabel.Text = StringResources.GetCachedString(1277104677)
        Me.ChangeLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ChangeLabel
        '
        Me.ChangeLabel.AutoSize = True
        Me.ChangeLabel.Location = New System.Drawing.Point(51, 79)
        Me.ChangeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ChangeLabel.Name = StringResources.GetCachedString(1276819582)
        Me.ChangeLabel.Size = New System.Drawing.Size(55, 13)
        Me.ChangeLabel.TabIndex = 15
        Me.ChangeLabel.Text = StringResources.GetCachedString(1276819533)
        Me.ChangeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ItemCodeLabel
        '
        Me.ItemCodeLabel.AutoSize = True
        Me.ItemCodeLabel.Location = New System.Drawing.Point(250, 101)
        Me.ItemCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemCodeLabel.Name = StringResources.GetCachedString(1276117295)
        Me.ItemCodeLabel.Size = New System.Drawing.Size(86, 13)
        Me.ItemCodeLabel.TabIndex = 19
        Me.ItemCodeLabel.Text = StringResources.GetCachedString(1276511578)
        Me.ItemCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ItemLinkLabel
        '
        Me.ItemLinkLabel.AutoSize = True
        Me.ItemLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ItemLinkLabel.Location = New System.Drawing.Point(14, 57)
        Me.ItemLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemLinkLabel.Name = StringResources.GetCachedString(1276452167)
        Me.ItemLinkLabel.Size = New System.Drawing.Size(92, 13)
        Me.ItemLinkLabel.TabIndex = 11
        Me.ItemLinkLabel.Text = StringResources.GetCachedString(1276510893)
        Me.ItemLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SetupLabel
        '
        Me.SetupLabel.AutoSize = True
        Me.SetupLabel.Location = New System.Drawing.Point(435, 14)
        Me.SetupLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SetupLabel.Name = StringResources.GetCachedString(1277027610)
        Me.SetupLabel.Size = New System.Drawing.Size(89, 13)
        Me.SetupLabel.TabIndex = 5
        Me.SetupLabel.Text = StringResources.GetCachedString(1277027692)
        Me.SetupLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(239, 13)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = StringResources.GetCachedString(1276510858)
        Me.TitleLabel.Size = New System.Drawing.Size(97, 13)
        Me.TitleLabel.TabIndex = 3
        Me.TitleLabel.Text = StringResources.GetCachedString(1276901527)
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ClearLinkLabel
        '
        Me.ClearLinkLabel.AutoSize = True
        Me.ClearLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ClearLinkLabel.Location = New System.Drawing.Point(67, 35)
        Me.ClearLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearLinkLabel.Name = StringResources.GetCachedString(1276823151)
        Me.ClearLinkLabel.Size = New System.Drawing.Size(39, 13)
        Me.ClearLinkLabel.TabIndex = 7
        Me.ClearLinkLabel.Text = StringResources.GetCachedString(1276829666)
        Me.ClearLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MainCodeLabel
        '
        Me.MainCodeLabel.AutoSize = True
        Me.MainCodeLabel.Location = New System.Drawing.Point(63, 13)
        Me.MainCodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.MainCodeLabel.Name = StringResources.GetCachedString(1276823463)
        Me.MainCodeLabel.Size = New System.Drawing.Size(44, 13)
        Me.MainCodeLabel.TabIndex = 0
        Me.MainCodeLabel.Text = StringResources.GetCachedString(1276823479)
        Me.MainCodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ContractForm
        '
        Me.ClientSize = New System.Drawing.Size(694, 452)
        Me.Controls.Add(Me.KindCombo)
        Me.Controls.Add(Me.RecurringCheck)
        Me.Controls.Add(Me.CategoryCombo)
        Me.Controls.Add(Me.FixedCheck)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.TotalBox)
        Me.Controls.Add(Me.ContractCodeBox)
        Me.Controls.Add(Me.ContractSearchButton)
        Me.Controls.Add(Me.ContractNameBox)
        Me.Controls.Add(Me.ClientCodeBox)
        Me.Controls.Add(Me.ClientSearchButton)
        Me.Controls.Add(Me.ClientNameBox)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.ContractSearchButton2)
        Me.Controls.Add(Me.MainCodeBox)
        Me.Controls.Add(Me.ButtonBar)
        Me.Controls.Add(Me.FromDatePicker)
        Me.Controls.Add(Me.ToDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.EndLabel)
        Me.Controls.Add(Me.ChangeLinkLabel)
        Me.Controls.Add(Me.ChangeLabel)
        Me.Controls.Add(Me.ItemCodeLabel)
        Me.Controls.Add(Me.ItemLinkLabel)
        Me.Controls.Add(Me.SetupLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.ClearLinkLabel)
        Me.Controls.Add(Me.MainCodeLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = StringResources.GetCachedString(1276510946)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276510971)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainTabs.ResumeLayout(False)
        Me.GeneralTab.ResumeLayout(False)
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailsTab.ResumeLayout(False)
        Me.ReferenceGroup.ResumeLayout(False)
        Me.ReferenceGroup.PerformLayout()
        Me.PartnersTab.ResumeLayout(False)
        Me.PartnerGroup.ResumeLayout(False)
        Me.PartnerGroup.PerformLayout()
        Me.HistoryTab.ResumeLayout(False)
        Me.HistoryTab.PerformLayout()
        Me.GridTab.ResumeLayout(False)
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonBar.ResumeLayout(False)
        Me.ButtonBar.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
