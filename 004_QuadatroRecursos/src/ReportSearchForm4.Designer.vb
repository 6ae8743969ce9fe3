<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class ReportSearchForm4
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportSearchForm4))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.IncludeInactive = New NORRARA.Visual.CheckBox()
        Me.IncludePartial = New NORRARA.Visual.CheckBox()
        Me.CodeFilter = New NORRARA.Visual.TextBox()
        Me.CodeSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeDescription = New System.Windows.Forms.TextBox()
        Me.BranchList = New System.Windows.Forms.CheckedListBox()
        Me.SecondCodeFilter = New NORRARA.Visual.TextBox()
        Me.SecondSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.SecondDescription = New System.Windows.Forms.TextBox()
        Me.NameFilter = New NORRARA.Visual.TextBox()
        Me.NameSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NameDescription = New System.Windows.Forms.TextBox()
        Me.ReportTypeCombo = New System.Windows.Forms.ComboBox()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.DescriptionColumn = New System.Windows.Forms.ColumnHeader()
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.OptionByCategory = New NORRARA.Visual.CheckBox()
        Me.OptionByDate = New NORRARA.Visual.CheckBox()
        Me.OptionByCode = New NORRARA.Visual.CheckBox()
        Me.OptionByName = New NORRARA.Visual.CheckBox()
        Me.OptionByBranch = New NORRARA.Visual.CheckBox()
        Me.OptionByGroup = New NORRARA.Visual.CheckBox()
        Me.OptionByRegion = New NORRARA.Visual.CheckBox()
        Me.OptionByPeriod = New NORRARA.Visual.CheckBox()
        Me.FilterLabel = New System.Windows.Forms.Label()
        Me.PeriodOptionsGroup = New System.Windows.Forms.GroupBox()
        Me.RadioSummaryMode = New System.Windows.Forms.RadioButton()
        Me.RadioDetailMode = New System.Windows.Forms.RadioButton()
        Me.PeriodCombo = New System.Windows.Forms.ComboBox()
        Me.DaysTextBox = New System.Windows.Forms.TextBox()
        Me.CodeLink = New NORRARA.Visual.LinkLabel()
        Me.DaysLabel = New System.Windows.Forms.Label()
        Me.DetailGrid = New NORRARA.Visual.FlexGrid()
        Me.EmptyMessageLabel = New System.Windows.Forms.Label()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.CodeFilterLink = New NORRARA.Visual.LinkLabel()
        Me.ListPickLink = New NORRARA.Visual.LinkLabel()
        Me.SecondCodeLink = New NORRARA.Visual.LinkLabel()
        Me.NameLink = New NORRARA.Visual.LinkLabel()
        Me.CodeCaption = New System.Windows.Forms.Label()
        Me.NameCaption = New System.Windows.Forms.Label()
        Me.OptionsGroup.SuspendLayout()
        Me.PeriodOptionsGroup.SuspendLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(564, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.ViewButton.TabIndex = 39
        '
        'IncludeInactive
        '
        Me.IncludeInactive.AutoSize = True
        Me.IncludeInactive.Location = New System.Drawing.Point(285, 183)
        Me.IncludeInactive.Name = StringResources.GetCachedString(1276174370)
        Me.IncludeInactive.Size = New System.Drawing.Size(166, 17)
        Me.IncludeInactive.TabIndex = 12
        Me.IncludeInactive.Text = StringResources.GetCachedString(1276174394)
        '
        'IncludePartial
        '
        Me.IncludePartial.AutoSize = True
        Me.IncludePartial.Location = New System.Drawing.Point(105, 183)
        Me.IncludePartial.Name = StringResources.GetCachedString(1276174361)
        Me.IncludePartial.Size = New System.Drawing.Size(163, 17)
        Me.IncludePartial.TabIndex = 11
        Me.IncludePartial.Text = StringResources.GetCachedString(1276174451)
        '
        'CodeFilter
        '
        Me.CodeFilter.Location = New System.Drawing.Point(105, 162)
        Me.CodeFilter.MaxLength = 9
        Me.CodeFilter.Name = StringResources.GetCachedString(1276819789)
        Me.CodeFilter.Size = New System.Drawing.Size(67, 20)
        Me.CodeFilter.TabIndex = 8
        Me.CodeFilter.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'CodeSearchButton
        '
        Me.CodeSearchButton.Location = New System.Drawing.Point(173, 161)
        Me.CodeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearchButton.Name = StringResources.GetCachedString(1276823203)
        Me.CodeSearchButton.TabIndex = 9
        Me.CodeSearchButton.TabStop = False
        '
        'CodeDescription
        '
        Me.CodeDescription.Location = New System.Drawing.Point(195, 162)
        Me.CodeDescription.MaxLength = 0
        Me.CodeDescription.Name = StringResources.GetCachedString(1276823226)
        Me.CodeDescription.ReadOnly = True
        Me.CodeDescription.Size = New System.Drawing.Size(283, 20)
        Me.CodeDescription.TabIndex = 10
        Me.CodeDescription.TabStop = False
        '
        'BranchList
        '
        Me.BranchList.Location = New System.Drawing.Point(483, 132)
        Me.BranchList.Name = StringResources.GetCachedString(1276898961)
        Me.BranchList.Size = New System.Drawing.Size(208, 124)
        Me.BranchList.TabIndex = 29
        '
        'SecondCodeFilter
        '
        Me.SecondCodeFilter.Location = New System.Drawing.Point(105, 141)
        Me.SecondCodeFilter.MaxLength = 9
        Me.SecondCodeFilter.Name = StringResources.GetCachedString(1276174422)
        Me.SecondCodeFilter.Size = New System.Drawing.Size(67, 20)
        Me.SecondCodeFilter.TabIndex = 5
        Me.SecondCodeFilter.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'SecondSearchButton
        '
        Me.SecondSearchButton.Location = New System.Drawing.Point(173, 140)
        Me.SecondSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondSearchButton.Name = StringResources.GetCachedString(1277095365)
        Me.SecondSearchButton.TabIndex = 6
        Me.SecondSearchButton.TabStop = False
        '
        'SecondDescription
        '
        Me.SecondDescription.Location = New System.Drawing.Point(195, 141)
        Me.SecondDescription.MaxLength = 0
        Me.SecondDescription.Name = StringResources.GetCachedString(1276174763)
        Me.SecondDescription.ReadOnly = True
        Me.SecondDescription.Size = New System.Drawing.Size(283, 20)
        Me.SecondDescription.TabIndex = 7
        Me.SecondDescription.TabStop = False
        '
        'NameFilter
        '
        Me.NameFilter.Location = New System.Drawing.Point(105, 120)
        Me.NameFilter.MaxLength = 13
        Me.NameFilter.Name = StringResources.GetCachedString(1276953846)
        Me.NameFilter.Size = New System.Drawing.Size(88, 20)
        Me.NameFilter.TabIndex = 2
        Me.NameFilter.TipoDados = NORRARA.Visual.TiposDados.Inteiro
        '
        'NameSearchButton
        '
        Me.NameSearchButton.Location = New System.Drawing.Point(194, 119)
        Me.NameSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.NameSearchButton.Name = StringResources.GetCachedString(1276953756)
        Me.NameSearchButton.TabIndex = 3
        Me.NameSearchButton.TabStop = False
        '
        'NameDescription
        '
        Me.NameDescription.Location = New System.Drawing.Point(219, 120)
        Me.NameDescription.MaxLength = 0
        Me.NameDescription.Name = StringResources.GetCachedString(1276953739)
        Me.NameDescription.ReadOnly = True
        Me.NameDescription.Size = New System.Drawing.Size(259, 20)
        Me.NameDescription.TabIndex = 4
        Me.NameDescription.TabStop = False
        '
        'ReportTypeCombo
        '
        Me.ReportTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReportTypeCombo.Location = New System.Drawing.Point(105, 3)
        Me.ReportTypeCombo.Name = StringResources.GetCachedString(1276826195)
        Me.ReportTypeCombo.Size = New System.Drawing.Size(583, 21)
        Me.ReportTypeCombo.TabIndex = 0
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DescriptionColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(105, 27)
        Me.ResultList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultList.Size = New System.Drawing.Size(583, 82)
        Me.ResultList.TabIndex = 1
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.Text = StringResources.GetCachedString(1276826526)
        Me.DescriptionColumn.Width = 353
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Controls.Add(Me.OptionByCategory)
        Me.OptionsGroup.Controls.Add(Me.OptionByDate)
        Me.OptionsGroup.Controls.Add(Me.OptionByCode)
        Me.OptionsGroup.Controls.Add(Me.OptionByName)
        Me.OptionsGroup.Controls.Add(Me.OptionByBranch)
        Me.OptionsGroup.Controls.Add(Me.OptionByGroup)
        Me.OptionsGroup.Controls.Add(Me.OptionByRegion)
        Me.OptionsGroup.Controls.Add(Me.OptionByPeriod)
        Me.OptionsGroup.Controls.Add(Me.FilterLabel)
        Me.OptionsGroup.Location = New System.Drawing.Point(81, 263)
        Me.OptionsGroup.Name = StringResources.GetCachedString(1276174720)
        Me.OptionsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.OptionsGroup.Size = New System.Drawing.Size(478, 64)
        Me.OptionsGroup.TabIndex = 18
        Me.OptionsGroup.TabStop = False
        '
        'OptionByCategory
        '
        Me.OptionByCategory.AutoSize = True
        Me.OptionByCategory.Location = New System.Drawing.Point(333, 42)
        Me.OptionByCategory.Name = StringResources.GetCachedString(1276174736)
        Me.OptionByCategory.Size = New System.Drawing.Size(138, 17)
        Me.OptionByCategory.TabIndex = 26
        Me.OptionByCategory.Text = StringResources.GetCachedString(1276174820)
        '
        'OptionByDate
        '
        Me.OptionByDate.AutoSize = True
        Me.OptionByDate.Location = New System.Drawing.Point(333, 27)
        Me.OptionByDate.Name = StringResources.GetCachedString(1276174784)
        Me.OptionByDate.Size = New System.Drawing.Size(110, 17)
        Me.OptionByDate.TabIndex = 25
        Me.OptionByDate.Text = StringResources.GetCachedString(1276174811)
        '
        'OptionByCode
        '
        Me.OptionByCode.AutoSize = True
        Me.OptionByCode.Location = New System.Drawing.Point(333, 12)
        Me.OptionByCode.Name = StringResources.GetCachedString(1276174640)
        Me.OptionByCode.Size = New System.Drawing.Size(140, 17)
        Me.OptionByCode.TabIndex = 24
        Me.OptionByCode.Text = StringResources.GetCachedString(1276174596)
        '
        'OptionByName
        '
        Me.OptionByName.AutoSize = True
        Me.OptionByName.Location = New System.Drawing.Point(207, 27)
        Me.OptionByName.Name = StringResources.GetCachedString(1276174695)
        Me.OptionByName.Size = New System.Drawing.Size(63, 17)
        Me.OptionByName.TabIndex = 23
        Me.OptionByName.Text = StringResources.GetCachedString(1276174711)
        '
        'OptionByBranch
        '
        Me.OptionByBranch.AutoSize = True
        Me.OptionByBranch.Location = New System.Drawing.Point(207, 12)
        Me.OptionByBranch.Name = StringResources.GetCachedString(1276174657)
        Me.OptionByBranch.Size = New System.Drawing.Size(63, 17)
        Me.OptionByBranch.TabIndex = 22
        Me.OptionByBranch.Text = StringResources.GetCachedString(1276174673)
        '
        'OptionByGroup
        '
        Me.OptionByGroup.AutoSize = True
        Me.OptionByGroup.Location = New System.Drawing.Point(102, 42)
        Me.OptionByGroup.Name = StringResources.GetCachedString(1276178083)
        Me.OptionByGroup.Size = New System.Drawing.Size(63, 17)
        Me.OptionByGroup.TabIndex = 21
        Me.OptionByGroup.Text = StringResources.GetCachedString(1276178099)
        '
        'OptionByRegion
        '
        Me.OptionByRegion.AutoSize = True
        Me.OptionByRegion.Location = New System.Drawing.Point(102, 27)
        Me.OptionByRegion.Name = StringResources.GetCachedString(1276178109)
        Me.OptionByRegion.Size = New System.Drawing.Size(63, 17)
        Me.OptionByRegion.TabIndex = 20
        Me.OptionByRegion.Text = StringResources.GetCachedString(1276178061)
        '
        'OptionByPeriod
        '
        Me.OptionByPeriod.AutoSize = True
        Me.OptionByPeriod.Location = New System.Drawing.Point(102, 12)
        Me.OptionByPeriod.Name = StringResources.GetCachedString(1276178079)
        Me.OptionByPeriod.Size = New System.Drawing.Size(63, 17)
        Me.OptionByPeriod.TabIndex = 19
        Me.OptionByPeriod.Text = StringResources.GetCachedString(1276178159)
        '
        'FilterLabel
        '
        Me.FilterLabel.AutoSize = True
        Me.FilterLabel.Location = New System.Drawing.Point(15, 9)
        Me.FilterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLabel.Name = StringResources.GetCachedString(1276178169)
        Me.FilterLabel.Size = New System.Drawing.Size(76, 13)
        Me.FilterLabel.TabIndex = 51
        Me.FilterLabel.Text = StringResources.GetCachedString(1276178121)
        Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodOptionsGroup
        '
        Me.PeriodOptionsGroup.Controls.Add(Me.RadioSummaryMode)
        Me.PeriodOptionsGroup.Controls.Add(Me.RadioDetailMode)
        Me.PeriodOptionsGroup.Controls.Add(Me.PeriodCombo)
        Me.PeriodOptionsGroup.Controls.Add(Me.DaysTextBox)
        Me.PeriodOptionsGroup.Controls.Add(Me.CodeLink)
        Me.PeriodOptionsGroup.Controls.Add(Me.DaysLabel)
        Me.PeriodOptionsGroup.Location = New System.Drawing.Point(3, 194)
        Me.PeriodOptionsGroup.Name = StringResources.GetCachedString(1276177955)
        Me.PeriodOptionsGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.PeriodOptionsGroup.Size = New System.Drawing.Size(478, 64)
        Me.PeriodOptionsGroup.TabIndex = 13
        Me.PeriodOptionsGroup.TabStop = False
        '
        'RadioSummaryMode
        '
        Me.RadioSummaryMode.AutoSize = True
        Me.RadioSummaryMode.Location = New System.Drawing.Point(264, 39)
        Me.RadioSummaryMode.Name = StringResources.GetCachedString(1276177977)
        Me.RadioSummaryMode.Size = New System.Drawing.Size(74, 17)
        Me.RadioSummaryMode.TabIndex = 17
        Me.RadioSummaryMode.TabStop = True
        Me.RadioSummaryMode.Text = StringResources.GetCachedString(1276177932)
        '
        'RadioDetailMode
        '
        Me.RadioDetailMode.AutoSize = True
        Me.RadioDetailMode.Checked = True
        Me.RadioDetailMode.Location = New System.Drawing.Point(192, 39)
        Me.RadioDetailMode.Name = StringResources.GetCachedString(1276177949)
        Me.RadioDetailMode.Size = New System.Drawing.Size(70, 17)
        Me.RadioDetailMode.TabIndex = 16
        Me.RadioDetailMode.TabStop = True
        Me.RadioDetailMode.Text = StringResources.GetCachedString(1276178035)
        '
        'PeriodCombo
        '
        Me.PeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodCombo.Location = New System.Drawing.Point(102, 12)
        Me.PeriodCombo.Name = StringResources.GetCachedString(1277098163)
        Me.PeriodCombo.Size = New System.Drawing.Size(370, 21)
        Me.PeriodCombo.TabIndex = 14
        '
        'DaysTextBox
        '
        Me.DaysTextBox.Location = New System.Drawing.Point(102, 36)
        Me.DaysTextBox.MaxLength = 10
        Me.DaysTextBox.Name = StringResources.GetCachedString(1276177987)
        Me.DaysTextBox.Size = New System.Drawing.Size(82, 21)
        Me.DaysTextBox.TabIndex = 15
        Me.DaysTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CodeLink
        '
        Me.CodeLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.CodeLink.Location = New System.Drawing.Point(6, 12)
        Me.CodeLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLink.Name = StringResources.GetCachedString(1277092220)
        Me.CodeLink.Size = New System.Drawing.Size(91, 19)
        Me.CodeLink.TabIndex = 50
        Me.CodeLink.Text = StringResources.GetCachedString(1277104677)
        Me.CodeLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DaysLabel
        '
        Me.DaysLabel.Location = New System.Drawing.Point(6, 39)
        Me.DaysLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DaysLabel.Name = StringResources.GetCachedString(1276178015)
        Me.DaysLabel.Size = New System.Drawing.Size(91, 16)
        Me.DaysLabel.TabIndex = 49
        Me.DaysLabel.Text = StringResources.GetCachedString(1276178355)
        Me.DaysLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowMoveRows = False
        Me.DetailGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetailGrid.AutoRedraw = True
        Me.DetailGrid.Location = New System.Drawing.Point(6, 264)
        Me.DetailGrid.Name = StringResources.GetCachedString(1276644680)
        Me.DetailGrid.ShowLineNumbers = True
        Me.DetailGrid.Size = New System.Drawing.Size(685, 163)
        Me.DetailGrid.TabIndex = 31
        '
        'EmptyMessageLabel
        '
        Me.EmptyMessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.EmptyMessageLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmptyMessageLabel.ForeColor = System.Drawing.Color.Gray
        Me.EmptyMessageLabel.Location = New System.Drawing.Point(142, 330)
        Me.EmptyMessageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmptyMessageLabel.Name = StringResources.GetCachedString(1276644651)
        Me.EmptyMessageLabel.Size = New System.Drawing.Size(412, 31)
        Me.EmptyMessageLabel.TabIndex = 43
        Me.EmptyMessageLabel.Text = StringResources.GetCachedString(1276826572)
        Me.EmptyMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.ViewButton)
        Me.ButtonPanel.Controls.Add(Me.SearchButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 433)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(694, 42)
        Me.ButtonPanel.TabIndex = 32
        Me.ButtonPanel.TabStop = False
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(500, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = StringResources.GetCachedString(1276644028)
        Me.SearchButton.TabIndex = 38
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 40
        '
        'CodeFilterLink
        '
        Me.CodeFilterLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.CodeFilterLink.Location = New System.Drawing.Point(-39, 162)
        Me.CodeFilterLink.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeFilterLink.Name = StringResources.GetCachedString(1276823151)
        Me.CodeFilterLink.Size = New System.Drawing.Size(139, 19)
        Me.CodeFilterLink.TabIndex = 47
        Me.CodeFilterLink.Text = StringResources.GetCachedString(1276685264)
        Me.CodeFilterLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ListPickLink
        '
        Me.ListPickLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.ListPickLink.Location = New System.Drawing.Point(483, 117)
        Me.ListPickLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ListPickLink.Name = StringResources.GetCachedString(1276824086)
        Me.ListPickLink.Size = New System.Drawing.Size(40, 19)
        Me.ListPickLink.TabIndex = 48
        Me.ListPickLink.Text = StringResources.GetCachedString(1276684513)
        '
        'SecondCodeLink
        '
        Me.SecondCodeLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.SecondCodeLink.Location = New System.Drawing.Point(-39, 141)
        Me.SecondCodeLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SecondCodeLink.Name = StringResources.GetCachedString(1276178311)
        Me.SecondCodeLink.Size = New System.Drawing.Size(139, 19)
        Me.SecondCodeLink.TabIndex = 45
        Me.SecondCodeLink.Text = StringResources.GetCachedString(1276693586)
        Me.SecondCodeLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameLink
        '
        Me.NameLink.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.NameLink.Location = New System.Drawing.Point(-39, 120)
        Me.NameLink.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLink.Name = StringResources.GetCachedString(1276953644)
        Me.NameLink.Size = New System.Drawing.Size(139, 19)
        Me.NameLink.TabIndex = 44
        Me.NameLink.Text = StringResources.GetCachedString(1276953661)
        Me.NameLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeCaption
        '
        Me.CodeCaption.Location = New System.Drawing.Point(33, 27)
        Me.CodeCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeCaption.Name = StringResources.GetCachedString(1276826385)
        Me.CodeCaption.Size = New System.Drawing.Size(67, 19)
        Me.CodeCaption.TabIndex = 42
        Me.CodeCaption.Text = StringResources.GetCachedString(1276826466)
        Me.CodeCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NameCaption
        '
        Me.NameCaption.Location = New System.Drawing.Point(33, 3)
        Me.NameCaption.Margin = New System.Windows.Forms.Padding(0)
        Me.NameCaption.Name = StringResources.GetCachedString(1276826481)
        Me.NameCaption.Size = New System.Drawing.Size(67, 19)
        Me.NameCaption.TabIndex = 41
        Me.NameCaption.Text = StringResources.GetCachedString(1276826439)
        Me.NameCaption.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReportSearchForm4
        '
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 475)
        Me.Controls.Add(Me.EmptyMessageLabel)
        Me.Controls.Add(Me.IncludeInactive)
        Me.Controls.Add(Me.IncludePartial)
        Me.Controls.Add(Me.CodeFilter)
        Me.Controls.Add(Me.CodeSearchButton)
        Me.Controls.Add(Me.CodeDescription)
        Me.Controls.Add(Me.BranchList)
        Me.Controls.Add(Me.SecondCodeFilter)
        Me.Controls.Add(Me.SecondSearchButton)
        Me.Controls.Add(Me.SecondDescription)
        Me.Controls.Add(Me.NameFilter)
        Me.Controls.Add(Me.NameSearchButton)
        Me.Controls.Add(Me.NameDescription)
        Me.Controls.Add(Me.ReportTypeCombo)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.OptionsGroup)
        Me.Controls.Add(Me.PeriodOptionsGroup)
        Me.Controls.Add(Me.CodeFilterLink)
        Me.Controls.Add(Me.ListPickLink)
        Me.Controls.Add(Me.SecondCodeLink)
        Me.Controls.Add(Me.NameLink)
        Me.Controls.Add(Me.CodeCaption)
        Me.Controls.Add(Me.NameCaption)
        Me.Controls.Add(Me.DetailGrid)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1276178328)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276178423)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.OptionsGroup.ResumeLayout(False)
        Me.OptionsGroup.PerformLayout()
        Me.PeriodOptionsGroup.ResumeLayout(False)
        Me.PeriodOptionsGroup.PerformLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents IncludeInactive As NORRARA.Visual.CheckBox
    Friend WithEvents IncludePartial As NORRARA.Visual.CheckBox
    Friend WithEvents CodeFilter As NORRARA.Visual.TextBox
    Friend WithEvents CodeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeDescription As System.Windows.Forms.TextBox
    Friend WithEvents BranchList As System.Windows.Forms.CheckedListBox
    Friend WithEvents SecondCodeFilter As NORRARA.Visual.TextBox
    Friend WithEvents SecondSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents SecondDescription As System.Windows.Forms.TextBox
    Friend WithEvents NameFilter As NORRARA.Visual.TextBox
    Friend WithEvents NameSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NameDescription As System.Windows.Forms.TextBox
    Friend WithEvents ReportTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultList As NORRARA.Visual.ListView
    Friend WithEvents OptionByCategory As NORRARA.Visual.CheckBox
    Friend WithEvents OptionByDate As NORRARA.Visual.CheckBox
    Friend WithEvents OptionByCode As NORRARA.Visual.CheckBox
    Friend WithEvents OptionByName As NORRARA.Visual.CheckBox
    Friend WithEvents OptionByBranch As NORRARA.Visual.CheckBox
    Friend WithEvents OptionByGroup As NORRARA.Visual.CheckBox
    Friend WithEvents OptionByRegion As NORRARA.Visual.CheckBox
    Friend WithEvents OptionByPeriod As NORRARA.Visual.CheckBox
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents RadioSummaryMode As System.Windows.Forms.RadioButton
    Friend WithEvents RadioDetailMode As System.Windows.Forms.RadioButton
    Friend WithEvents PeriodCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DaysTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeLink As NORRARA.Visual.LinkLabel
    Friend WithEvents DaysLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodOptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DetailGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents EmptyMessageLabel As System.Windows.Forms.Label
    Friend WithEvents ViewButton As NORRARA.Visual.ButtonVisualizar
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonConsultar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents CodeFilterLink As NORRARA.Visual.LinkLabel
    Friend WithEvents ListPickLink As NORRARA.Visual.LinkLabel
    Friend WithEvents SecondCodeLink As NORRARA.Visual.LinkLabel
    Friend WithEvents NameLink As NORRARA.Visual.LinkLabel
    Friend WithEvents CodeCaption As System.Windows.Forms.Label
    Friend WithEvents NameCaption As System.Windows.Forms.Label
End Class
