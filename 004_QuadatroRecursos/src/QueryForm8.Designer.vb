Partial Public NotInheritable Class QueryForm8
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim Me_resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm8))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HelpTooltip = New System.Windows.Forms.ToolTip(Me._components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.IncludeCheckBox = New NORRARA.Visual.CheckBox()
        Me.ActiveCheckBox = New NORRARA.Visual.CheckBox()
        Me.SearchButton = New System.Windows.Forms.Button()
        Me.HiddenButton = New System.Windows.Forms.Button()
        Me.ActiveOnlyCheck = New NORRARA.Visual.CheckBox()
        Me.ShowDetailsCheck = New NORRARA.Visual.CheckBox()
        Me.ExportCheck = New NORRARA.Visual.CheckBox()
        Me.CodeTextBox = New System.Windows.Forms.TextBox()
        Me.CodeLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NameTextBox = New NORRARA.Visual.TextBox()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.DescriptionLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.StartCodeTextBox = New NORRARA.Visual.TextBox()
        Me.EndCodeTextBox = New NORRARA.Visual.TextBox()
        Me.EndLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.FilterTextBox = New System.Windows.Forms.TextBox()
        Me.StatusComboBox = New System.Windows.Forms.ComboBox()
        Me.ResultsList = New NORRARA.Visual.ListView()
        Me.StatusColumn = New System.Windows.Forms.ColumnHeader()
        Me.CityTextBox = New NORRARA.Visual.TextBox()
        Me.StateTextBox = New NORRARA.Visual.TextBox()
        Me.StartDatePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.ObservationTextBox = New NORRARA.Visual.TextBox()
        Me.NotesTextBox = New NORRARA.Visual.TextBox()
        Me.ResultsGrid = New NORRARA.Visual.FlexGrid()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.PeriodGroup = New System.Windows.Forms.GroupBox()
        Me.QueryButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.PeriodLabel2 = New System.Windows.Forms.Label()
        Me.ClearLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.StartLabel = New System.Windows.Forms.Label()
        Me.EndLabel = New System.Windows.Forms.Label()
        Me.ReportLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.HelpLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.SummaryLabel = New System.Windows.Forms.Label()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.SelectAllCheckBox = New NORRARA.Visual.CheckBox()
        Me.FilterLabel = New System.Windows.Forms.Label()
        Me.FilterComboBox = New System.Windows.Forms.ComboBox()
        Me.OptionsPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.LookupCheckBox = New NORRARA.Visual.CheckBox()
        Me.FirstRadioButton = New System.Windows.Forms.RadioButton()
        Me.SecondRadioButton = New System.Windows.Forms.RadioButton()
        Me.ThirdRadioButton = New System.Windows.Forms.RadioButton()
        Me.TypeComboBox = New System.Windows.Forms.ComboBox()
        Me.CriteriaLabel = New System.Windows.Forms.Label()
        Me.FieldComboBox = New System.Windows.Forms.ComboBox()
        Me.FieldLabel = New System.Windows.Forms.Label()
        Me.LayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.CodeTextBox2 = New System.Windows.Forms.TextBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NameTextBox2 = New NORRARA.Visual.TextBox()
        Me.HelpLinkLabel2 = New NORRARA.Visual.LinkLabel()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PeriodGroup.SuspendLayout()
        Me.OptionsPanel.SuspendLayout()
        Me.LayoutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(565, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.ViewButton.TabIndex = 2
        '
        'IncludeCheckBox
        '
        Me.IncludeCheckBox.AutoSize = True
        Me.IncludeCheckBox.Location = New System.Drawing.Point(1, 77)
        Me.IncludeCheckBox.Margin = New System.Windows.Forms.Padding(1)
        Me.IncludeCheckBox.Name = StringResources.GetCachedString(1277031858)
        Me.IncludeCheckBox.Size = New System.Drawing.Size(76, 17)
        Me.IncludeCheckBox.TabIndex = 4
        Me.IncludeCheckBox.Text = StringResources.GetCachedString(1277031809)
        Me.HelpTooltip.SetToolTip(Me.IncludeCheckBox, StringResources.GetCachedString(1277031830))
        Me.IncludeCheckBox.Visible = False
        '
        'ActiveCheckBox
        '
        Me.ActiveCheckBox.AutoSize = True
        Me.ActiveCheckBox.Location = New System.Drawing.Point(1, 1)
        Me.ActiveCheckBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ActiveCheckBox.Name = StringResources.GetCachedString(1277031925)
        Me.ActiveCheckBox.Size = New System.Drawing.Size(122, 17)
        Me.ActiveCheckBox.TabIndex = 0
        Me.ActiveCheckBox.Text = StringResources.GetCachedString(1277031885)
        Me.HelpTooltip.SetToolTip(Me.ActiveCheckBox, StringResources.GetCachedString(1277031885))
        Me.ActiveCheckBox.Visible = False
        '
        'SearchButton
        '
        Me.SearchButton.AutoSize = True
        Me.SearchButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SearchButton.Location = New System.Drawing.Point(6, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = StringResources.GetCachedString(1276942837)
        Me.SearchButton.Size = New System.Drawing.Size(62, 24)
        Me.SearchButton.TabIndex = 0
        Me.SearchButton.TabStop = False
        Me.SearchButton.Text = StringResources.GetCachedString(1276942788)
        '
        'HiddenButton
        '
        Me.HiddenButton.Location = New System.Drawing.Point(276, 25)
        Me.HiddenButton.Name = StringResources.GetCachedString(1277031720)
        Me.LayoutPanel.SetRowSpan(Me.HiddenButton, 2)
        Me.HiddenButton.Size = New System.Drawing.Size(85, 37)
        Me.HiddenButton.TabIndex = 8
        Me.HiddenButton.Text = StringResources.GetCachedString(1277031688)
        Me.HiddenButton.Visible = False
        '
        'ActiveOnlyCheck
        '
        Me.ActiveOnlyCheck.AutoSize = True
        Me.ActiveOnlyCheck.Location = New System.Drawing.Point(1, 58)
        Me.ActiveOnlyCheck.Margin = New System.Windows.Forms.Padding(1)
        Me.ActiveOnlyCheck.Name = StringResources.GetCachedString(1277031787)
        Me.ActiveOnlyCheck.Size = New System.Drawing.Size(112, 17)
        Me.ActiveOnlyCheck.TabIndex = 3
        Me.ActiveOnlyCheck.Text = StringResources.GetCachedString(1277031750)
        '
        'ShowDetailsCheck
        '
        Me.ShowDetailsCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShowDetailsCheck.AutoSize = True
        Me.ShowDetailsCheck.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ShowDetailsCheck.Location = New System.Drawing.Point(36, 119)
        Me.ShowDetailsCheck.Name = StringResources.GetCachedString(1277031775)
        Me.ShowDetailsCheck.Size = New System.Drawing.Size(66, 17)
        Me.ShowDetailsCheck.TabIndex = 14
        Me.ShowDetailsCheck.Text = StringResources.GetCachedString(1277031088)
        '
        'ExportCheck
        '
        Me.ExportCheck.AutoSize = True
        Me.ExportCheck.Location = New System.Drawing.Point(1, 20)
        Me.ExportCheck.Margin = New System.Windows.Forms.Padding(1)
        Me.ExportCheck.Name = StringResources.GetCachedString(1277031043)
        Me.ExportCheck.Size = New System.Drawing.Size(132, 17)
        Me.ExportCheck.TabIndex = 1
        Me.ExportCheck.Text = StringResources.GetCachedString(1277031070)
        '
        'CodeTextBox
        '
        Me.CodeTextBox.Location = New System.Drawing.Point(210, 144)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeTextBox.MaxLength = 0
        Me.CodeTextBox.Name = StringResources.GetCachedString(1277031163)
        Me.CodeTextBox.ReadOnly = True
        Me.CodeTextBox.Size = New System.Drawing.Size(385, 20)
        Me.CodeTextBox.TabIndex = 11
        Me.CodeTextBox.TabStop = False
        '
        'CodeLookupButton
        '
        Me.CodeLookupButton.Location = New System.Drawing.Point(188, 143)
        Me.CodeLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLookupButton.Name = StringResources.GetCachedString(1277031119)
        Me.CodeLookupButton.TabIndex = 10
        Me.CodeLookupButton.TabStop = False
        '
        'NameTextBox
        '
        Me.NameTextBox.CaracterEspecialPermitir = ""
        Me.NameTextBox.Location = New System.Drawing.Point(333, 210)
        Me.NameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameTextBox.MaxLength = 10
        Me.NameTextBox.Name = StringResources.GetCachedString(1276823272)
        Me.NameTextBox.Size = New System.Drawing.Size(82, 20)
        Me.NameTextBox.TabIndex = 23
        Me.NameTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Location = New System.Drawing.Point(210, 166)
        Me.DescriptionTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionTextBox.MaxLength = 0
        Me.DescriptionTextBox.Name = StringResources.GetCachedString(1277030947)
        Me.DescriptionTextBox.ReadOnly = True
        Me.DescriptionTextBox.Size = New System.Drawing.Size(385, 20)
        Me.DescriptionTextBox.TabIndex = 15
        Me.DescriptionTextBox.TabStop = False
        '
        'DescriptionLookupButton
        '
        Me.DescriptionLookupButton.Location = New System.Drawing.Point(188, 165)
        Me.DescriptionLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLookupButton.Name = StringResources.GetCachedString(1277030280)
        Me.DescriptionLookupButton.TabIndex = 14
        Me.DescriptionLookupButton.TabStop = False
        '
        'StartCodeTextBox
        '
        Me.StartCodeTextBox.CaracterEspecialPermitir = ""
        Me.StartCodeTextBox.Location = New System.Drawing.Point(105, 166)
        Me.StartCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.StartCodeTextBox.MaxLength = 10
        Me.StartCodeTextBox.Name = StringResources.GetCachedString(1277008715)
        Me.StartCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.StartCodeTextBox.TabIndex = 13
        Me.StartCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'EndCodeTextBox
        '
        Me.EndCodeTextBox.CaracterEspecialPermitir = ""
        Me.EndCodeTextBox.Location = New System.Drawing.Point(105, 122)
        Me.EndCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.EndCodeTextBox.MaxLength = 10
        Me.EndCodeTextBox.Name = StringResources.GetCachedString(1276819789)
        Me.EndCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.EndCodeTextBox.TabIndex = 5
        Me.EndCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'EndLookupButton
        '
        Me.EndLookupButton.Location = New System.Drawing.Point(188, 121)
        Me.EndLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.EndLookupButton.Name = StringResources.GetCachedString(1276823203)
        Me.EndLookupButton.TabIndex = 6
        Me.EndLookupButton.TabStop = False
        '
        'FilterTextBox
        '
        Me.FilterTextBox.Location = New System.Drawing.Point(210, 122)
        Me.FilterTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FilterTextBox.MaxLength = 0
        Me.FilterTextBox.Name = StringResources.GetCachedString(1276823226)
        Me.FilterTextBox.ReadOnly = True
        Me.FilterTextBox.Size = New System.Drawing.Size(385, 20)
        Me.FilterTextBox.TabIndex = 7
        Me.FilterTextBox.TabStop = False
        '
        'StatusComboBox
        '
        Me.StatusComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusComboBox.Location = New System.Drawing.Point(105, 12)
        Me.StatusComboBox.Name = StringResources.GetCachedString(1276826195)
        Me.StatusComboBox.Size = New System.Drawing.Size(577, 21)
        Me.StatusComboBox.TabIndex = 1
        '
        'ResultsList
        '
        Me.ResultsList.CheckBoxes = True
        Me.ResultsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.StatusColumn})
        Me.ResultsList.FullRowSelect = True
        Me.ResultsList.Location = New System.Drawing.Point(105, 36)
        Me.ResultsList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultsList.Size = New System.Drawing.Size(577, 82)
        Me.ResultsList.TabIndex = 3
        Me.ResultsList.View = System.Windows.Forms.View.Details
        '
        'StatusColumn
        '
        Me.StatusColumn.Text = StringResources.GetCachedString(1276826526)
        Me.StatusColumn.Width = 353
        '
        'CityTextBox
        '
        Me.CityTextBox.CaracterEspecialPermitir = ""
        Me.CityTextBox.Location = New System.Drawing.Point(105, 210)
        Me.CityTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CityTextBox.MaxLength = 20
        Me.CityTextBox.Name = StringResources.GetCachedString(1277006898)
        Me.CityTextBox.Size = New System.Drawing.Size(127, 20)
        Me.CityTextBox.TabIndex = 21
        Me.CityTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'StateTextBox
        '
        Me.StateTextBox.CaracterEspecialPermitir = ""
        Me.StateTextBox.Location = New System.Drawing.Point(105, 144)
        Me.StateTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.StateTextBox.MaxLength = 10
        Me.StateTextBox.Name = StringResources.GetCachedString(1277030970)
        Me.StateTextBox.Size = New System.Drawing.Size(82, 20)
        Me.StateTextBox.TabIndex = 9
        Me.StateTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'StartDatePicker2
        '
        Me.StartDatePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker2.Location = New System.Drawing.Point(106, 117)
        Me.StartDatePicker2.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker2.Name = StringResources.GetCachedString(1277030922)
        Me.StartDatePicker2.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker2.TabIndex = 15
        '
        'ObservationTextBox
        '
        Me.ObservationTextBox.CaracterEspecialPermitir = ""
        Me.ObservationTextBox.Location = New System.Drawing.Point(190, 23)
        Me.ObservationTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ObservationTextBox.MaxLength = 10
        Me.ObservationTextBox.Name = StringResources.GetCachedString(1277006575)
        Me.ObservationTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ObservationTextBox.TabIndex = 5
        Me.ObservationTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'NotesTextBox
        '
        Me.NotesTextBox.CaracterEspecialPermitir = ""
        Me.NotesTextBox.Location = New System.Drawing.Point(106, 23)
        Me.NotesTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NotesTextBox.MaxLength = 10
        Me.NotesTextBox.Name = StringResources.GetCachedString(1277006589)
        Me.NotesTextBox.Size = New System.Drawing.Size(82, 20)
        Me.NotesTextBox.TabIndex = 4
        Me.NotesTextBox.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'ResultsGrid
        '
        Me.ResultsGrid.AllowMoveRows = False
        Me.ResultsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsGrid.Location = New System.Drawing.Point(8, 374)
        Me.ResultsGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ResultsGrid.ShowLineNumbers = True
        Me.ResultsGrid.Size = New System.Drawing.Size(681, 123)
        Me.ResultsGrid.TabIndex = 26
        '
        'CountLabel
        '
        Me.CountLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CountLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CountLabel.ForeColor = System.Drawing.Color.Gray
        Me.CountLabel.Location = New System.Drawing.Point(142, 424)
        Me.CountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CountLabel.Name = StringResources.GetCachedString(1276644651)
        Me.CountLabel.Size = New System.Drawing.Size(412, 31)
        Me.CountLabel.TabIndex = 27
        Me.CountLabel.Text = StringResources.GetCachedString(1276826572)
        Me.CountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PeriodGroup
        '
        Me.PeriodGroup.Controls.Add(Me.SearchButton)
        Me.PeriodGroup.Controls.Add(Me.ViewButton)
        Me.PeriodGroup.Controls.Add(Me.QueryButton)
        Me.PeriodGroup.Controls.Add(Me.CloseButton)
        Me.PeriodGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PeriodGroup.Location = New System.Drawing.Point(0, 499)
        Me.PeriodGroup.Name = StringResources.GetCachedString(1276820286)
        Me.PeriodGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.PeriodGroup.Size = New System.Drawing.Size(694, 42)
        Me.PeriodGroup.TabIndex = 28
        Me.PeriodGroup.TabStop = False
        '
        'QueryButton
        '
        Me.QueryButton.Location = New System.Drawing.Point(501, 12)
        Me.QueryButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.QueryButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.QueryButton.Name = StringResources.GetCachedString(1276644028)
        Me.QueryButton.TabIndex = 1
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(629, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 3
        '
        'PeriodLabel2
        '
        Me.PeriodLabel2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PeriodLabel2.AutoSize = True
        Me.PeriodLabel2.Location = New System.Drawing.Point(24, 26)
        Me.PeriodLabel2.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel2.Name = StringResources.GetCachedString(1277030943)
        Me.PeriodLabel2.Size = New System.Drawing.Size(81, 13)
        Me.PeriodLabel2.TabIndex = 3
        Me.PeriodLabel2.Text = StringResources.GetCachedString(1277031025)
        Me.PeriodLabel2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ClearLinkLabel
        '
        Me.ClearLinkLabel.AutoSize = True
        Me.ClearLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClearLinkLabel.Location = New System.Drawing.Point(25, 147)
        Me.ClearLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearLinkLabel.Name = StringResources.GetCachedString(1277030987)
        Me.ClearLinkLabel.Size = New System.Drawing.Size(77, 13)
        Me.ClearLinkLabel.TabIndex = 8
        Me.ClearLinkLabel.Text = StringResources.GetCachedString(1276908546)
        Me.ClearLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StartLabel
        '
        Me.StartLabel.AutoSize = True
        Me.StartLabel.Location = New System.Drawing.Point(19, 214)
        Me.StartLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartLabel.Name = StringResources.GetCachedString(1277006966)
        Me.StartLabel.Size = New System.Drawing.Size(83, 13)
        Me.StartLabel.TabIndex = 20
        Me.StartLabel.Text = StringResources.GetCachedString(1276911213)
        Me.StartLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EndLabel
        '
        Me.EndLabel.AutoSize = True
        Me.EndLabel.Location = New System.Drawing.Point(242, 213)
        Me.EndLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EndLabel.Name = StringResources.GetCachedString(1276823463)
        Me.EndLabel.Size = New System.Drawing.Size(88, 13)
        Me.EndLabel.TabIndex = 22
        Me.EndLabel.Text = StringResources.GetCachedString(1276909779)
        Me.EndLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportLinkLabel
        '
        Me.ReportLinkLabel.AutoSize = True
        Me.ReportLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ReportLinkLabel.Location = New System.Drawing.Point(21, 169)
        Me.ReportLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReportLinkLabel.Name = StringResources.GetCachedString(1276955311)
        Me.ReportLinkLabel.Size = New System.Drawing.Size(81, 13)
        Me.ReportLinkLabel.TabIndex = 12
        Me.ReportLinkLabel.Text = StringResources.GetCachedString(1277031003)
        Me.ReportLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HelpLinkLabel
        '
        Me.HelpLinkLabel.AutoSize = True
        Me.HelpLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HelpLinkLabel.Location = New System.Drawing.Point(56, 125)
        Me.HelpLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLinkLabel.Name = StringResources.GetCachedString(1276823151)
        Me.HelpLinkLabel.Size = New System.Drawing.Size(46, 13)
        Me.HelpLinkLabel.TabIndex = 4
        Me.HelpLinkLabel.Text = StringResources.GetCachedString(1276685264)
        Me.HelpLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SummaryLabel
        '
        Me.SummaryLabel.AutoSize = True
        Me.SummaryLabel.Location = New System.Drawing.Point(38, 36)
        Me.SummaryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SummaryLabel.Name = StringResources.GetCachedString(1276826385)
        Me.SummaryLabel.Size = New System.Drawing.Size(64, 13)
        Me.SummaryLabel.TabIndex = 2
        Me.SummaryLabel.Text = StringResources.GetCachedString(1276826466)
        Me.SummaryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.Location = New System.Drawing.Point(54, 15)
        Me.HeaderLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HeaderLabel.Name = StringResources.GetCachedString(1276826481)
        Me.HeaderLabel.Size = New System.Drawing.Size(48, 13)
        Me.HeaderLabel.TabIndex = 0
        Me.HeaderLabel.Text = StringResources.GetCachedString(1276826439)
        Me.HeaderLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(106, 1)
        Me.StartDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1277031346)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 1
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(190, 1)
        Me.EndDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1277031307)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 2
        '
        'PeriodLabel
        '
        Me.PeriodLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PeriodLabel.AutoSize = True
        Me.PeriodLabel.Location = New System.Drawing.Point(13, 4)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = StringResources.GetCachedString(1277031392)
        Me.PeriodLabel.Size = New System.Drawing.Size(92, 13)
        Me.PeriodLabel.TabIndex = 0
        Me.PeriodLabel.Text = StringResources.GetCachedString(1277008879)
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SelectAllCheckBox
        '
        Me.SelectAllCheckBox.AutoSize = True
        Me.SelectAllCheckBox.Location = New System.Drawing.Point(1, 96)
        Me.SelectAllCheckBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SelectAllCheckBox.Name = StringResources.GetCachedString(1277031360)
        Me.SelectAllCheckBox.Size = New System.Drawing.Size(186, 17)
        Me.SelectAllCheckBox.TabIndex = 5
        Me.SelectAllCheckBox.Text = StringResources.GetCachedString(1277031384)
        Me.SelectAllCheckBox.Visible = False
        '
        'FilterLabel
        '
        Me.FilterLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.FilterLabel.AutoSize = True
        Me.FilterLabel.Location = New System.Drawing.Point(36, 90)
        Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLabel.Name = StringResources.GetCachedString(1277031170)
        Me.FilterLabel.Size = New System.Drawing.Size(69, 26)
        Me.FilterLabel.TabIndex = 12
        Me.FilterLabel.Text = StringResources.GetCachedString(1277031190)
        Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FilterComboBox
        '
        Me.LayoutPanel.SetColumnSpan(Me.FilterComboBox, 2)
        Me.FilterComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterComboBox.FormattingEnabled = True
        Me.FilterComboBox.Location = New System.Drawing.Point(106, 91)
        Me.FilterComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FilterComboBox.Name = StringResources.GetCachedString(1277031287)
        Me.FilterComboBox.Size = New System.Drawing.Size(166, 21)
        Me.FilterComboBox.TabIndex = 13
        '
        'OptionsPanel
        '
        Me.OptionsPanel.AutoSize = True
        Me.OptionsPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OptionsPanel.Controls.Add(Me.ActiveCheckBox)
        Me.OptionsPanel.Controls.Add(Me.ExportCheck)
        Me.OptionsPanel.Controls.Add(Me.LookupCheckBox)
        Me.OptionsPanel.Controls.Add(Me.ActiveOnlyCheck)
        Me.OptionsPanel.Controls.Add(Me.IncludeCheckBox)
        Me.OptionsPanel.Controls.Add(Me.SelectAllCheckBox)
        Me.OptionsPanel.Controls.Add(Me.FirstRadioButton)
        Me.OptionsPanel.Controls.Add(Me.SecondRadioButton)
        Me.OptionsPanel.Controls.Add(Me.ThirdRadioButton)
        Me.OptionsPanel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.OptionsPanel.Location = New System.Drawing.Point(482, 214)
        Me.OptionsPanel.Name = StringResources.GetCachedString(1276899621)
        Me.OptionsPanel.Size = New System.Drawing.Size(188, 171)
        Me.OptionsPanel.TabIndex = 25
        '
        'LookupCheckBox
        '
        Me.LookupCheckBox.AutoSize = True
        Me.LookupCheckBox.Location = New System.Drawing.Point(1, 39)
        Me.LookupCheckBox.Margin = New System.Windows.Forms.Padding(1)
        Me.LookupCheckBox.Name = StringResources.GetCachedString(1277031243)
        Me.LookupCheckBox.Size = New System.Drawing.Size(129, 17)
        Me.LookupCheckBox.TabIndex = 2
        Me.LookupCheckBox.Text = StringResources.GetCachedString(1277030563)
        '
        'FirstRadioButton
        '
        Me.FirstRadioButton.AutoSize = True
        Me.FirstRadioButton.Checked = True
        Me.FirstRadioButton.Location = New System.Drawing.Point(1, 115)
        Me.FirstRadioButton.Margin = New System.Windows.Forms.Padding(1)
        Me.FirstRadioButton.Name = StringResources.GetCachedString(1277030589)
        Me.FirstRadioButton.Size = New System.Drawing.Size(127, 17)
        Me.FirstRadioButton.TabIndex = 6
        Me.FirstRadioButton.TabStop = True
        Me.FirstRadioButton.Text = StringResources.GetCachedString(1277030544)
        '
        'SecondRadioButton
        '
        Me.SecondRadioButton.AutoSize = True
        Me.SecondRadioButton.Location = New System.Drawing.Point(1, 134)
        Me.SecondRadioButton.Margin = New System.Windows.Forms.Padding(1)
        Me.SecondRadioButton.Name = StringResources.GetCachedString(1277030633)
        Me.SecondRadioButton.Size = New System.Drawing.Size(157, 17)
        Me.SecondRadioButton.TabIndex = 7
        Me.SecondRadioButton.Text = StringResources.GetCachedString(1277030604)
        '
        'ThirdRadioButton
        '
        Me.ThirdRadioButton.AutoSize = True
        Me.ThirdRadioButton.Location = New System.Drawing.Point(1, 153)
        Me.ThirdRadioButton.Margin = New System.Windows.Forms.Padding(1)
        Me.ThirdRadioButton.Name = StringResources.GetCachedString(1277030448)
        Me.ThirdRadioButton.Size = New System.Drawing.Size(180, 17)
        Me.ThirdRadioButton.TabIndex = 8
        Me.ThirdRadioButton.Text = StringResources.GetCachedString(1277030419)
        '
        'TypeComboBox
        '
        Me.LayoutPanel.SetColumnSpan(Me.TypeComboBox, 2)
        Me.TypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeComboBox.FormattingEnabled = True
        Me.TypeComboBox.Location = New System.Drawing.Point(106, 45)
        Me.TypeComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.TypeComboBox.Name = StringResources.GetCachedString(1276821538)
        Me.TypeComboBox.Size = New System.Drawing.Size(166, 21)
        Me.TypeComboBox.TabIndex = 7
        '
        'CriteriaLabel
        '
        Me.CriteriaLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CriteriaLabel.AutoSize = True
        Me.CriteriaLabel.Location = New System.Drawing.Point(14, 72)
        Me.CriteriaLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CriteriaLabel.Name = StringResources.GetCachedString(1277030517)
        Me.CriteriaLabel.Size = New System.Drawing.Size(91, 13)
        Me.CriteriaLabel.TabIndex = 9
        Me.CriteriaLabel.Text = StringResources.GetCachedString(1277030475)
        Me.CriteriaLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FieldComboBox
        '
        Me.LayoutPanel.SetColumnSpan(Me.FieldComboBox, 2)
        Me.FieldComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldComboBox.FormattingEnabled = True
        Me.FieldComboBox.Location = New System.Drawing.Point(106, 68)
        Me.FieldComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FieldComboBox.Name = StringResources.GetCachedString(1277030816)
        Me.FieldComboBox.Size = New System.Drawing.Size(166, 21)
        Me.FieldComboBox.TabIndex = 10
        '
        'FieldLabel
        '
        Me.FieldLabel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.FieldLabel.AutoSize = True
        Me.FieldLabel.Location = New System.Drawing.Point(14, 49)
        Me.FieldLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FieldLabel.Name = StringResources.GetCachedString(1276821790)
        Me.FieldLabel.Size = New System.Drawing.Size(91, 13)
        Me.FieldLabel.TabIndex = 6
        Me.FieldLabel.Text = StringResources.GetCachedString(1277030838)
        Me.FieldLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LayoutPanel
        '
        Me.LayoutPanel.AutoSize = True
        Me.LayoutPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LayoutPanel.ColumnCount = 4
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 105.0!))
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutPanel.Controls.Add(Me.PeriodLabel, 0, 0)
        Me.LayoutPanel.Controls.Add(Me.StartDatePicker, 1, 0)
        Me.LayoutPanel.Controls.Add(Me.FieldComboBox, 1, 3)
        Me.LayoutPanel.Controls.Add(Me.FilterLabel, 0, 5)
        Me.LayoutPanel.Controls.Add(Me.CriteriaLabel, 0, 3)
        Me.LayoutPanel.Controls.Add(Me.FieldLabel, 0, 2)
        Me.LayoutPanel.Controls.Add(Me.EndDatePicker, 2, 0)
        Me.LayoutPanel.Controls.Add(Me.HiddenButton, 3, 1)
        Me.LayoutPanel.Controls.Add(Me.TypeComboBox, 1, 2)
        Me.LayoutPanel.Controls.Add(Me.PeriodLabel2, 0, 1)
        Me.LayoutPanel.Controls.Add(Me.NotesTextBox, 1, 1)
        Me.LayoutPanel.Controls.Add(Me.ObservationTextBox, 2, 1)
        Me.LayoutPanel.Controls.Add(Me.ShowDetailsCheck, 0, 6)
        Me.LayoutPanel.Controls.Add(Me.StartDatePicker2, 1, 6)
        Me.LayoutPanel.Controls.Add(Me.FilterComboBox, 1, 5)
        Me.LayoutPanel.Controls.Add(Me.HintLabel, 3, 3)
        Me.LayoutPanel.Location = New System.Drawing.Point(-1, 231)
        Me.LayoutPanel.Margin = New System.Windows.Forms.Padding(1)
        Me.LayoutPanel.Name = StringResources.GetCachedString(1277030798)
        Me.LayoutPanel.RowCount = 7
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutPanel.Size = New System.Drawing.Size(422, 139)
        Me.LayoutPanel.TabIndex = 24
        '
        'HintLabel
        '
        Me.HintLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HintLabel.Location = New System.Drawing.Point(273, 72)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HintLabel.Name = StringResources.GetCachedString(1277030886)
        Me.HintLabel.Size = New System.Drawing.Size(149, 13)
        Me.HintLabel.TabIndex = 11
        Me.HintLabel.Text = StringResources.GetCachedString(1277030907)
        Me.HintLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeTextBox2
        '
        Me.CodeTextBox2.Location = New System.Drawing.Point(210, 188)
        Me.CodeTextBox2.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeTextBox2.MaxLength = 0
        Me.CodeTextBox2.Name = StringResources.GetCachedString(1276824201)
        Me.CodeTextBox2.ReadOnly = True
        Me.CodeTextBox2.Size = New System.Drawing.Size(385, 20)
        Me.CodeTextBox2.TabIndex = 19
        Me.CodeTextBox2.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(188, 187)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1277030879)
        Me.QuickSearchButton.TabIndex = 18
        Me.QuickSearchButton.TabStop = False
        '
        'NameTextBox2
        '
        Me.NameTextBox2.CaracterEspecialPermitir = ""
        Me.NameTextBox2.Location = New System.Drawing.Point(105, 188)
        Me.NameTextBox2.Margin = New System.Windows.Forms.Padding(1)
        Me.NameTextBox2.MaxLength = 10
        Me.NameTextBox2.Name = StringResources.GetCachedString(1276824307)
        Me.NameTextBox2.Size = New System.Drawing.Size(82, 20)
        Me.NameTextBox2.TabIndex = 17
        Me.NameTextBox2.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'HelpLinkLabel2
        '
        Me.HelpLinkLabel2.AutoSize = True
        Me.HelpLinkLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HelpLinkLabel2.Location = New System.Drawing.Point(9, 191)
        Me.HelpLinkLabel2.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLinkLabel2.Name = StringResources.GetCachedString(1276824086)
        Me.HelpLinkLabel2.Size = New System.Drawing.Size(93, 13)
        Me.HelpLinkLabel2.TabIndex = 16
        Me.HelpLinkLabel2.Text = StringResources.GetCachedString(1277030712)
        Me.HelpLinkLabel2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryForm8
        '
        Me.AcceptButton = Me.QueryButton
        Me.AutoSize = True
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 541)
        Me.Controls.Add(Me.CodeTextBox2)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.NameTextBox2)
        Me.Controls.Add(Me.HelpLinkLabel2)
        Me.Controls.Add(Me.LayoutPanel)
        Me.Controls.Add(Me.OptionsPanel)
        Me.Controls.Add(Me.CountLabel)
        Me.Controls.Add(Me.ResultsGrid)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.CodeLookupButton)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.DescriptionLookupButton)
        Me.Controls.Add(Me.StartCodeTextBox)
        Me.Controls.Add(Me.EndCodeTextBox)
        Me.Controls.Add(Me.EndLookupButton)
        Me.Controls.Add(Me.FilterTextBox)
        Me.Controls.Add(Me.StatusComboBox)
        Me.Controls.Add(Me.ResultsList)
        Me.Controls.Add(Me.CityTextBox)
        Me.Controls.Add(Me.StateTextBox)
        Me.Controls.Add(Me.PeriodGroup)
        Me.Controls.Add(Me.ClearLinkLabel)
        Me.Controls.Add(Me.StartLabel)
        Me.Controls.Add(Me.EndLabel)
        Me.Controls.Add(Me.ReportLinkLabel)
        Me.Controls.Add(Me.HelpLinkLabel)
        Me.Controls.Add(Me.SummaryLabel)
        Me.Controls.Add(Me.HeaderLabel)
        Me.Icon = CType(Me_resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 580)
        Me.Name = StringResources.GetCachedString(1277030672)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1277030766)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PeriodGroup.ResumeLayout(False)
        Me.PeriodGroup.PerformLayout()
        Me.OptionsPanel.ResumeLayout(False)
        Me.OptionsPanel.PerformLayout()
        Me.LayoutPanel.ResumeLayout(False)
        Me.LayoutPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents IncludeCheckBox As NORRARA.Visual.CheckBox
    ''' <summary>
    ''' Starts hidden, as do IncludeCheckBox and SelectAllCheckBox. The options panel flows top-down
    ''' and leaves no space for hidden controls, so showing one pushes the controls below it down.
    ''' </summary>
    Friend WithEvents ActiveCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents SearchButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Spans two rows of column 3 in LayoutPanel and starts hidden.
    ''' </summary>
    Friend WithEvents HiddenButton As System.Windows.Forms.Button
    Friend WithEvents ActiveOnlyCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ShowDetailsCheck As NORRARA.Visual.CheckBox
    Friend WithEvents ExportCheck As NORRARA.Visual.CheckBox
    Friend WithEvents CodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NameTextBox As NORRARA.Visual.TextBox
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents StartCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents EndCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents EndLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents FilterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ResultsList As NORRARA.Visual.ListView
    Friend WithEvents StatusColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents CityTextBox As NORRARA.Visual.TextBox
    Friend WithEvents StateTextBox As NORRARA.Visual.TextBox
    Friend WithEvents StartDatePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ObservationTextBox As NORRARA.Visual.TextBox
    Friend WithEvents NotesTextBox As NORRARA.Visual.TextBox
    ''' <summary>
    ''' Anchored on all four sides, so it grows with the form. CountLabel sits over its area with no
    ''' anchor.
    ''' </summary>
    Friend WithEvents ResultsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodGroup As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' This is the form's AcceptButton, so Enter triggers it.
    ''' </summary>
    Friend WithEvents QueryButton As NORRARA.Visual.ButtonConsultar
    ''' <summary>
    ''' This is the CancelButton and returns DialogResult.Cancel, so Esc closes the form.
    ''' </summary>
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents PeriodLabel2 As System.Windows.Forms.Label
    Friend WithEvents ClearLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents StartLabel As System.Windows.Forms.Label
    Friend WithEvents EndLabel As System.Windows.Forms.Label
    Friend WithEvents ReportLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents HelpLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents SummaryLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents SelectAllCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    Friend WithEvents FilterComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents OptionsPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LookupCheckBox As NORRARA.Visual.CheckBox
    ''' <summary>
    ''' The three radio buttons share OptionsPanel, so they form one group. This one starts checked.
    ''' </summary>
    Friend WithEvents FirstRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SecondRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ThirdRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents TypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CriteriaLabel As System.Windows.Forms.Label
    Friend WithEvents FieldComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FieldLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' The first column is fixed at 105 px, which lines its labels up with the controls placed at
    ''' x≈105 outside the panel.
    ''' </summary>
    Friend WithEvents LayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents CodeTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NameTextBox2 As NORRARA.Visual.TextBox
    Friend WithEvents HelpLinkLabel2 As NORRARA.Visual.LinkLabel

End Class
