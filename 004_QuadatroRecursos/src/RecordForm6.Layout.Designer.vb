Partial Public NotInheritable Class RecordForm6
    Inherits System.Windows.Forms.Form

    Private _components As System.ComponentModel.IContainer
    Friend WithEvents HelpTooltip As System.Windows.Forms.ToolTip
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents ActiveCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents IdentificationGroup As System.Windows.Forms.GroupBox
    Friend WithEvents CodeTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NameSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DocumentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PhoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SearchTextBox As NORRARA.Visual.TextBox
    Friend WithEvents SearchKeyButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents AddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CityLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ZipTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmailTextBox As NORRARA.Visual.TextBox
    Friend WithEvents NotesTextBox As NORRARA.Visual.TextBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents DetailsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents MemoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ContactTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ItemsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ItemsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents ItemsCountLabel As System.Windows.Forms.Label
    Friend WithEvents GeneralTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ContactGroup As System.Windows.Forms.GroupBox
    Friend WithEvents NewsletterCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents ContactTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ContactSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ContactNameTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ContactEmailTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ContactLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ContactPhoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ContactNotesTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ContactLabel As System.Windows.Forms.Label
    Friend WithEvents HistoryLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents ReportLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents FinancialTabPage As System.Windows.Forms.TabPage
    Friend WithEvents HistoryGroup As System.Windows.Forms.GroupBox
    Friend WithEvents HistoryGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents HistoryLabel As System.Windows.Forms.Label
    Friend WithEvents DataTab As System.Windows.Forms.TabPage
    Friend WithEvents DataGroup As System.Windows.Forms.GroupBox
    Friend WithEvents BalanceLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents BalanceNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ExpiryDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents BalanceTextBox As NORRARA.Visual.TextBox
    Friend WithEvents LimitTextBox As NORRARA.Visual.TextBox
    Friend WithEvents StatementLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents LimitLabel As System.Windows.Forms.Label
    Friend WithEvents ExpiryLabel As System.Windows.Forms.Label
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents ToolbarGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents RemoveButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents DescriptionTextBox As NORRARA.Visual.TextBox
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents FirstLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DetailLabel1 As System.Windows.Forms.Label
    Friend WithEvents DetailLabel2 As System.Windows.Forms.Label
    Friend WithEvents DetailLabel3 As System.Windows.Forms.Label
    Friend WithEvents DetailLabel4 As System.Windows.Forms.Label
    Friend WithEvents SecondLink As NORRARA.Visual.LinkLabel
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents ThirdLink As NORRARA.Visual.LinkLabel
    Friend WithEvents StatusLabel As System.Windows.Forms.Label

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordForm6))
        Me.HelpTooltip = New System.Windows.Forms.ToolTip(Me._components)
        Me.ClearButton = New System.Windows.Forms.Button
        Me.ActiveCheckBox = New NORRARA.Visual.CheckBox
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.IdentificationGroup = New System.Windows.Forms.GroupBox
        Me.CodeTextBox2 = New System.Windows.Forms.TextBox
        Me.NameTextBox = New System.Windows.Forms.TextBox
        Me.NameSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.DocumentTextBox = New System.Windows.Forms.TextBox
        Me.PhoneTextBox = New System.Windows.Forms.TextBox
        Me.SearchTextBox = New NORRARA.Visual.TextBox
        Me.SearchKeyButton = New NORRARA.Visual.ButtonPesqRapida
        Me.AddressTextBox = New System.Windows.Forms.TextBox
        Me.CityLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.ZipTextBox = New System.Windows.Forms.TextBox
        Me.EmailTextBox = New NORRARA.Visual.TextBox
        Me.NotesTextBox = New NORRARA.Visual.TextBox
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.DetailsTabPage = New System.Windows.Forms.TabPage
        Me.MemoTextBox = New System.Windows.Forms.TextBox
        Me.ContactTabPage = New System.Windows.Forms.TabPage
        Me.ItemsGroup = New System.Windows.Forms.GroupBox
        Me.ItemsGrid = New NORRARA.Visual.FlexGrid
        Me.ItemsCountLabel = New System.Windows.Forms.Label
        Me.GeneralTabPage = New System.Windows.Forms.TabPage
        Me.ContactGroup = New System.Windows.Forms.GroupBox
        Me.NewsletterCheckBox = New NORRARA.Visual.CheckBox
        Me.ContactTextBox = New System.Windows.Forms.TextBox
        Me.ContactSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.ContactNameTextBox = New NORRARA.Visual.TextBox
        Me.ContactEmailTextBox = New NORRARA.Visual.TextBox
        Me.ContactLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.ContactPhoneTextBox = New System.Windows.Forms.TextBox
        Me.ContactNotesTextBox = New NORRARA.Visual.TextBox
        Me.ContactLabel = New System.Windows.Forms.Label
        Me.HistoryLinkLabel = New NORRARA.Visual.LinkLabel
        Me.ReportLinkLabel = New NORRARA.Visual.LinkLabel
        Me.FinancialTabPage = New System.Windows.Forms.TabPage
        Me.HistoryGroup = New System.Windows.Forms.GroupBox
        Me.HistoryGrid = New NORRARA.Visual.FlexGrid
        Me.HistoryLabel = New System.Windows.Forms.Label
        Me.DataTab = New System.Windows.Forms.TabPage
        Me.DataGroup = New System.Windows.Forms.GroupBox
        Me.BalanceLookupButton = New NORRARA.Visual.ButtonPesqRapida
        Me.BalanceNameTextBox = New System.Windows.Forms.TextBox
        Me.StatusComboBox = New System.Windows.Forms.ComboBox
        Me.ExpiryDatePicker = New System.Windows.Forms.DateTimePicker
        Me.BalanceTextBox = New NORRARA.Visual.TextBox
        Me.LimitTextBox = New NORRARA.Visual.TextBox
        Me.StatementLinkLabel = New NORRARA.Visual.LinkLabel
        Me.PeriodLabel = New System.Windows.Forms.Label
        Me.LimitLabel = New System.Windows.Forms.Label
        Me.ExpiryLabel = New System.Windows.Forms.Label
        Me.InfoLabel = New System.Windows.Forms.Label
        Me.ToolbarGroup = New System.Windows.Forms.GroupBox
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.SaveButton = New NORRARA.Visual.ButtonGravar
        Me.NewButton = New NORRARA.Visual.ButtonNovo
        Me.RemoveButton = New NORRARA.Visual.ButtonExcluir
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior
        Me.NextButton = New NORRARA.Visual.ButtonProximo
        Me.LastButton = New NORRARA.Visual.ButtonUltimo
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao
        Me.LockButton = New NORRARA.Visual.ButtonBloquear
        Me.StatusFlag = New NORRARA.Visual.InfoFlag
        Me.CodeTextBox = New NORRARA.Visual.TextBox
        Me.DescriptionTextBox = New NORRARA.Visual.TextBox
        Me.CaptionLabel = New System.Windows.Forms.Label
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.FirstLink = New NORRARA.Visual.LinkLabel
        Me.DetailLabel1 = New System.Windows.Forms.Label
        Me.DetailLabel2 = New System.Windows.Forms.Label
        Me.DetailLabel3 = New System.Windows.Forms.Label
        Me.DetailLabel4 = New System.Windows.Forms.Label
        Me.SecondLink = New NORRARA.Visual.LinkLabel
        Me.NoteLabel = New System.Windows.Forms.Label
        Me.ThirdLink = New NORRARA.Visual.LinkLabel
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.TabControl.SuspendLayout()
        Me.DetailsTabPage.SuspendLayout()
        Me.ContactTabPage.SuspendLayout()
        Me.ItemsGroup.SuspendLayout()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GeneralTabPage.SuspendLayout()
        Me.ContactGroup.SuspendLayout()
        Me.FinancialTabPage.SuspendLayout()
        Me.HistoryGroup.SuspendLayout()
        CType(Me.HistoryGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataTab.SuspendLayout()
        Me.DataGroup.SuspendLayout()
        Me.ToolbarGroup.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ClearButton
        '
        Me.ClearButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClearButton.Location = New System.Drawing.Point(552, 3)
        Me.ClearButton.Name = StringResources.GetCachedString(1277099101)
        Me.ClearButton.Size = New System.Drawing.Size(24, 24)
        Me.ClearButton.TabIndex = 61
        Me.ClearButton.TabStop = False
        Me.HelpTooltip.SetToolTip(Me.ClearButton, StringResources.GetCachedString(1277099074))
        '
        'ActiveCheckBox
        '
        Me.ActiveCheckBox.AutoSize = True
        Me.ActiveCheckBox.Location = New System.Drawing.Point(439, 156)
        Me.ActiveCheckBox.Name = StringResources.GetCachedString(1276512146)
        Me.ActiveCheckBox.Size = New System.Drawing.Size(143, 17)
        Me.ActiveCheckBox.TabIndex = 27
        Me.ActiveCheckBox.Text = StringResources.GetCachedString(1276520380)
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(257, 55)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1276528712)
        Me.QuickSearchButton.TabIndex = 10
        Me.QuickSearchButton.TabStop = False
        '
        'IdentificationGroup
        '
        Me.IdentificationGroup.Location = New System.Drawing.Point(-42, 73)
        Me.IdentificationGroup.Margin = New System.Windows.Forms.Padding(0)
        Me.IdentificationGroup.Name = StringResources.GetCachedString(1276942303)
        Me.IdentificationGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.IdentificationGroup.Size = New System.Drawing.Size(700, 10)
        Me.IdentificationGroup.TabIndex = 66
        Me.IdentificationGroup.TabStop = False
        '
        'CodeTextBox2
        '
        Me.CodeTextBox2.Location = New System.Drawing.Point(114, 131)
        Me.CodeTextBox2.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeTextBox2.MaxLength = 80
        Me.CodeTextBox2.Name = StringResources.GetCachedString(1276819506)
        Me.CodeTextBox2.Size = New System.Drawing.Size(492, 20)
        Me.CodeTextBox2.TabIndex = 22
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(220, 109)
        Me.NameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameTextBox.MaxLength = 0
        Me.NameTextBox.Name = StringResources.GetCachedString(1276505219)
        Me.NameTextBox.ReadOnly = True
        Me.NameTextBox.Size = New System.Drawing.Size(386, 20)
        Me.NameTextBox.TabIndex = 20
        Me.NameTextBox.TabStop = False
        '
        'NameSearchButton
        '
        Me.NameSearchButton.Location = New System.Drawing.Point(197, 108)
        Me.NameSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.NameSearchButton.Name = StringResources.GetCachedString(1276505256)
        Me.NameSearchButton.TabIndex = 19
        Me.NameSearchButton.TabStop = False
        '
        'DocumentTextBox
        '
        Me.DocumentTextBox.Location = New System.Drawing.Point(114, 153)
        Me.DocumentTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DocumentTextBox.MaxLength = 0
        Me.DocumentTextBox.Name = StringResources.GetCachedString(1276520434)
        Me.DocumentTextBox.ReadOnly = True
        Me.DocumentTextBox.Size = New System.Drawing.Size(148, 20)
        Me.DocumentTextBox.TabIndex = 24
        Me.DocumentTextBox.TabStop = False
        '
        'PhoneTextBox
        '
        Me.PhoneTextBox.Location = New System.Drawing.Point(351, 153)
        Me.PhoneTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PhoneTextBox.MaxLength = 10
        Me.PhoneTextBox.Name = StringResources.GetCachedString(1276520345)
        Me.PhoneTextBox.ReadOnly = True
        Me.PhoneTextBox.Size = New System.Drawing.Size(82, 20)
        Me.PhoneTextBox.TabIndex = 26
        Me.PhoneTextBox.TabStop = False
        Me.PhoneTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SearchTextBox
        '
        Me.SearchTextBox.CaracterEspecialPermitir = String.Empty
        Me.SearchTextBox.Location = New System.Drawing.Point(114, 34)
        Me.SearchTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SearchTextBox.MaxLength = 10
        Me.SearchTextBox.Name = StringResources.GetCachedString(1276819789)
        Me.SearchTextBox.Size = New System.Drawing.Size(82, 20)
        Me.SearchTextBox.TabIndex = 5
        Me.SearchTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'SearchKeyButton
        '
        Me.SearchKeyButton.Location = New System.Drawing.Point(197, 33)
        Me.SearchKeyButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchKeyButton.Name = StringResources.GetCachedString(1277092310)
        Me.SearchKeyButton.TabIndex = 6
        Me.SearchKeyButton.TabStop = False
        '
        'AddressTextBox
        '
        Me.AddressTextBox.Location = New System.Drawing.Point(220, 34)
        Me.AddressTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.AddressTextBox.MaxLength = 0
        Me.AddressTextBox.Name = StringResources.GetCachedString(1276823226)
        Me.AddressTextBox.ReadOnly = True
        Me.AddressTextBox.Size = New System.Drawing.Size(386, 20)
        Me.AddressTextBox.TabIndex = 7
        Me.AddressTextBox.TabStop = False
        '
        'CityLookupButton
        '
        Me.CityLookupButton.Location = New System.Drawing.Point(155, 11)
        Me.CityLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CityLookupButton.Name = StringResources.GetCachedString(1277094742)
        Me.CityLookupButton.TabIndex = 2
        Me.CityLookupButton.TabStop = False
        '
        'ZipTextBox
        '
        Me.ZipTextBox.Location = New System.Drawing.Point(178, 12)
        Me.ZipTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ZipTextBox.MaxLength = 0
        Me.ZipTextBox.Name = StringResources.GetCachedString(1277094058)
        Me.ZipTextBox.ReadOnly = True
        Me.ZipTextBox.Size = New System.Drawing.Size(428, 20)
        Me.ZipTextBox.TabIndex = 3
        Me.ZipTextBox.TabStop = False
        '
        'EmailTextBox
        '
        Me.EmailTextBox.CaracterEspecialPermitir = String.Empty
        Me.EmailTextBox.Location = New System.Drawing.Point(114, 87)
        Me.EmailTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.EmailTextBox.MaxLength = 10
        Me.EmailTextBox.Name = StringResources.GetCachedString(1276824258)
        Me.EmailTextBox.Size = New System.Drawing.Size(82, 20)
        Me.EmailTextBox.TabIndex = 12
        Me.EmailTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'NotesTextBox
        '
        Me.NotesTextBox.CaracterEspecialPermitir = String.Empty
        Me.NotesTextBox.Location = New System.Drawing.Point(114, 12)
        Me.NotesTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NotesTextBox.MaxLength = 3
        Me.NotesTextBox.Name = StringResources.GetCachedString(1277094073)
        Me.NotesTextBox.Size = New System.Drawing.Size(40, 20)
        Me.NotesTextBox.TabIndex = 1
        Me.NotesTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(524, 87)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276823288)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 16
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(351, 87)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276518474)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 14
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.DetailsTabPage)
        Me.TabControl.Controls.Add(Me.ContactTabPage)
        Me.TabControl.Controls.Add(Me.GeneralTabPage)
        Me.TabControl.Controls.Add(Me.FinancialTabPage)
        Me.TabControl.Controls.Add(Me.DataTab)
        Me.TabControl.ItemSize = New System.Drawing.Size(42, 18)
        Me.TabControl.Location = New System.Drawing.Point(6, 190)
        Me.TabControl.Name = StringResources.GetCachedString(1276515569)
        Me.TabControl.SelectedIndex = 4
        Me.TabControl.Size = New System.Drawing.Size(604, 219)
        Me.TabControl.TabIndex = 29
        '
        'DetailsTabPage
        '
        Me.DetailsTabPage.Controls.Add(Me.ClearButton)
        Me.DetailsTabPage.Controls.Add(Me.MemoTextBox)
        Me.DetailsTabPage.Location = New System.Drawing.Point(4, 22)
        Me.DetailsTabPage.Name = StringResources.GetCachedString(1276515520)
        Me.DetailsTabPage.Size = New System.Drawing.Size(596, 193)
        Me.DetailsTabPage.TabIndex = 0
        Me.DetailsTabPage.Text = StringResources.GetCachedString(1276672639)
        '
        'MemoTextBox
        '
        Me.MemoTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MemoTextBox.Location = New System.Drawing.Point(0, 0)
        Me.MemoTextBox.MaxLength = 0
        Me.MemoTextBox.Multiline = True
        Me.MemoTextBox.Name = StringResources.GetCachedString(1276820269)
        Me.MemoTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MemoTextBox.Size = New System.Drawing.Size(596, 193)
        Me.MemoTextBox.TabIndex = 0
        '
        'ContactTabPage
        '
        Me.ContactTabPage.Controls.Add(Me.ItemsGroup)
        Me.ContactTabPage.Location = New System.Drawing.Point(4, 22)
        Me.ContactTabPage.Name = StringResources.GetCachedString(1276515545)
        Me.ContactTabPage.Size = New System.Drawing.Size(596, 193)
        Me.ContactTabPage.TabIndex = 1
        Me.ContactTabPage.Text = StringResources.GetCachedString(1276520412)
        '
        'ItemsGroup
        '
        Me.ItemsGroup.Controls.Add(Me.ItemsGrid)
        Me.ItemsGroup.Controls.Add(Me.ItemsCountLabel)
        Me.ItemsGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemsGroup.Location = New System.Drawing.Point(0, 0)
        Me.ItemsGroup.Name = StringResources.GetCachedString(1276529062)
        Me.ItemsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ItemsGroup.Size = New System.Drawing.Size(596, 193)
        Me.ItemsGroup.TabIndex = 0
        Me.ItemsGroup.TabStop = False
        '
        'ItemsGrid
        '
        Me.ItemsGrid.AllowMoveRows = False
        Me.ItemsGrid.Location = New System.Drawing.Point(6, 30)
        Me.ItemsGrid.Name = StringResources.GetCachedString(1276520240)
        Me.ItemsGrid.ShowLineNumbers = True
        Me.ItemsGrid.Size = New System.Drawing.Size(585, 159)
        Me.ItemsGrid.TabIndex = 1
        '
        'ItemsCountLabel
        '
        Me.ItemsCountLabel.AutoSize = True
        Me.ItemsCountLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ItemsCountLabel.Location = New System.Drawing.Point(6, 12)
        Me.ItemsCountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ItemsCountLabel.Name = StringResources.GetCachedString(1276520194)
        Me.ItemsCountLabel.Size = New System.Drawing.Size(173, 13)
        Me.ItemsCountLabel.TabIndex = 0
        Me.ItemsCountLabel.Text = StringResources.GetCachedString(1276520211)
        '
        'GeneralTabPage
        '
        Me.GeneralTabPage.Controls.Add(Me.ContactGroup)
        Me.GeneralTabPage.Location = New System.Drawing.Point(4, 22)
        Me.GeneralTabPage.Name = StringResources.GetCachedString(1276520313)
        Me.GeneralTabPage.Size = New System.Drawing.Size(596, 193)
        Me.GeneralTabPage.TabIndex = 2
        Me.GeneralTabPage.Text = StringResources.GetCachedString(1276945803)
        '
        'ContactGroup
        '
        Me.ContactGroup.Controls.Add(Me.NewsletterCheckBox)
        Me.ContactGroup.Controls.Add(Me.ContactTextBox)
        Me.ContactGroup.Controls.Add(Me.ContactSearchButton)
        Me.ContactGroup.Controls.Add(Me.ContactNameTextBox)
        Me.ContactGroup.Controls.Add(Me.ContactEmailTextBox)
        Me.ContactGroup.Controls.Add(Me.ContactLookupButton)
        Me.ContactGroup.Controls.Add(Me.ContactPhoneTextBox)
        Me.ContactGroup.Controls.Add(Me.ContactNotesTextBox)
        Me.ContactGroup.Controls.Add(Me.ContactLabel)
        Me.ContactGroup.Controls.Add(Me.HistoryLinkLabel)
        Me.ContactGroup.Controls.Add(Me.ReportLinkLabel)
        Me.ContactGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContactGroup.Location = New System.Drawing.Point(0, 0)
        Me.ContactGroup.Margin = New System.Windows.Forms.Padding(1)
        Me.ContactGroup.Name = StringResources.GetCachedString(1276520278)
        Me.ContactGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ContactGroup.Size = New System.Drawing.Size(596, 193)
        Me.ContactGroup.TabIndex = 0
        Me.ContactGroup.TabStop = False
        '
        'NewsletterCheckBox
        '
        Me.NewsletterCheckBox.AutoSize = True
        Me.NewsletterCheckBox.Location = New System.Drawing.Point(108, 84)
        Me.NewsletterCheckBox.Name = StringResources.GetCachedString(1276529075)
        Me.NewsletterCheckBox.Size = New System.Drawing.Size(255, 17)
        Me.NewsletterCheckBox.TabIndex = 0
        Me.NewsletterCheckBox.Text = StringResources.GetCachedString(1276529031)
        '
        'ContactTextBox
        '
        Me.ContactTextBox.Location = New System.Drawing.Point(213, 15)
        Me.ContactTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ContactTextBox.MaxLength = 0
        Me.ContactTextBox.Name = StringResources.GetCachedString(1276821552)
        Me.ContactTextBox.ReadOnly = True
        Me.ContactTextBox.Size = New System.Drawing.Size(377, 20)
        Me.ContactTextBox.TabIndex = 4
        Me.ContactTextBox.TabStop = False
        '
        'ContactSearchButton
        '
        Me.ContactSearchButton.Location = New System.Drawing.Point(191, 14)
        Me.ContactSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ContactSearchButton.Name = StringResources.GetCachedString(1276821509)
        Me.ContactSearchButton.TabIndex = 3
        Me.ContactSearchButton.TabStop = False
        '
        'ContactNameTextBox
        '
        Me.ContactNameTextBox.CaracterEspecialPermitir = String.Empty
        Me.ContactNameTextBox.Location = New System.Drawing.Point(108, 15)
        Me.ContactNameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ContactNameTextBox.MaxLength = 10
        Me.ContactNameTextBox.Name = StringResources.GetCachedString(1276821535)
        Me.ContactNameTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ContactNameTextBox.TabIndex = 1
        Me.ContactNameTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ContactEmailTextBox
        '
        Me.ContactEmailTextBox.CaracterEspecialPermitir = String.Empty
        Me.ContactEmailTextBox.Location = New System.Drawing.Point(108, 37)
        Me.ContactEmailTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ContactEmailTextBox.MaxLength = 10
        Me.ContactEmailTextBox.Name = StringResources.GetCachedString(1276501496)
        Me.ContactEmailTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ContactEmailTextBox.TabIndex = 6
        Me.ContactEmailTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ContactLookupButton
        '
        Me.ContactLookupButton.Location = New System.Drawing.Point(191, 36)
        Me.ContactLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ContactLookupButton.Name = StringResources.GetCachedString(1276498875)
        Me.ContactLookupButton.TabIndex = 7
        Me.ContactLookupButton.TabStop = False
        '
        'ContactPhoneTextBox
        '
        Me.ContactPhoneTextBox.Location = New System.Drawing.Point(213, 37)
        Me.ContactPhoneTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ContactPhoneTextBox.MaxLength = 0
        Me.ContactPhoneTextBox.Name = StringResources.GetCachedString(1276501451)
        Me.ContactPhoneTextBox.ReadOnly = True
        Me.ContactPhoneTextBox.Size = New System.Drawing.Size(377, 20)
        Me.ContactPhoneTextBox.TabIndex = 8
        Me.ContactPhoneTextBox.TabStop = False
        '
        'ContactNotesTextBox
        '
        Me.ContactNotesTextBox.CaracterEspecialPermitir = String.Empty
        Me.ContactNotesTextBox.Location = New System.Drawing.Point(108, 59)
        Me.ContactNotesTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ContactNotesTextBox.MaxLength = 10
        Me.ContactNotesTextBox.Name = StringResources.GetCachedString(1276500014)
        Me.ContactNotesTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ContactNotesTextBox.TabIndex = 10
        Me.ContactNotesTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ContactLabel
        '
        Me.ContactLabel.AutoSize = True
        Me.ContactLabel.Location = New System.Drawing.Point(13, 62)
        Me.ContactLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ContactLabel.Name = StringResources.GetCachedString(1276133806)
        Me.ContactLabel.Size = New System.Drawing.Size(95, 13)
        Me.ContactLabel.TabIndex = 9
        Me.ContactLabel.Text = StringResources.GetCachedString(1276519097)
        Me.ContactLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HistoryLinkLabel
        '
        Me.HistoryLinkLabel.AutoSize = True
        Me.HistoryLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HistoryLinkLabel.Location = New System.Drawing.Point(61, 18)
        Me.HistoryLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HistoryLinkLabel.Name = StringResources.GetCachedString(1276821887)
        Me.HistoryLinkLabel.Size = New System.Drawing.Size(46, 13)
        Me.HistoryLinkLabel.TabIndex = 0
        Me.HistoryLinkLabel.Text = StringResources.GetCachedString(1277154326)
        Me.HistoryLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportLinkLabel
        '
        Me.ReportLinkLabel.AutoSize = True
        Me.ReportLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ReportLinkLabel.Location = New System.Drawing.Point(63, 40)
        Me.ReportLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportLinkLabel.Name = StringResources.GetCachedString(1276502712)
        Me.ReportLinkLabel.Size = New System.Drawing.Size(44, 13)
        Me.ReportLinkLabel.TabIndex = 5
        Me.ReportLinkLabel.Text = StringResources.GetCachedString(1276508664)
        Me.ReportLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FinancialTabPage
        '
        Me.FinancialTabPage.Controls.Add(Me.HistoryGroup)
        Me.FinancialTabPage.Location = New System.Drawing.Point(4, 22)
        Me.FinancialTabPage.Name = StringResources.GetCachedString(1276519033)
        Me.FinancialTabPage.Size = New System.Drawing.Size(596, 193)
        Me.FinancialTabPage.TabIndex = 3
        Me.FinancialTabPage.Text = StringResources.GetCachedString(1276505348)
        '
        'HistoryGroup
        '
        Me.HistoryGroup.Controls.Add(Me.HistoryGrid)
        Me.HistoryGroup.Controls.Add(Me.HistoryLabel)
        Me.HistoryGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HistoryGroup.Location = New System.Drawing.Point(0, 0)
        Me.HistoryGroup.Name = StringResources.GetCachedString(1276529149)
        Me.HistoryGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.HistoryGroup.Size = New System.Drawing.Size(596, 193)
        Me.HistoryGroup.TabIndex = 0
        Me.HistoryGroup.TabStop = False
        '
        'HistoryGrid
        '
        Me.HistoryGrid.AllowMoveRows = False
        Me.HistoryGrid.Location = New System.Drawing.Point(6, 30)
        Me.HistoryGrid.Name = StringResources.GetCachedString(1276518998)
        Me.HistoryGrid.ShowLineNumbers = True
        Me.HistoryGrid.Size = New System.Drawing.Size(585, 159)
        Me.HistoryGrid.TabIndex = 1
        '
        'HistoryLabel
        '
        Me.HistoryLabel.AutoSize = True
        Me.HistoryLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.HistoryLabel.Location = New System.Drawing.Point(6, 12)
        Me.HistoryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HistoryLabel.Name = StringResources.GetCachedString(1276823838)
        Me.HistoryLabel.Size = New System.Drawing.Size(127, 13)
        Me.HistoryLabel.TabIndex = 0
        Me.HistoryLabel.Text = StringResources.GetCachedString(1276519358)
        '
        'DataTab
        '
        Me.DataTab.Controls.Add(Me.DataGroup)
        Me.DataTab.Location = New System.Drawing.Point(4, 22)
        Me.DataTab.Name = StringResources.GetCachedString(1276519320)
        Me.DataTab.Size = New System.Drawing.Size(596, 193)
        Me.DataTab.TabIndex = 4
        Me.DataTab.Text = StringResources.GetCachedString(1277162109)
        '
        'DataGroup
        '
        Me.DataGroup.Controls.Add(Me.BalanceLookupButton)
        Me.DataGroup.Controls.Add(Me.BalanceNameTextBox)
        Me.DataGroup.Controls.Add(Me.StatusComboBox)
        Me.DataGroup.Controls.Add(Me.ExpiryDatePicker)
        Me.DataGroup.Controls.Add(Me.BalanceTextBox)
        Me.DataGroup.Controls.Add(Me.LimitTextBox)
        Me.DataGroup.Controls.Add(Me.StatementLinkLabel)
        Me.DataGroup.Controls.Add(Me.PeriodLabel)
        Me.DataGroup.Controls.Add(Me.LimitLabel)
        Me.DataGroup.Controls.Add(Me.ExpiryLabel)
        Me.DataGroup.Controls.Add(Me.InfoLabel)
        Me.DataGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGroup.Location = New System.Drawing.Point(0, 0)
        Me.DataGroup.Name = StringResources.GetCachedString(1276529105)
        Me.DataGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.DataGroup.Size = New System.Drawing.Size(596, 193)
        Me.DataGroup.TabIndex = 0
        Me.DataGroup.TabStop = False
        '
        'BalanceLookupButton
        '
        Me.BalanceLookupButton.Location = New System.Drawing.Point(260, 71)
        Me.BalanceLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.BalanceLookupButton.Name = StringResources.GetCachedString(1277031119)
        Me.BalanceLookupButton.TabIndex = 3
        Me.BalanceLookupButton.TabStop = False
        '
        'BalanceNameTextBox
        '
        Me.BalanceNameTextBox.Location = New System.Drawing.Point(282, 72)
        Me.BalanceNameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.BalanceNameTextBox.MaxLength = 0
        Me.BalanceNameTextBox.Name = StringResources.GetCachedString(1277031163)
        Me.BalanceNameTextBox.ReadOnly = True
        Me.BalanceNameTextBox.Size = New System.Drawing.Size(304, 20)
        Me.BalanceNameTextBox.TabIndex = 4
        Me.BalanceNameTextBox.TabStop = False
        '
        'StatusComboBox
        '
        Me.StatusComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusComboBox.Location = New System.Drawing.Point(177, 116)
        Me.StatusComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.StatusComboBox.Name = StringResources.GetCachedString(1276528932)
        Me.StatusComboBox.Size = New System.Drawing.Size(163, 21)
        Me.StatusComboBox.TabIndex = 8
        Me.StatusComboBox.Visible = False
        '
        'ExpiryDatePicker
        '
        Me.ExpiryDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.ExpiryDatePicker.Location = New System.Drawing.Point(477, 116)
        Me.ExpiryDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.ExpiryDatePicker.Name = StringResources.GetCachedString(1276528898)
        Me.ExpiryDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.ExpiryDatePicker.TabIndex = 10
        Me.ExpiryDatePicker.Visible = False
        '
        'BalanceTextBox
        '
        Me.BalanceTextBox.CaracterEspecialPermitir = String.Empty
        Me.BalanceTextBox.Location = New System.Drawing.Point(177, 72)
        Me.BalanceTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.BalanceTextBox.MaxLength = 10
        Me.BalanceTextBox.Name = StringResources.GetCachedString(1277030970)
        Me.BalanceTextBox.Size = New System.Drawing.Size(82, 20)
        Me.BalanceTextBox.TabIndex = 2
        Me.BalanceTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'LimitTextBox
        '
        Me.LimitTextBox.CaracterEspecialPermitir = String.Empty
        Me.LimitTextBox.Location = New System.Drawing.Point(177, 94)
        Me.LimitTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.LimitTextBox.MaxLength = 10
        Me.LimitTextBox.Name = StringResources.GetCachedString(1276519240)
        Me.LimitTextBox.Size = New System.Drawing.Size(82, 20)
        Me.LimitTextBox.TabIndex = 6
        Me.LimitTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'StatementLinkLabel
        '
        Me.StatementLinkLabel.AutoSize = True
        Me.StatementLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.StatementLinkLabel.Location = New System.Drawing.Point(89, 75)
        Me.StatementLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatementLinkLabel.Name = StringResources.GetCachedString(1277030987)
        Me.StatementLinkLabel.Size = New System.Drawing.Size(83, 13)
        Me.StatementLinkLabel.TabIndex = 1
        Me.StatementLinkLabel.Text = StringResources.GetCachedString(1277100790)
        Me.StatementLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodLabel
        '
        Me.PeriodLabel.AutoSize = True
        Me.PeriodLabel.Location = New System.Drawing.Point(387, 119)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = StringResources.GetCachedString(1276528920)
        Me.PeriodLabel.Size = New System.Drawing.Size(87, 13)
        Me.PeriodLabel.TabIndex = 9
        Me.PeriodLabel.Text = StringResources.GetCachedString(1276518307)
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.PeriodLabel.Visible = False
        '
        'LimitLabel
        '
        Me.LimitLabel.AutoSize = True
        Me.LimitLabel.Location = New System.Drawing.Point(27, 97)
        Me.LimitLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.LimitLabel.Name = StringResources.GetCachedString(1276529014)
        Me.LimitLabel.Size = New System.Drawing.Size(149, 13)
        Me.LimitLabel.TabIndex = 5
        Me.LimitLabel.Text = StringResources.GetCachedString(1276528969)
        Me.LimitLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LimitLabel.Visible = False
        '
        'ExpiryLabel
        '
        Me.ExpiryLabel.AutoSize = True
        Me.ExpiryLabel.Location = New System.Drawing.Point(59, 119)
        Me.ExpiryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ExpiryLabel.Name = StringResources.GetCachedString(1276518627)
        Me.ExpiryLabel.Size = New System.Drawing.Size(112, 13)
        Me.ExpiryLabel.TabIndex = 7
        Me.ExpiryLabel.Text = StringResources.GetCachedString(1276532396)
        Me.ExpiryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ExpiryLabel.Visible = False
        '
        'InfoLabel
        '
        Me.InfoLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.InfoLabel.Location = New System.Drawing.Point(93, 14)
        Me.InfoLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.InfoLabel.Name = StringResources.GetCachedString(1276532363)
        Me.InfoLabel.Size = New System.Drawing.Size(493, 45)
        Me.InfoLabel.TabIndex = 0
        Me.InfoLabel.Text = resources.GetString(StringResources.GetCachedString(1276532381))
        '
        'ToolbarGroup
        '
        Me.ToolbarGroup.Controls.Add(Me.DeleteButton)
        Me.ToolbarGroup.Controls.Add(Me.CloseButton)
        Me.ToolbarGroup.Controls.Add(Me.SaveButton)
        Me.ToolbarGroup.Controls.Add(Me.NewButton)
        Me.ToolbarGroup.Controls.Add(Me.RemoveButton)
        Me.ToolbarGroup.Controls.Add(Me.FirstButton)
        Me.ToolbarGroup.Controls.Add(Me.PreviousButton)
        Me.ToolbarGroup.Controls.Add(Me.NextButton)
        Me.ToolbarGroup.Controls.Add(Me.LastButton)
        Me.ToolbarGroup.Controls.Add(Me.PrintButton)
        Me.ToolbarGroup.Controls.Add(Me.PrintPreviewButton)
        Me.ToolbarGroup.Controls.Add(Me.LockButton)
        Me.ToolbarGroup.Controls.Add(Me.StatusFlag)
        Me.ToolbarGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolbarGroup.Location = New System.Drawing.Point(0, 415)
        Me.ToolbarGroup.Name = StringResources.GetCachedString(1276820286)
        Me.ToolbarGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolbarGroup.Size = New System.Drawing.Size(616, 42)
        Me.ToolbarGroup.TabIndex = 30
        Me.ToolbarGroup.TabStop = False
        '
        'DeleteButton
        '
        Me.DeleteButton.AutoSize = True
        Me.DeleteButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.DeleteButton.Location = New System.Drawing.Point(228, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276942837)
        Me.DeleteButton.Size = New System.Drawing.Size(62, 24)
        Me.DeleteButton.TabIndex = 7
        Me.DeleteButton.TabStop = False
        Me.DeleteButton.Text = StringResources.GetCachedString(1276942788)
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(550, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 11
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(424, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 9
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(361, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 8
        '
        'RemoveButton
        '
        Me.RemoveButton.Location = New System.Drawing.Point(487, 12)
        Me.RemoveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.RemoveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.RemoveButton.Name = StringResources.GetCachedString(1276820348)
        Me.RemoveButton.TabIndex = 10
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
        Me.StatusFlag.TabIndex = 52
        Me.StatusFlag.TabStop = False
        '
        'CodeTextBox
        '
        Me.CodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.CodeTextBox.Location = New System.Drawing.Point(114, 109)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = StringResources.GetCachedString(1276505464)
        Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBox.TabIndex = 18
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.CaracterEspecialPermitir = String.Empty
        Me.DescriptionTextBox.Location = New System.Drawing.Point(114, 56)
        Me.DescriptionTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionTextBox.MaxLength = 20
        Me.DescriptionTextBox.Name = StringResources.GetCachedString(1276823272)
        Me.DescriptionTextBox.Size = New System.Drawing.Size(142, 20)
        Me.DescriptionTextBox.TabIndex = 9
        Me.DescriptionTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'CaptionLabel
        '
        Me.CaptionLabel.AutoSize = True
        Me.CaptionLabel.Location = New System.Drawing.Point(66, 56)
        Me.CaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionLabel.Name = StringResources.GetCachedString(1276823463)
        Me.CaptionLabel.Size = New System.Drawing.Size(44, 13)
        Me.CaptionLabel.TabIndex = 8
        Me.CaptionLabel.Text = StringResources.GetCachedString(1276823479)
        Me.CaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(56, 134)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TitleLabel.Name = StringResources.GetCachedString(1276819582)
        Me.TitleLabel.Size = New System.Drawing.Size(55, 13)
        Me.TitleLabel.TabIndex = 21
        Me.TitleLabel.Text = StringResources.GetCachedString(1276819533)
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FirstLink
        '
        Me.FirstLink.AutoSize = True
        Me.FirstLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FirstLink.Location = New System.Drawing.Point(31, 112)
        Me.FirstLink.Margin = New System.Windows.Forms.Padding(0)
        Me.FirstLink.Name = StringResources.GetCachedString(1276504708)
        Me.FirstLink.Size = New System.Drawing.Size(80, 13)
        Me.FirstLink.TabIndex = 17
        Me.FirstLink.Text = StringResources.GetCachedString(1276504730)
        Me.FirstLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DetailLabel1
        '
        Me.DetailLabel1.AutoSize = True
        Me.DetailLabel1.Location = New System.Drawing.Point(62, 156)
        Me.DetailLabel1.Margin = New System.Windows.Forms.Padding(0)
        Me.DetailLabel1.Name = StringResources.GetCachedString(1276821790)
        Me.DetailLabel1.Size = New System.Drawing.Size(49, 13)
        Me.DetailLabel1.TabIndex = 23
        Me.DetailLabel1.Text = StringResources.GetCachedString(1276821868)
        Me.DetailLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DetailLabel2
        '
        Me.DetailLabel2.AutoSize = True
        Me.DetailLabel2.Location = New System.Drawing.Point(270, 157)
        Me.DetailLabel2.Margin = New System.Windows.Forms.Padding(0)
        Me.DetailLabel2.Name = StringResources.GetCachedString(1276518491)
        Me.DetailLabel2.Size = New System.Drawing.Size(80, 13)
        Me.DetailLabel2.TabIndex = 25
        Me.DetailLabel2.Text = StringResources.GetCachedString(1276518828)
        Me.DetailLabel2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DetailLabel3
        '
        Me.DetailLabel3.AutoSize = True
        Me.DetailLabel3.Location = New System.Drawing.Point(436, 90)
        Me.DetailLabel3.Margin = New System.Windows.Forms.Padding(0)
        Me.DetailLabel3.Name = StringResources.GetCachedString(1276823165)
        Me.DetailLabel3.Size = New System.Drawing.Size(87, 13)
        Me.DetailLabel3.TabIndex = 15
        Me.DetailLabel3.Text = StringResources.GetCachedString(1276823117)
        Me.DetailLabel3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DetailLabel4
        '
        Me.DetailLabel4.AutoSize = True
        Me.DetailLabel4.Location = New System.Drawing.Point(261, 90)
        Me.DetailLabel4.Margin = New System.Windows.Forms.Padding(0)
        Me.DetailLabel4.Name = StringResources.GetCachedString(1276518790)
        Me.DetailLabel4.Size = New System.Drawing.Size(89, 13)
        Me.DetailLabel4.TabIndex = 13
        Me.DetailLabel4.Text = StringResources.GetCachedString(1276518807)
        Me.DetailLabel4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecondLink
        '
        Me.SecondLink.AutoSize = True
        Me.SecondLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SecondLink.Location = New System.Drawing.Point(73, 37)
        Me.SecondLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondLink.Name = StringResources.GetCachedString(1276518851)
        Me.SecondLink.Size = New System.Drawing.Size(38, 13)
        Me.SecondLink.TabIndex = 4
        Me.SecondLink.Text = StringResources.GetCachedString(1276884133)
        Me.SecondLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NoteLabel
        '
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.Location = New System.Drawing.Point(34, 90)
        Me.NoteLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NoteLabel.Name = StringResources.GetCachedString(1276824179)
        Me.NoteLabel.Size = New System.Drawing.Size(77, 13)
        Me.NoteLabel.TabIndex = 11
        Me.NoteLabel.Text = StringResources.GetCachedString(1276518889)
        Me.NoteLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ThirdLink
        '
        Me.ThirdLink.AutoSize = True
        Me.ThirdLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ThirdLink.Location = New System.Drawing.Point(80, 15)
        Me.ThirdLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ThirdLink.Name = StringResources.GetCachedString(1277094142)
        Me.ThirdLink.Size = New System.Drawing.Size(31, 13)
        Me.ThirdLink.TabIndex = 0
        Me.ThirdLink.Text = StringResources.GetCachedString(1276916672)
        Me.ThirdLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(114, 174)
        Me.StatusLabel.Name = StringResources.GetCachedString(1276958140)
        Me.StatusLabel.Size = New System.Drawing.Size(16, 13)
        Me.StatusLabel.TabIndex = 28
        Me.StatusLabel.Text = StringResources.GetCachedString(1276822033)
        '
        'RecordForm6
        '
        Me.ClientSize = New System.Drawing.Size(616, 457)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.ActiveCheckBox)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.CodeTextBox2)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.NameSearchButton)
        Me.Controls.Add(Me.DocumentTextBox)
        Me.Controls.Add(Me.PhoneTextBox)
        Me.Controls.Add(Me.SearchTextBox)
        Me.Controls.Add(Me.SearchKeyButton)
        Me.Controls.Add(Me.AddressTextBox)
        Me.Controls.Add(Me.CityLookupButton)
        Me.Controls.Add(Me.ZipTextBox)
        Me.Controls.Add(Me.EmailTextBox)
        Me.Controls.Add(Me.NotesTextBox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ToolbarGroup)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.CaptionLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.FirstLink)
        Me.Controls.Add(Me.DetailLabel1)
        Me.Controls.Add(Me.DetailLabel2)
        Me.Controls.Add(Me.DetailLabel3)
        Me.Controls.Add(Me.DetailLabel4)
        Me.Controls.Add(Me.SecondLink)
        Me.Controls.Add(Me.NoteLabel)
        Me.Controls.Add(Me.ThirdLink)
        Me.Controls.Add(Me.IdentificationGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1276532472)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276532436)
        Me.TabControl.ResumeLayout(False)
        Me.DetailsTabPage.ResumeLayout(False)
        Me.DetailsTabPage.PerformLayout()
        Me.ContactTabPage.ResumeLayout(False)
        Me.ItemsGroup.ResumeLayout(False)
        Me.ItemsGroup.PerformLayout()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GeneralTabPage.ResumeLayout(False)
        Me.ContactGroup.ResumeLayout(False)
        Me.ContactGroup.PerformLayout()
        Me.FinancialTabPage.ResumeLayout(False)
        Me.HistoryGroup.ResumeLayout(False)
        Me.HistoryGroup.PerformLayout()
        CType(Me.HistoryGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataTab.ResumeLayout(False)
        Me.DataGroup.ResumeLayout(False)
        Me.DataGroup.PerformLayout()
        Me.ToolbarGroup.ResumeLayout(False)
        Me.ToolbarGroup.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
