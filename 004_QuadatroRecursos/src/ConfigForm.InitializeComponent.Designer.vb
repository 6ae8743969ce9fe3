Partial Public NotInheritable Class ConfigForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(ConfigForm))
        Me.HelpTips = New System.Windows.Forms.ToolTip(Me._components)
        Me.ClearButton = New System.Windows.Forms.Button
        Me.GetTitleLabel = New System.Windows.Forms.Label
        Me.HelpButton = New System.Windows.Forms.Button
        Me.GetSelectorBox = New System.Windows.Forms.ComboBox
        Me.QuickSearchCode = New NORRARA.Visual.ButtonPesqRapida
        Me.CodeTextBox = New NORRARA.Visual.TextBox
        Me.QuickSearchName = New NORRARA.Visual.ButtonPesqRapida
        Me.ActiveCheckBox = New NORRARA.Visual.CheckBox
        Me.NameTextBox = New NORRARA.Visual.TextBox
        Me.QuickSearchCity = New NORRARA.Visual.ButtonPesqRapida
        Me.CityTextBox = New System.Windows.Forms.TextBox
        Me.InactiveCheckBox = New NORRARA.Visual.CheckBox
        Me.TimedTextBox = New NORRARA.Visual.TextBox
        Me.QuickSearchDocument = New NORRARA.Visual.ButtonPesqRapida
        Me.DocumentTextBox = New System.Windows.Forms.TextBox
        Me.QuickSearchPhone = New NORRARA.Visual.ButtonPesqRapida
        Me.PhoneTextBox = New NORRARA.Visual.TextBox
        Me.EmailTextBox = New System.Windows.Forms.TextBox
        Me.NotesTextBox = New System.Windows.Forms.TextBox
        Me.QuickSearchNotes = New NORRARA.Visual.ButtonPesqRapida
        Me.NotesTimedTextBox = New NORRARA.Visual.TextBox
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker
        Me.MainTabControl = New System.Windows.Forms.TabControl
        Me.DetailsTabPage = New System.Windows.Forms.TabPage
        Me.ItemsGrid = New NORRARA.Visual.FlexGrid
        Me.SearchTabPage = New System.Windows.Forms.TabPage
        Me.FiltersGroupBox = New System.Windows.Forms.GroupBox
        Me.ResultsGroupBox = New System.Windows.Forms.GroupBox
        Me.AutoSearchCheckBox = New NORRARA.Visual.CheckBox
        Me.HistoryComboBox = New System.Windows.Forms.ComboBox
        Me.CaptionLabel = New System.Windows.Forms.Label
        Me.ResultsGrid = New NORRARA.Visual.FlexGrid
        Me.SummaryLabel = New System.Windows.Forms.Label
        Me.NotesTabPage = New System.Windows.Forms.TabPage
        Me.SearchTextBox = New System.Windows.Forms.TextBox
        Me.DateGroupBox = New System.Windows.Forms.GroupBox
        Me.LockButton = New NORRARA.Visual.ButtonBloquear
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir
        Me.LastButton = New NORRARA.Visual.ButtonUltimo
        Me.NextButton = New NORRARA.Visual.ButtonProximo
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir
        Me.NewButton = New NORRARA.Visual.ButtonNovo
        Me.SaveButton = New NORRARA.Visual.ButtonGravar
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.StatusFlag = New NORRARA.Visual.InfoFlag
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker
        Me.PeriodTextBox = New NORRARA.Visual.TextBox
        Me.GetFirstLink = New NORRARA.Visual.LinkLabel
        Me.GetSecondLink = New NORRARA.Visual.LinkLabel
        Me.GetNoteLabel = New System.Windows.Forms.Label
        Me.GetThirdLink = New NORRARA.Visual.LinkLabel
        Me.SetDetailLabel = New System.Windows.Forms.Label
        Me.GetFooterLabel = New System.Windows.Forms.Label
        Me.GetFourthLink = New NORRARA.Visual.LinkLabel
        Me.GetHintLabel = New System.Windows.Forms.Label
        Me.GetInfoLabel = New System.Windows.Forms.Label
        Me.MainTabControl.SuspendLayout()
        Me.DetailsTabPage.SuspendLayout()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SearchTabPage.SuspendLayout()
        Me.FiltersGroupBox.SuspendLayout()
        Me.ResultsGroupBox.SuspendLayout()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NotesTabPage.SuspendLayout()
        Me.DateGroupBox.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ClearButton
        '
        Me.ClearButton.AutoSize = True
        Me.ClearButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClearButton.Location = New System.Drawing.Point(426, 14)
        Me.ClearButton.Name = StringResources.GetCachedString(1275736723)
        Me.ClearButton.Size = New System.Drawing.Size(63, 23)
        Me.ClearButton.TabIndex = 2
        Me.ClearButton.Text = StringResources.GetCachedString(1276900319)
        Me.HelpTips.SetToolTip(Me.ClearButton, StringResources.GetCachedString(1275736804))
        '
        'GetTitleLabel
        '
        Me.GetTitleLabel.AutoSize = True
        Me.GetTitleLabel.Location = New System.Drawing.Point(448, 13)
        Me.GetTitleLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetTitleLabel.Name = StringResources.GetCachedString(1275736777)
        Me.GetTitleLabel.Size = New System.Drawing.Size(58, 13)
        Me.GetTitleLabel.TabIndex = 5
        Me.GetTitleLabel.Text = StringResources.GetCachedString(1275736799)
        Me.GetTitleLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HelpTips.SetToolTip(Me.GetTitleLabel, StringResources.GetCachedString(1275736623))
        '
        'HelpButton
        '
        Me.HelpButton.AutoSize = True
        Me.HelpButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HelpButton.Location = New System.Drawing.Point(228, 12)
        Me.HelpButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.HelpButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.HelpButton.Name = StringResources.GetCachedString(1276942837)
        Me.HelpButton.Size = New System.Drawing.Size(62, 24)
        Me.HelpButton.TabIndex = 7
        Me.HelpButton.TabStop = False
        Me.HelpButton.Text = StringResources.GetCachedString(1276942788)
        '
        'GetSelectorBox
        '
        Me.GetSelectorBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GetSelectorBox.FormattingEnabled = True
        Me.GetSelectorBox.Location = New System.Drawing.Point(102, 120)
        Me.GetSelectorBox.Margin = New System.Windows.Forms.Padding(1)
        Me.GetSelectorBox.Name = StringResources.GetCachedString(1276956123)
        Me.GetSelectorBox.Size = New System.Drawing.Size(104, 21)
        Me.GetSelectorBox.TabIndex = 28
        '
        'QuickSearchCode
        '
        Me.QuickSearchCode.Location = New System.Drawing.Point(590, 9)
        Me.QuickSearchCode.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchCode.Name = StringResources.GetCachedString(1275736673)
        Me.QuickSearchCode.TabIndex = 7
        Me.QuickSearchCode.TabStop = False
        '
        'CodeTextBox
        '
        Me.CodeTextBox.CaracterEspecialPermitir = String.Empty
        Me.CodeTextBox.Location = New System.Drawing.Point(102, 54)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = StringResources.GetCachedString(1276819789)
        Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBox.TabIndex = 16
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.CodigoAuxiliar
        '
        'QuickSearchName
        '
        Me.QuickSearchName.Location = New System.Drawing.Point(185, 53)
        Me.QuickSearchName.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchName.Name = StringResources.GetCachedString(1276823203)
        Me.QuickSearchName.TabIndex = 17
        Me.QuickSearchName.TabStop = False
        '
        'ActiveCheckBox
        '
        Me.ActiveCheckBox.AutoSize = True
        Me.ActiveCheckBox.Location = New System.Drawing.Point(390, 122)
        Me.ActiveCheckBox.Name = StringResources.GetCachedString(1275736699)
        Me.ActiveCheckBox.Size = New System.Drawing.Size(187, 17)
        Me.ActiveCheckBox.TabIndex = 30
        Me.ActiveCheckBox.Text = StringResources.GetCachedString(1275736660)
        '
        'NameTextBox
        '
        Me.NameTextBox.CaracterEspecialPermitir = String.Empty
        Me.NameTextBox.Location = New System.Drawing.Point(102, 98)
        Me.NameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameTextBox.MaxLength = 10
        Me.NameTextBox.Name = StringResources.GetCachedString(1276821535)
        Me.NameTextBox.Size = New System.Drawing.Size(82, 20)
        Me.NameTextBox.TabIndex = 24
        Me.NameTextBox.TipoDados = NORRARA.Visual.TiposDados.CodigoAuxiliar
        '
        'QuickSearchCity
        '
        Me.QuickSearchCity.Location = New System.Drawing.Point(185, 97)
        Me.QuickSearchCity.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchCity.Name = StringResources.GetCachedString(1275737022)
        Me.QuickSearchCity.TabIndex = 25
        Me.QuickSearchCity.TabStop = False
        '
        'CityTextBox
        '
        Me.CityTextBox.Location = New System.Drawing.Point(207, 98)
        Me.CityTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CityTextBox.MaxLength = 0
        Me.CityTextBox.Name = StringResources.GetCachedString(1276821552)
        Me.CityTextBox.ReadOnly = True
        Me.CityTextBox.Size = New System.Drawing.Size(466, 20)
        Me.CityTextBox.TabIndex = 26
        Me.CityTextBox.TabStop = False
        '
        'InactiveCheckBox
        '
        Me.InactiveCheckBox.AutoSize = True
        Me.InactiveCheckBox.Location = New System.Drawing.Point(210, 122)
        Me.InactiveCheckBox.Name = StringResources.GetCachedString(1275736979)
        Me.InactiveCheckBox.Size = New System.Drawing.Size(174, 17)
        Me.InactiveCheckBox.TabIndex = 29
        Me.InactiveCheckBox.Text = StringResources.GetCachedString(1275737065)
        '
        'TimedTextBox
        '
        Me.TimedTextBox.CaracterEspecialPermitir = String.Empty
        Me.TimedTextBox.Location = New System.Drawing.Point(102, 32)
        Me.TimedTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.TimedTextBox.MaxLength = 10
        Me.TimedTextBox.Name = StringResources.GetCachedString(1277007054)
        Me.TimedTextBox.Size = New System.Drawing.Size(82, 20)
        Me.TimedTextBox.TabIndex = 9
        Me.TimedTextBox.TipoDados = NORRARA.Visual.TiposDados.CodigoAuxiliar
        '
        'QuickSearchDocument
        '
        Me.QuickSearchDocument.Location = New System.Drawing.Point(185, 31)
        Me.QuickSearchDocument.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchDocument.Name = StringResources.GetCachedString(1276130624)
        Me.QuickSearchDocument.TabIndex = 10
        Me.QuickSearchDocument.TabStop = False
        '
        'DocumentTextBox
        '
        Me.DocumentTextBox.Location = New System.Drawing.Point(207, 76)
        Me.DocumentTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DocumentTextBox.MaxLength = 0
        Me.DocumentTextBox.Name = StringResources.GetCachedString(1276822047)
        Me.DocumentTextBox.ReadOnly = True
        Me.DocumentTextBox.Size = New System.Drawing.Size(466, 20)
        Me.DocumentTextBox.TabIndex = 22
        Me.DocumentTextBox.TabStop = False
        '
        'QuickSearchPhone
        '
        Me.QuickSearchPhone.Location = New System.Drawing.Point(185, 75)
        Me.QuickSearchPhone.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchPhone.Name = StringResources.GetCachedString(1276822132)
        Me.QuickSearchPhone.TabIndex = 21
        Me.QuickSearchPhone.TabStop = False
        '
        'PhoneTextBox
        '
        Me.PhoneTextBox.CaracterEspecialPermitir = String.Empty
        Me.PhoneTextBox.Location = New System.Drawing.Point(102, 76)
        Me.PhoneTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PhoneTextBox.MaxLength = 10
        Me.PhoneTextBox.Name = StringResources.GetCachedString(1276822098)
        Me.PhoneTextBox.Size = New System.Drawing.Size(82, 20)
        Me.PhoneTextBox.TabIndex = 20
        Me.PhoneTextBox.TipoDados = NORRARA.Visual.TiposDados.CodigoAuxiliar
        '
        'EmailTextBox
        '
        Me.EmailTextBox.Location = New System.Drawing.Point(507, 32)
        Me.EmailTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.EmailTextBox.MaxLength = 0
        Me.EmailTextBox.Name = StringResources.GetCachedString(1276121064)
        Me.EmailTextBox.ReadOnly = True
        Me.EmailTextBox.Size = New System.Drawing.Size(166, 20)
        Me.EmailTextBox.TabIndex = 14
        Me.EmailTextBox.TabStop = False
        '
        'NotesTextBox
        '
        Me.NotesTextBox.Location = New System.Drawing.Point(207, 54)
        Me.NotesTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NotesTextBox.MaxLength = 0
        Me.NotesTextBox.Name = StringResources.GetCachedString(1276823226)
        Me.NotesTextBox.ReadOnly = True
        Me.NotesTextBox.Size = New System.Drawing.Size(466, 20)
        Me.NotesTextBox.TabIndex = 18
        Me.NotesTextBox.TabStop = False
        '
        'QuickSearchNotes
        '
        Me.QuickSearchNotes.Location = New System.Drawing.Point(185, 9)
        Me.QuickSearchNotes.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchNotes.Name = StringResources.GetCachedString(1275729313)
        Me.QuickSearchNotes.TabIndex = 2
        Me.QuickSearchNotes.TabStop = False
        '
        'NotesTimedTextBox
        '
        Me.NotesTimedTextBox.CaracterEspecialPermitir = String.Empty
        Me.NotesTimedTextBox.Location = New System.Drawing.Point(102, 10)
        Me.NotesTimedTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NotesTimedTextBox.MaxLength = 10
        Me.NotesTimedTextBox.Name = StringResources.GetCachedString(1276823272)
        Me.NotesTimedTextBox.Size = New System.Drawing.Size(82, 20)
        Me.NotesTimedTextBox.TabIndex = 1
        Me.NotesTimedTextBox.TipoDados = NORRARA.Visual.TiposDados.CodigoAuxiliar
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(306, 32)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276130645)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 12
        '
        'MainTabControl
        '
        Me.MainTabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainTabControl.Controls.Add(Me.DetailsTabPage)
        Me.MainTabControl.Controls.Add(Me.SearchTabPage)
        Me.MainTabControl.Controls.Add(Me.NotesTabPage)
        Me.MainTabControl.ItemSize = New System.Drawing.Size(42, 18)
        Me.MainTabControl.Location = New System.Drawing.Point(6, 145)
        Me.MainTabControl.Name = StringResources.GetCachedString(1277098178)
        Me.MainTabControl.SelectedIndex = 0
        Me.MainTabControl.Size = New System.Drawing.Size(716, 315)
        Me.MainTabControl.TabIndex = 32
        '
        'DetailsTabPage
        '
        Me.DetailsTabPage.Controls.Add(Me.ItemsGrid)
        Me.DetailsTabPage.Location = New System.Drawing.Point(4, 22)
        Me.DetailsTabPage.Name = StringResources.GetCachedString(1276117046)
        Me.DetailsTabPage.Size = New System.Drawing.Size(708, 289)
        Me.DetailsTabPage.TabIndex = 0
        Me.DetailsTabPage.Text = StringResources.GetCachedString(1276668124)
        '
        'ItemsGrid
        '
        Me.ItemsGrid.AllowMoveRows = False
        Me.ItemsGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemsGrid.Location = New System.Drawing.Point(0, 0)
        Me.ItemsGrid.Name = StringResources.GetCachedString(1277098028)
        Me.ItemsGrid.ShowLineNumbers = True
        Me.ItemsGrid.Size = New System.Drawing.Size(708, 289)
        Me.ItemsGrid.TabIndex = 0
        '
        'SearchTabPage
        '
        Me.SearchTabPage.Controls.Add(Me.FiltersGroupBox)
        Me.SearchTabPage.Location = New System.Drawing.Point(4, 22)
        Me.SearchTabPage.Name = StringResources.GetCachedString(1276117010)
        Me.SearchTabPage.Size = New System.Drawing.Size(708, 289)
        Me.SearchTabPage.TabIndex = 1
        Me.SearchTabPage.Text = StringResources.GetCachedString(1276666074)
        '
        'FiltersGroupBox
        '
        Me.FiltersGroupBox.Controls.Add(Me.ResultsGroupBox)
        Me.FiltersGroupBox.Controls.Add(Me.ResultsGrid)
        Me.FiltersGroupBox.Controls.Add(Me.SummaryLabel)
        Me.FiltersGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FiltersGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.FiltersGroupBox.Name = StringResources.GetCachedString(1275737036)
        Me.FiltersGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.FiltersGroupBox.Size = New System.Drawing.Size(708, 289)
        Me.FiltersGroupBox.TabIndex = 0
        Me.FiltersGroupBox.TabStop = False
        '
        'ResultsGroupBox
        '
        Me.ResultsGroupBox.Controls.Add(Me.AutoSearchCheckBox)
        Me.ResultsGroupBox.Controls.Add(Me.HistoryComboBox)
        Me.ResultsGroupBox.Controls.Add(Me.ClearButton)
        Me.ResultsGroupBox.Controls.Add(Me.CaptionLabel)
        Me.ResultsGroupBox.Location = New System.Drawing.Point(195, 0)
        Me.ResultsGroupBox.Name = StringResources.GetCachedString(1275736867)
        Me.ResultsGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.ResultsGroupBox.Size = New System.Drawing.Size(517, 64)
        Me.ResultsGroupBox.TabIndex = 1
        Me.ResultsGroupBox.TabStop = False
        '
        'AutoSearchCheckBox
        '
        Me.AutoSearchCheckBox.AutoSize = True
        Me.AutoSearchCheckBox.Checked = True
        Me.AutoSearchCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoSearchCheckBox.Location = New System.Drawing.Point(61, 42)
        Me.AutoSearchCheckBox.Name = StringResources.GetCachedString(1275736889)
        Me.AutoSearchCheckBox.Size = New System.Drawing.Size(203, 17)
        Me.AutoSearchCheckBox.TabIndex = 3
        Me.AutoSearchCheckBox.Text = StringResources.GetCachedString(1275736848)
        '
        'HistoryComboBox
        '
        Me.HistoryComboBox.Location = New System.Drawing.Point(61, 15)
        Me.HistoryComboBox.Name = StringResources.GetCachedString(1275736956)
        Me.HistoryComboBox.Size = New System.Drawing.Size(359, 21)
        Me.HistoryComboBox.TabIndex = 1
        Me.HistoryComboBox.Text = StringResources.GetCachedString(1275736956)
        '
        'CaptionLabel
        '
        Me.CaptionLabel.AutoSize = True
        Me.CaptionLabel.Location = New System.Drawing.Point(3, 15)
        Me.CaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CaptionLabel.Name = StringResources.GetCachedString(1276953644)
        Me.CaptionLabel.Size = New System.Drawing.Size(55, 13)
        Me.CaptionLabel.TabIndex = 0
        Me.CaptionLabel.Text = StringResources.GetCachedString(1275736909)
        Me.CaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ResultsGrid
        '
        Me.ResultsGrid.AllowMoveRows = False
        Me.ResultsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsGrid.Location = New System.Drawing.Point(3, 69)
        Me.ResultsGrid.Name = StringResources.GetCachedString(1275736224)
        Me.ResultsGrid.ShowLineNumbers = True
        Me.ResultsGrid.Size = New System.Drawing.Size(703, 218)
        Me.ResultsGrid.TabIndex = 2
        '
        'SummaryLabel
        '
        Me.SummaryLabel.Location = New System.Drawing.Point(6, 12)
        Me.SummaryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SummaryLabel.Name = StringResources.GetCachedString(1275736244)
        Me.SummaryLabel.Size = New System.Drawing.Size(178, 52)
        Me.SummaryLabel.TabIndex = 0
        Me.SummaryLabel.Text = StringResources.GetCachedString(1275736214)
        '
        'NotesTabPage
        '
        Me.NotesTabPage.Controls.Add(Me.SearchTextBox)
        Me.NotesTabPage.Location = New System.Drawing.Point(4, 22)
        Me.NotesTabPage.Name = StringResources.GetCachedString(1276121012)
        Me.NotesTabPage.Size = New System.Drawing.Size(708, 289)
        Me.NotesTabPage.TabIndex = 2
        Me.NotesTabPage.Text = StringResources.GetCachedString(1276672639)
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchTextBox.Location = New System.Drawing.Point(0, 0)
        Me.SearchTextBox.MaxLength = 0
        Me.SearchTextBox.Multiline = True
        Me.SearchTextBox.Name = StringResources.GetCachedString(1276820269)
        Me.SearchTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SearchTextBox.Size = New System.Drawing.Size(708, 289)
        Me.SearchTextBox.TabIndex = 0
        '
        'DateGroupBox
        '
        Me.DateGroupBox.Controls.Add(Me.HelpButton)
        Me.DateGroupBox.Controls.Add(Me.LockButton)
        Me.DateGroupBox.Controls.Add(Me.PrintPreviewButton)
        Me.DateGroupBox.Controls.Add(Me.PrintButton)
        Me.DateGroupBox.Controls.Add(Me.LastButton)
        Me.DateGroupBox.Controls.Add(Me.NextButton)
        Me.DateGroupBox.Controls.Add(Me.PreviousButton)
        Me.DateGroupBox.Controls.Add(Me.FirstButton)
        Me.DateGroupBox.Controls.Add(Me.DeleteButton)
        Me.DateGroupBox.Controls.Add(Me.NewButton)
        Me.DateGroupBox.Controls.Add(Me.SaveButton)
        Me.DateGroupBox.Controls.Add(Me.CloseButton)
        Me.DateGroupBox.Controls.Add(Me.StatusFlag)
        Me.DateGroupBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DateGroupBox.Location = New System.Drawing.Point(0, 466)
        Me.DateGroupBox.Name = StringResources.GetCachedString(1276820286)
        Me.DateGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.DateGroupBox.Size = New System.Drawing.Size(727, 42)
        Me.DateGroupBox.TabIndex = 33
        Me.DateGroupBox.TabStop = False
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
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Enabled = False
        Me.PrintPreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PrintPreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintPreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PrintPreviewButton.TabIndex = 5
        '
        'PrintButton
        '
        Me.PrintButton.Enabled = False
        Me.PrintButton.Location = New System.Drawing.Point(117, 12)
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PrintButton.Name = StringResources.GetCachedString(1276819681)
        Me.PrintButton.TabIndex = 4
        '
        'LastButton
        '
        Me.LastButton.Location = New System.Drawing.Point(87, 12)
        Me.LastButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LastButton.Name = StringResources.GetCachedString(1276819596)
        Me.LastButton.TabIndex = 3
        '
        'NextButton
        '
        Me.NextButton.Location = New System.Drawing.Point(60, 12)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NextButton.Name = StringResources.GetCachedString(1276819643)
        Me.NextButton.TabIndex = 2
        '
        'PreviousButton
        '
        Me.PreviousButton.Location = New System.Drawing.Point(33, 12)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviousButton.Name = StringResources.GetCachedString(1276819622)
        Me.PreviousButton.TabIndex = 1
        '
        'FirstButton
        '
        Me.FirstButton.Location = New System.Drawing.Point(6, 12)
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 0
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(599, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 10
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(473, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 8
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(536, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 9
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(662, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 11
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 40
        Me.StatusFlag.TabStop = False
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(306, 10)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276823288)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 4
        '
        'PeriodTextBox
        '
        Me.PeriodTextBox.CaracterEspecialPermitir = String.Empty
        Me.PeriodTextBox.Location = New System.Drawing.Point(507, 10)
        Me.PeriodTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PeriodTextBox.MaxLength = 10
        Me.PeriodTextBox.Name = StringResources.GetCachedString(1275736084)
        Me.PeriodTextBox.Size = New System.Drawing.Size(82, 20)
        Me.PeriodTextBox.TabIndex = 6
        Me.PeriodTextBox.TipoDados = NORRARA.Visual.TiposDados.CodigoAuxiliar
        '
        'GetFirstLink
        '
        Me.GetFirstLink.AutoSize = True
        Me.GetFirstLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetFirstLink.Location = New System.Drawing.Point(55, 101)
        Me.GetFirstLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetFirstLink.Name = StringResources.GetCachedString(1276821887)
        Me.GetFirstLink.Size = New System.Drawing.Size(46, 13)
        Me.GetFirstLink.TabIndex = 23
        Me.GetFirstLink.Text = StringResources.GetCachedString(1277154326)
        Me.GetFirstLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetSecondLink
        '
        Me.GetSecondLink.AutoSize = True
        Me.GetSecondLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetSecondLink.Location = New System.Drawing.Point(55, 35)
        Me.GetSecondLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetSecondLink.Name = StringResources.GetCachedString(1277006912)
        Me.GetSecondLink.Size = New System.Drawing.Size(46, 13)
        Me.GetSecondLink.TabIndex = 8
        Me.GetSecondLink.Text = StringResources.GetCachedString(1276271339)
        Me.GetSecondLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetNoteLabel
        '
        Me.GetNoteLabel.AutoSize = True
        Me.GetNoteLabel.Location = New System.Drawing.Point(233, 13)
        Me.GetNoteLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetNoteLabel.Name = StringResources.GetCachedString(1276823165)
        Me.GetNoteLabel.Size = New System.Drawing.Size(72, 13)
        Me.GetNoteLabel.TabIndex = 3
        Me.GetNoteLabel.Text = StringResources.GetCachedString(1277052288)
        Me.GetNoteLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetThirdLink
        '
        Me.GetThirdLink.AutoSize = True
        Me.GetThirdLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetThirdLink.Location = New System.Drawing.Point(33, 79)
        Me.GetThirdLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetThirdLink.Name = StringResources.GetCachedString(1276822488)
        Me.GetThirdLink.Size = New System.Drawing.Size(68, 13)
        Me.GetThirdLink.TabIndex = 19
        Me.GetThirdLink.Text = StringResources.GetCachedString(1276822317)
        Me.GetThirdLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SetDetailLabel
        '
        Me.SetDetailLabel.AutoSize = True
        Me.SetDetailLabel.Location = New System.Drawing.Point(233, 35)
        Me.SetDetailLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SetDetailLabel.Name = StringResources.GetCachedString(1276129924)
        Me.SetDetailLabel.Size = New System.Drawing.Size(70, 13)
        Me.SetDetailLabel.TabIndex = 11
        Me.SetDetailLabel.Text = StringResources.GetCachedString(1276129945)
        Me.SetDetailLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetFooterLabel
        '
        Me.GetFooterLabel.AutoSize = True
        Me.GetFooterLabel.Location = New System.Drawing.Point(429, 35)
        Me.GetFooterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetFooterLabel.Name = StringResources.GetCachedString(1276120903)
        Me.GetFooterLabel.Size = New System.Drawing.Size(77, 13)
        Me.GetFooterLabel.TabIndex = 13
        Me.GetFooterLabel.Text = StringResources.GetCachedString(1276120926)
        Me.GetFooterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetFourthLink
        '
        Me.GetFourthLink.AutoSize = True
        Me.GetFourthLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GetFourthLink.Location = New System.Drawing.Point(62, 57)
        Me.GetFourthLink.Margin = New System.Windows.Forms.Padding(0)
        Me.GetFourthLink.Name = StringResources.GetCachedString(1276823151)
        Me.GetFourthLink.Size = New System.Drawing.Size(39, 13)
        Me.GetFourthLink.TabIndex = 15
        Me.GetFourthLink.Text = StringResources.GetCachedString(1276829666)
        Me.GetFourthLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetHintLabel
        '
        Me.GetHintLabel.AutoSize = True
        Me.GetHintLabel.Location = New System.Drawing.Point(57, 13)
        Me.GetHintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.GetHintLabel.Name = StringResources.GetCachedString(1276823463)
        Me.GetHintLabel.Size = New System.Drawing.Size(44, 13)
        Me.GetHintLabel.TabIndex = 0
        Me.GetHintLabel.Text = StringResources.GetCachedString(1276823479)
        Me.GetHintLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GetInfoLabel
        '
        Me.GetInfoLabel.AutoSize = True
        Me.GetInfoLabel.Location = New System.Drawing.Point(21, 123)
        Me.GetInfoLabel.Name = StringResources.GetCachedString(1276955311)
        Me.GetInfoLabel.Size = New System.Drawing.Size(77, 13)
        Me.GetInfoLabel.TabIndex = 27
        Me.GetInfoLabel.Text = StringResources.GetCachedString(1275736170)
        '
        'ConfigForm
        '
        Me.ClientSize = New System.Drawing.Size(727, 508)
        Me.Controls.Add(Me.GetSelectorBox)
        Me.Controls.Add(Me.GetInfoLabel)
        Me.Controls.Add(Me.QuickSearchCode)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.QuickSearchName)
        Me.Controls.Add(Me.ActiveCheckBox)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.QuickSearchCity)
        Me.Controls.Add(Me.CityTextBox)
        Me.Controls.Add(Me.InactiveCheckBox)
        Me.Controls.Add(Me.TimedTextBox)
        Me.Controls.Add(Me.QuickSearchDocument)
        Me.Controls.Add(Me.DocumentTextBox)
        Me.Controls.Add(Me.QuickSearchPhone)
        Me.Controls.Add(Me.PhoneTextBox)
        Me.Controls.Add(Me.EmailTextBox)
        Me.Controls.Add(Me.NotesTextBox)
        Me.Controls.Add(Me.QuickSearchNotes)
        Me.Controls.Add(Me.NotesTimedTextBox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.DateGroupBox)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.PeriodTextBox)
        Me.Controls.Add(Me.GetTitleLabel)
        Me.Controls.Add(Me.GetFirstLink)
        Me.Controls.Add(Me.GetSecondLink)
        Me.Controls.Add(Me.GetNoteLabel)
        Me.Controls.Add(Me.GetThirdLink)
        Me.Controls.Add(Me.SetDetailLabel)
        Me.Controls.Add(Me.GetFooterLabel)
        Me.Controls.Add(Me.GetFourthLink)
        Me.Controls.Add(Me.GetHintLabel)
        Me.Controls.Add(Me.MainTabControl)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(743, 547)
        Me.Name = StringResources.GetCachedString(1275736190)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276146126)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainTabControl.ResumeLayout(False)
        Me.DetailsTabPage.ResumeLayout(False)
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SearchTabPage.ResumeLayout(False)
        Me.FiltersGroupBox.ResumeLayout(False)
        Me.ResultsGroupBox.ResumeLayout(False)
        Me.ResultsGroupBox.PerformLayout()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NotesTabPage.ResumeLayout(False)
        Me.NotesTabPage.PerformLayout()
        Me.DateGroupBox.ResumeLayout(False)
        Me.DateGroupBox.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
