Partial NotInheritable Class QueryForm23
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryForm23))
        Me.FormToolTip = New System.Windows.Forms.ToolTip(Me.Components)
        Me.AllItemsCheck = New NORRARA.Visual.CheckBox()
        Me.EndDateLabel = New System.Windows.Forms.Label()
        Me.DocumentLabel = New System.Windows.Forms.Label()
        Me.CustomerLabel = New System.Windows.Forms.Label()
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar()
        Me.ResultList = New NORRARA.Visual.ListView()
        Me.ResultColumn = New System.Windows.Forms.ColumnHeader()
        Me.FilterGroup = New System.Windows.Forms.GroupBox()
        Me.OptionsList = New System.Windows.Forms.CheckedListBox()
        Me.ResetLink = New NORRARA.Visual.LinkLabel()
        Me.FirstFilterBox = New System.Windows.Forms.TextBox()
        Me.SearchTextBox = New NORRARA.Visual.TextBox()
        Me.PeriodCombo = New System.Windows.Forms.ComboBox()
        Me.CodeFromBox = New System.Windows.Forms.TextBox()
        Me.CodeLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeToBox = New NORRARA.Visual.TextBox()
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.DescriptionLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DescriptionToBox = New NORRARA.Visual.TextBox()
        Me.IncludeCanceledCheck = New NORRARA.Visual.CheckBox()
        Me.StatusCombo = New System.Windows.Forms.ComboBox()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.DocumentBox = New System.Windows.Forms.TextBox()
        Me.DocumentLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.DocumentToBox = New NORRARA.Visual.TextBox()
        Me.CustomerBox = New NORRARA.Visual.TextBox()
        Me.CustomerLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CustomerNameBox = New System.Windows.Forms.TextBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.IssueStartPicker = New System.Windows.Forms.DateTimePicker()
        Me.IssueEndPicker = New System.Windows.Forms.DateTimePicker()
        Me.SortCombo = New System.Windows.Forms.ComboBox()
        Me.GroupCombo = New System.Windows.Forms.ComboBox()
        Me.ResultGrid = New NORRARA.Visual.FlexGrid()
        Me.RecordCountLabel = New System.Windows.Forms.Label()
        Me.PeriodGroup = New System.Windows.Forms.GroupBox()
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.SelectAllLink = New NORRARA.Visual.LinkLabel()
        Me.ClearSelectionLink = New NORRARA.Visual.LinkLabel()
        Me.PrintLink = New NORRARA.Visual.LinkLabel()
        Me.ExportLink = New NORRARA.Visual.LinkLabel()
        Me.ResultListLabel = New System.Windows.Forms.Label()
        Me.PeriodLabel = New System.Windows.Forms.Label()
        Me.CodeTextBox = New System.Windows.Forms.TextBox()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.NotesToBox = New NORRARA.Visual.TextBox()
        Me.HelpLink = New NORRARA.Visual.LinkLabel()
        Me.FilterGroup.SuspendLayout()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PeriodGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'AllItemsCheck
        '
        Me.AllItemsCheck.Appearance = System.Windows.Forms.Appearance.Button
        Me.AllItemsCheck.AutoSize = True
        Me.AllItemsCheck.Location = New System.Drawing.Point(321, 196)
        Me.AllItemsCheck.Name = StringResources.GetCachedString(1276269848)
        Me.AllItemsCheck.Size = New System.Drawing.Size(66, 23)
        Me.AllItemsCheck.TabIndex = 22
        Me.AllItemsCheck.Text = StringResources.GetCachedString(1276269928)
        Me.AllItemsCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.FormToolTip.SetToolTip(Me.AllItemsCheck, StringResources.GetCachedString(1276269945))
        '
        'EndDateLabel
        '
        Me.EndDateLabel.Location = New System.Drawing.Point(363, 176)
        Me.EndDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EndDateLabel.Name = StringResources.GetCachedString(1276269242)
        Me.EndDateLabel.Size = New System.Drawing.Size(157, 19)
        Me.EndDateLabel.TabIndex = 42
        Me.EndDateLabel.Text = StringResources.GetCachedString(1276269197)
        Me.EndDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.FormToolTip.SetToolTip(Me.EndDateLabel, StringResources.GetCachedString(1277051950))
        '
        'DocumentLabel
        '
        Me.DocumentLabel.Location = New System.Drawing.Point(-60, 223)
        Me.DocumentLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentLabel.Name = StringResources.GetCachedString(1276821790)
        Me.DocumentLabel.Size = New System.Drawing.Size(157, 19)
        Me.DocumentLabel.TabIndex = 23
        Me.DocumentLabel.Text = StringResources.GetCachedString(1276269285)
        Me.DocumentLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.FormToolTip.SetToolTip(Me.DocumentLabel, StringResources.GetCachedString(1277051950))
        '
        'CustomerLabel
        '
        Me.CustomerLabel.Location = New System.Drawing.Point(0, 196)
        Me.CustomerLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CustomerLabel.Name = StringResources.GetCachedString(1276120903)
        Me.CustomerLabel.Size = New System.Drawing.Size(97, 19)
        Me.CustomerLabel.TabIndex = 20
        Me.CustomerLabel.Text = StringResources.GetCachedString(1276269305)
        Me.CustomerLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.FormToolTip.SetToolTip(Me.CustomerLabel, StringResources.GetCachedString(1276260020))
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(564, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.ViewButton.TabIndex = 1
        '
        'ResultList
        '
        Me.ResultList.CheckBoxes = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumn})
        Me.ResultList.FullRowSelect = True
        Me.ResultList.Location = New System.Drawing.Point(102, 27)
        Me.ResultList.Name = StringResources.GetCachedString(1276826507)
        Me.ResultList.Size = New System.Drawing.Size(586, 76)
        Me.ResultList.TabIndex = 3
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'ResultColumn
        '
        Me.ResultColumn.Text = StringResources.GetCachedString(1276826526)
        Me.ResultColumn.Width = 353
        '
        'FilterGroup
        '
        Me.FilterGroup.Controls.Add(Me.OptionsList)
        Me.FilterGroup.Controls.Add(Me.ResetLink)
        Me.FilterGroup.Location = New System.Drawing.Point(414, 102)
        Me.FilterGroup.Name = StringResources.GetCachedString(1276898945)
        Me.FilterGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.FilterGroup.Size = New System.Drawing.Size(274, 159)
        Me.FilterGroup.TabIndex = 28
        Me.FilterGroup.TabStop = False
        Me.FilterGroup.Visible = False
        '
        'OptionsList
        '
        Me.OptionsList.Location = New System.Drawing.Point(6, 28)
        Me.OptionsList.Name = StringResources.GetCachedString(1276898961)
        Me.OptionsList.Size = New System.Drawing.Size(262, 124)
        Me.OptionsList.TabIndex = 0
        '
        'ResetLink
        '
        Me.ResetLink.AutoSize = True
        Me.ResetLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ResetLink.Location = New System.Drawing.Point(3, 12)
        Me.ResetLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ResetLink.Name = StringResources.GetCachedString(1276824086)
        Me.ResetLink.Size = New System.Drawing.Size(41, 13)
        Me.ResetLink.TabIndex = 1
        Me.ResetLink.Text = StringResources.GetCachedString(1276684513)
        '
        'FirstFilterBox
        '
        Me.FirstFilterBox.Location = New System.Drawing.Point(522, 196)
        Me.FirstFilterBox.MaxLength = 30
        Me.FirstFilterBox.Name = StringResources.GetCachedString(1277105605)
        Me.FirstFilterBox.Size = New System.Drawing.Size(166, 20)
        Me.FirstFilterBox.TabIndex = 44
        Me.FirstFilterBox.Visible = False
        '
        'SearchTextBox
        '
        Me.SearchTextBox.CaracterEspecialPermitir = String.Empty
        Me.SearchTextBox.Location = New System.Drawing.Point(522, 218)
        Me.SearchTextBox.MaxLength = 13
        Me.SearchTextBox.Name = StringResources.GetCachedString(1276269266)
        Me.SearchTextBox.Size = New System.Drawing.Size(82, 20)
        Me.SearchTextBox.TabIndex = 46
        Me.SearchTextBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'PeriodCombo
        '
        Me.PeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodCombo.Location = New System.Drawing.Point(102, 3)
        Me.PeriodCombo.Name = StringResources.GetCachedString(1276826195)
        Me.PeriodCombo.Size = New System.Drawing.Size(586, 21)
        Me.PeriodCombo.TabIndex = 1
        '
        'CodeNameBox
        '
        Me.CodeFromBox.Location = New System.Drawing.Point(228, 130)
        Me.CodeFromBox.MaxLength = 0
        Me.CodeFromBox.Name = StringResources.GetCachedString(1276953739)
        Me.CodeFromBox.ReadOnly = True
        Me.CodeFromBox.Size = New System.Drawing.Size(183, 20)
        Me.CodeFromBox.TabIndex = 11
        Me.CodeFromBox.TabStop = False
        '
        'CodeLookupButton
        '
        Me.CodeLookupButton.Location = New System.Drawing.Point(206, 129)
        Me.CodeLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLookupButton.Name = StringResources.GetCachedString(1276953756)
        Me.CodeLookupButton.TabIndex = 10
        Me.CodeLookupButton.TabStop = False
        '
        'CodeBox
        '
        Me.CodeToBox.CaracterEspecialPermitir = String.Empty
        Me.CodeToBox.Location = New System.Drawing.Point(102, 130)
        Me.CodeToBox.MaxLength = 13
        Me.CodeToBox.Name = StringResources.GetCachedString(1276953846)
        Me.CodeToBox.Size = New System.Drawing.Size(103, 20)
        Me.CodeToBox.TabIndex = 9
        Me.CodeToBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'DescriptionNameBox
        '
        Me.DescriptionBox.Location = New System.Drawing.Point(207, 151)
        Me.DescriptionBox.MaxLength = 0
        Me.DescriptionBox.Name = StringResources.GetCachedString(1277031163)
        Me.DescriptionBox.ReadOnly = True
        Me.DescriptionBox.Size = New System.Drawing.Size(204, 20)
        Me.DescriptionBox.TabIndex = 15
        Me.DescriptionBox.TabStop = False
        '
        'DescriptionLookupButton
        '
        Me.DescriptionLookupButton.Location = New System.Drawing.Point(185, 150)
        Me.DescriptionLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionLookupButton.Name = StringResources.GetCachedString(1277031119)
        Me.DescriptionLookupButton.TabIndex = 14
        Me.DescriptionLookupButton.TabStop = False
        '
        'DescriptionToBox
        '
        Me.DescriptionToBox.CaracterEspecialPermitir = String.Empty
        Me.DescriptionToBox.Location = New System.Drawing.Point(102, 151)
        Me.DescriptionToBox.MaxLength = 10
        Me.DescriptionToBox.Name = StringResources.GetCachedString(1277030970)
        Me.DescriptionToBox.Size = New System.Drawing.Size(82, 20)
        Me.DescriptionToBox.TabIndex = 13
        Me.DescriptionToBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'IncludeCanceledCheck
        '
        Me.IncludeCanceledCheck.AutoSize = True
        Me.IncludeCanceledCheck.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IncludeCanceledCheck.Location = New System.Drawing.Point(409, 133)
        Me.IncludeCanceledCheck.Name = StringResources.GetCachedString(1276269088)
        Me.IncludeCanceledCheck.Size = New System.Drawing.Size(111, 17)
        Me.IncludeCanceledCheck.TabIndex = 32
        Me.IncludeCanceledCheck.Text = StringResources.GetCachedString(1276269112)
        '
        'StatusCombo
        '
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.Location = New System.Drawing.Point(102, 220)
        Me.StatusCombo.Name = StringResources.GetCachedString(1276821538)
        Me.StatusCombo.Size = New System.Drawing.Size(217, 21)
        Me.StatusCombo.TabIndex = 24
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Location = New System.Drawing.Point(102, 196)
        Me.TypeCombo.Name = StringResources.GetCachedString(1276256952)
        Me.TypeCombo.Size = New System.Drawing.Size(217, 21)
        Me.TypeCombo.TabIndex = 21
        '
        'DocumentBox
        '
        Me.DocumentBox.Location = New System.Drawing.Point(522, 151)
        Me.DocumentBox.MaxLength = 40
        Me.DocumentBox.Name = StringResources.GetCachedString(1276137096)
        Me.DocumentBox.Size = New System.Drawing.Size(73, 20)
        Me.DocumentBox.TabIndex = 36
        Me.DocumentBox.Visible = False
        '
        'DocumentLookupButton
        '
        Me.DocumentLookupButton.Location = New System.Drawing.Point(667, 150)
        Me.DocumentLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.DocumentLookupButton.Name = StringResources.GetCachedString(1276137143)
        Me.DocumentLookupButton.TabIndex = 39
        Me.DocumentLookupButton.TabStop = False
        '
        'DocumentToBox
        '
        Me.DocumentToBox.CaracterEspecialPermitir = String.Empty
        Me.DocumentToBox.Location = New System.Drawing.Point(522, 151)
        Me.DocumentToBox.MaxLength = 40
        Me.DocumentToBox.Name = StringResources.GetCachedString(1276942286)
        Me.DocumentToBox.Size = New System.Drawing.Size(144, 20)
        Me.DocumentToBox.TabIndex = 37
        Me.DocumentToBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'CustomerBox
        '
        Me.CustomerBox.CaracterEspecialPermitir = String.Empty
        Me.CustomerBox.Location = New System.Drawing.Point(102, 109)
        Me.CustomerBox.MaxLength = 10
        Me.CustomerBox.Name = StringResources.GetCachedString(1276819789)
        Me.CustomerBox.Size = New System.Drawing.Size(82, 20)
        Me.CustomerBox.TabIndex = 5
        Me.CustomerBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'CustomerLookupButton
        '
        Me.CustomerLookupButton.Location = New System.Drawing.Point(185, 108)
        Me.CustomerLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CustomerLookupButton.Name = StringResources.GetCachedString(1276823203)
        Me.CustomerLookupButton.TabIndex = 6
        Me.CustomerLookupButton.TabStop = False
        '
        'CustomerNameBox
        '
        Me.CustomerNameBox.Location = New System.Drawing.Point(207, 109)
        Me.CustomerNameBox.MaxLength = 0
        Me.CustomerNameBox.Name = StringResources.GetCachedString(1276823226)
        Me.CustomerNameBox.ReadOnly = True
        Me.CustomerNameBox.Size = New System.Drawing.Size(204, 20)
        Me.CustomerNameBox.TabIndex = 7
        Me.CustomerNameBox.TabStop = False
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(606, 109)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276821594)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 31
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(522, 109)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276822415)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 30
        '
        'IssueStartPicker
        '
        Me.IssueStartPicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.IssueStartPicker.Location = New System.Drawing.Point(606, 130)
        Me.IssueStartPicker.Name = StringResources.GetCachedString(1276269075)
        Me.IssueStartPicker.Size = New System.Drawing.Size(82, 20)
        Me.IssueStartPicker.TabIndex = 34
        '
        'IssueEndPicker
        '
        Me.IssueEndPicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.IssueEndPicker.Location = New System.Drawing.Point(522, 130)
        Me.IssueEndPicker.Name = StringResources.GetCachedString(1276269156)
        Me.IssueEndPicker.Size = New System.Drawing.Size(82, 20)
        Me.IssueEndPicker.TabIndex = 33
        '
        'SortCombo
        '
        Me.SortCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SortCombo.Location = New System.Drawing.Point(522, 173)
        Me.SortCombo.Name = StringResources.GetCachedString(1276269173)
        Me.SortCombo.Size = New System.Drawing.Size(166, 21)
        Me.SortCombo.TabIndex = 38
        '
        'GroupCombo
        '
        Me.GroupCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GroupCombo.Location = New System.Drawing.Point(414, 109)
        Me.GroupCombo.Name = StringResources.GetCachedString(1276269135)
        Me.GroupCombo.Size = New System.Drawing.Size(106, 21)
        Me.GroupCombo.TabIndex = 29
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ResultGrid.Location = New System.Drawing.Point(6, 271)
        Me.ResultGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ResultGrid.ShowLineNumbers = True
        Me.ResultGrid.Size = New System.Drawing.Size(682, 192)
        Me.ResultGrid.TabIndex = 47
        '
        'RecordCountLabel
        '
        Me.RecordCountLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RecordCountLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RecordCountLabel.ForeColor = System.Drawing.Color.Gray
        Me.RecordCountLabel.Location = New System.Drawing.Point(141, 352)
        Me.RecordCountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RecordCountLabel.Name = StringResources.GetCachedString(1276644651)
        Me.RecordCountLabel.Size = New System.Drawing.Size(412, 31)
        Me.RecordCountLabel.TabIndex = 48
        Me.RecordCountLabel.Text = StringResources.GetCachedString(1276826572)
        Me.RecordCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PeriodGroup
        '
        Me.PeriodGroup.Controls.Add(Me.ViewButton)
        Me.PeriodGroup.Controls.Add(Me.SearchButton)
        Me.PeriodGroup.Controls.Add(Me.CloseButton)
        Me.PeriodGroup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PeriodGroup.Location = New System.Drawing.Point(0, 466)
        Me.PeriodGroup.Name = StringResources.GetCachedString(1276820286)
        Me.PeriodGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.PeriodGroup.Size = New System.Drawing.Size(694, 42)
        Me.PeriodGroup.TabIndex = 49
        Me.PeriodGroup.TabStop = False
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(500, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = StringResources.GetCachedString(1276644028)
        Me.SearchButton.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(628, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 2
        '
        'StartDateLabel
        '
        Me.StartDateLabel.Location = New System.Drawing.Point(452, 199)
        Me.StartDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartDateLabel.Name = StringResources.GetCachedString(1276939334)
        Me.StartDateLabel.Size = New System.Drawing.Size(67, 19)
        Me.StartDateLabel.TabIndex = 43
        Me.StartDateLabel.Text = StringResources.GetCachedString(1276647716)
        Me.StartDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.StartDateLabel.Visible = False
        '
        'TypeLabel
        '
        Me.TypeLabel.Location = New System.Drawing.Point(419, 221)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = StringResources.GetCachedString(1276269149)
        Me.TypeLabel.Size = New System.Drawing.Size(100, 13)
        Me.TypeLabel.TabIndex = 45
        Me.TypeLabel.Text = StringResources.GetCachedString(1276927241)
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SelectAllLink
        '
        Me.SelectAllLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SelectAllLink.Location = New System.Drawing.Point(-42, 130)
        Me.SelectAllLink.Margin = New System.Windows.Forms.Padding(0)
        Me.SelectAllLink.Name = StringResources.GetCachedString(1276953644)
        Me.SelectAllLink.Size = New System.Drawing.Size(139, 19)
        Me.SelectAllLink.TabIndex = 8
        Me.SelectAllLink.Text = StringResources.GetCachedString(1276953661)
        Me.SelectAllLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ClearSelectionLink
        '
        Me.ClearSelectionLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClearSelectionLink.Location = New System.Drawing.Point(6, 151)
        Me.ClearSelectionLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearSelectionLink.Name = StringResources.GetCachedString(1277030987)
        Me.ClearSelectionLink.Size = New System.Drawing.Size(91, 19)
        Me.ClearSelectionLink.TabIndex = 12
        Me.ClearSelectionLink.Text = StringResources.GetCachedString(1276908546)
        Me.ClearSelectionLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PrintLink
        '
        Me.PrintLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PrintLink.Location = New System.Drawing.Point(444, 151)
        Me.PrintLink.Margin = New System.Windows.Forms.Padding(0)
        Me.PrintLink.Name = StringResources.GetCachedString(1276941365)
        Me.PrintLink.Size = New System.Drawing.Size(73, 19)
        Me.PrintLink.TabIndex = 35
        Me.PrintLink.Text = StringResources.GetCachedString(1276927455)
        Me.PrintLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ExportLink
        '
        Me.ExportLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ExportLink.Location = New System.Drawing.Point(30, 109)
        Me.ExportLink.Margin = New System.Windows.Forms.Padding(0)
        Me.ExportLink.Name = StringResources.GetCachedString(1276823151)
        Me.ExportLink.Size = New System.Drawing.Size(67, 19)
        Me.ExportLink.TabIndex = 4
        Me.ExportLink.Text = StringResources.GetCachedString(1276829666)
        Me.ExportLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ResultListLabel
        '
        Me.ResultListLabel.Location = New System.Drawing.Point(30, 27)
        Me.ResultListLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ResultListLabel.Name = StringResources.GetCachedString(1276826385)
        Me.ResultListLabel.Size = New System.Drawing.Size(67, 19)
        Me.ResultListLabel.TabIndex = 2
        Me.ResultListLabel.Text = StringResources.GetCachedString(1276826466)
        Me.ResultListLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PeriodLabel
        '
        Me.PeriodLabel.Location = New System.Drawing.Point(30, 3)
        Me.PeriodLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PeriodLabel.Name = StringResources.GetCachedString(1276826481)
        Me.PeriodLabel.Size = New System.Drawing.Size(67, 19)
        Me.PeriodLabel.TabIndex = 0
        Me.PeriodLabel.Text = StringResources.GetCachedString(1276826439)
        Me.PeriodLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeTextBox
        '
        Me.CodeTextBox.Location = New System.Drawing.Point(207, 173)
        Me.CodeTextBox.MaxLength = 0
        Me.CodeTextBox.Name = StringResources.GetCachedString(1276822047)
        Me.CodeTextBox.ReadOnly = True
        Me.CodeTextBox.Size = New System.Drawing.Size(204, 20)
        Me.CodeTextBox.TabIndex = 19
        Me.CodeTextBox.TabStop = False
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(185, 172)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1276822132)
        Me.QuickSearchButton.TabIndex = 18
        Me.QuickSearchButton.TabStop = False
        '
        'QuickSearchBox
        '
        Me.NotesToBox.CaracterEspecialPermitir = String.Empty
        Me.NotesToBox.Location = New System.Drawing.Point(102, 173)
        Me.NotesToBox.MaxLength = 10
        Me.NotesToBox.Name = StringResources.GetCachedString(1276822098)
        Me.NotesToBox.Size = New System.Drawing.Size(82, 20)
        Me.NotesToBox.TabIndex = 17
        Me.NotesToBox.TipoDados = NORRARA.Visual.TiposDados.Numeros
        '
        'HelpLink
        '
        Me.HelpLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HelpLink.Location = New System.Drawing.Point(6, 173)
        Me.HelpLink.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLink.Name = StringResources.GetCachedString(1276822488)
        Me.HelpLink.Size = New System.Drawing.Size(91, 19)
        Me.HelpLink.TabIndex = 16
        Me.HelpLink.Text = StringResources.GetCachedString(1276825204)
        Me.HelpLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QueryForm23
        '
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 508)
        Me.Controls.Add(Me.ResultList)
        Me.Controls.Add(Me.FilterGroup)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.NotesToBox)
        Me.Controls.Add(Me.HelpLink)
        Me.Controls.Add(Me.RecordCountLabel)
        Me.Controls.Add(Me.ResultGrid)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.FirstFilterBox)
        Me.Controls.Add(Me.SearchTextBox)
        Me.Controls.Add(Me.PeriodCombo)
        Me.Controls.Add(Me.AllItemsCheck)
        Me.Controls.Add(Me.CodeFromBox)
        Me.Controls.Add(Me.CodeLookupButton)
        Me.Controls.Add(Me.CodeToBox)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.DescriptionLookupButton)
        Me.Controls.Add(Me.DescriptionToBox)
        Me.Controls.Add(Me.IncludeCanceledCheck)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.DocumentBox)
        Me.Controls.Add(Me.DocumentLookupButton)
        Me.Controls.Add(Me.DocumentToBox)
        Me.Controls.Add(Me.CustomerBox)
        Me.Controls.Add(Me.CustomerLookupButton)
        Me.Controls.Add(Me.CustomerNameBox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.IssueStartPicker)
        Me.Controls.Add(Me.IssueEndPicker)
        Me.Controls.Add(Me.SortCombo)
        Me.Controls.Add(Me.GroupCombo)
        Me.Controls.Add(Me.PeriodGroup)
        Me.Controls.Add(Me.StartDateLabel)
        Me.Controls.Add(Me.EndDateLabel)
        Me.Controls.Add(Me.SelectAllLink)
        Me.Controls.Add(Me.ClearSelectionLink)
        Me.Controls.Add(Me.DocumentLabel)
        Me.Controls.Add(Me.CustomerLabel)
        Me.Controls.Add(Me.PrintLink)
        Me.Controls.Add(Me.ExportLink)
        Me.Controls.Add(Me.ResultListLabel)
        Me.Controls.Add(Me.PeriodLabel)
        Me.Controls.Add(Me.StatusCombo)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 547)
        Me.Name = StringResources.GetCachedString(1276269491)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276269448)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.FilterGroup.ResumeLayout(False)
        Me.FilterGroup.PerformLayout()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PeriodGroup.ResumeLayout(False)
        Me.PeriodGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

        ' Handlers of the code pieces that nothing else wires.
        AddHandler Me.SearchButton.Click, AddressOf Me.OnNoFilterClicked
        AddHandler Me.ViewButton.Click, AddressOf Me.OnFilterClicked
        AddHandler Me.IncludeCanceledCheck.CheckedChanged, AddressOf Me.OnAdvancedToggled
        AddHandler Me.AllItemsCheck.CheckedChanged, AddressOf Me.RefreshFilterState
        AddHandler Me.TypeCombo.SelectedIndexChanged, AddressOf Me.LoadOptionsForSelection
        AddHandler Me.DescriptionLookupButton.Click, AddressOf Me.OnQuickSearchClicked
        AddHandler Me.CustomerLookupButton.Click, AddressOf Me.HandleBrowseClick
    End Sub

    ' Labels InitializeComponent builds that no other file declares.
    Friend WithEvents ResultListLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodLabel As System.Windows.Forms.Label

    ' Accessors the code pieces of the form call (each hands out the designer control named in it).
    Public Function GetAgreementTypeBox() As NORRARA.Visual.TextBox
        Return Me.CodeToBox
    End Function
    Public Function GetAllItemsCheck() As NORRARA.Visual.CheckBox
        Return Me.AllItemsCheck
    End Function
    Public Function GetBasePlanFromPicker() As System.Windows.Forms.DateTimePicker
        Return Me.IssueEndPicker
    End Function
    Public Function GetCancelDatePicker() As System.Windows.Forms.DateTimePicker
        Return Me.IssueEndPicker
    End Function
    Public Function GetClearSelectionLink() As NORRARA.Visual.LinkLabel
        Return Me.ClearSelectionLink
    End Function
    Public Function GetCodeLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return Me.CodeLookupButton
    End Function
    Public Function GetCompanyBox() As NORRARA.Visual.TextBox
        Return Me.CodeToBox
    End Function
    Public Function GetCustomerBox() As NORRARA.Visual.TextBox
        Return Me.CustomerBox
    End Function
    Public Function GetCustomerLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return Me.CustomerLookupButton
    End Function
    Public Function GetDescriptionLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return Me.DescriptionLookupButton
    End Function
    Public Function GetDescriptionToBox() As NORRARA.Visual.TextBox
        Return Me.DescriptionToBox
    End Function
    Public Function GetDocumentLabel() As System.Windows.Forms.Label
        Return Me.DocumentLabel
    End Function
    Public Function GetDocumentLookupButton() As NORRARA.Visual.ButtonPesqRapida
        Return Me.DocumentLookupButton
    End Function
    Public Function GetDocumentToBox() As NORRARA.Visual.TextBox
        Return Me.DocumentToBox
    End Function
    Public Function GetEndDateLabel() As System.Windows.Forms.Label
        Return Me.EndDateLabel
    End Function
    Public Function GetEndDatePicker() As System.Windows.Forms.DateTimePicker
        Return Me.EndDatePicker
    End Function
    Public Function GetExportLink() As NORRARA.Visual.LinkLabel
        Return Me.ExportLink
    End Function
    Public Function GetExtraFilterBox() As NORRARA.Visual.TextBox
        Return Me.NotesToBox
    End Function
    Public Function GetFilterGroup() As System.Windows.Forms.GroupBox
        Return Me.FilterGroup
    End Function
    Public Function GetFirstDatePicker() As System.Windows.Forms.DateTimePicker
        Return Me.IssueEndPicker
    End Function
    Public Function GetFirstFilterBox() As System.Windows.Forms.TextBox
        Return Me.FirstFilterBox
    End Function
    Public Function GetGroupCombo() As System.Windows.Forms.ComboBox
        Return Me.GroupCombo
    End Function
    Public Function GetIncludeCanceledCheck() As NORRARA.Visual.CheckBox
        Return Me.IncludeCanceledCheck
    End Function
    Public Function GetIssueEndPicker() As System.Windows.Forms.DateTimePicker
        Return Me.IssueEndPicker
    End Function
    Public Function GetIssueStartPicker() As System.Windows.Forms.DateTimePicker
        Return Me.IssueStartPicker
    End Function
    Public Function GetModeCombo() As System.Windows.Forms.ComboBox
        Return Me.SortCombo
    End Function
    Public Function GetNumberBox() As NORRARA.Visual.TextBox
        Return Me.NotesToBox
    End Function
    Public Function GetOptionsList() As System.Windows.Forms.CheckedListBox
        Return Me.OptionsList
    End Function
    Public Function GetPeriodCombo() As System.Windows.Forms.ComboBox
        Return Me.PeriodCombo
    End Function
    Public Function GetPrintLink() As NORRARA.Visual.LinkLabel
        Return Me.PrintLink
    End Function
    Public Function GetProposalBox() As NORRARA.Visual.TextBox
        Return Me.NotesToBox
    End Function
    Public Function GetRegisterDatePicker() As System.Windows.Forms.DateTimePicker
        Return Me.IssueEndPicker
    End Function
    Public Function GetResultGrid() As NORRARA.Visual.FlexGrid
        Return Me.ResultGrid
    End Function
    Public Function GetResultList() As NORRARA.Visual.ListView
        Return Me.ResultList
    End Function
    Public Function GetSearchTextBox() As NORRARA.Visual.TextBox
        Return Me.SearchTextBox
    End Function
    Public Function GetSectorBox() As NORRARA.Visual.TextBox
        Return Me.CodeToBox
    End Function
    Public Function GetSelectAllLink() As NORRARA.Visual.LinkLabel
        Return Me.SelectAllLink
    End Function
    Public Function GetStartDateLabel() As System.Windows.Forms.Label
        Return Me.StartDateLabel
    End Function
    Public Function GetStartDatePicker() As System.Windows.Forms.DateTimePicker
        Return Me.StartDatePicker
    End Function
    Public Function GetStatusCombo() As System.Windows.Forms.ComboBox
        Return Me.StatusCombo
    End Function
    Public Function GetTaxIdBox() As NORRARA.Visual.TextBox
        Return Me.NotesToBox
    End Function
    Public Function GetThirdCodeBox() As NORRARA.Visual.TextBox
        Return Me.CodeToBox
    End Function
    Public Function GetThirdFilterBox() As NORRARA.Visual.TextBox
        Return Me.CodeToBox
    End Function
    Public Function GetTypeCombo() As System.Windows.Forms.ComboBox
        Return Me.TypeCombo
    End Function
    Public Sub SetCustomerBox(ByVal value As NORRARA.Visual.TextBox)
        Me.CustomerBox = value
    End Sub
    Public Sub SetResultList(ByVal value As NORRARA.Visual.ListView)
        Me.ResultList = value
    End Sub
End Class
