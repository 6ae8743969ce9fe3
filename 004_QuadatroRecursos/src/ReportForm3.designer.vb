Partial Public NotInheritable Class ReportForm3
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportForm3))
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.StartDateLabel = New System.Windows.Forms.Label
        Me.ViewButton = New NORRARA.Visual.ButtonVisualizar
        Me.CodeSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.CodeTextBox = New System.Windows.Forms.TextBox
        Me.FilterTextBox = New System.Windows.Forms.TextBox
        Me.FilterTextBox2 = New System.Windows.Forms.TextBox
        Me.EndCodeTextBox = New System.Windows.Forms.TextBox
        Me.DescriptionSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.BranchComboBox = New System.Windows.Forms.ComboBox
        Me.StatusComboBox = New System.Windows.Forms.ComboBox
        Me.OptionComboBox = New System.Windows.Forms.ComboBox
        Me.ActiveCheckBox = New NORRARA.Visual.CheckBox
        Me.ProductSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.ProductCodeTextBox = New System.Windows.Forms.TextBox
        Me.ClientSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.ClientCodeTextBox = New System.Windows.Forms.TextBox
        Me.SupplierSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.SupplierTextBox = New NORRARA.Visual.TextBox
        Me.CategoryComboBox = New System.Windows.Forms.ComboBox
        Me.RemarksTextBox = New System.Windows.Forms.TextBox
        Me.ResultListView = New NORRARA.Visual.ListView
        Me.ResultColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker
        Me.IssueStartDatePicker = New System.Windows.Forms.DateTimePicker
        Me.IssueEndDatePicker = New System.Windows.Forms.DateTimePicker
        Me.MinValueTextBox = New NORRARA.Visual.TextBox
        Me.MaxValueTextBox = New NORRARA.Visual.TextBox
        Me.NoteTextBox = New System.Windows.Forms.TextBox
        Me.ResultGrid = New NORRARA.Visual.FlexGrid
        Me.CountLabel = New System.Windows.Forms.Label
        Me.FilterGroupBox = New System.Windows.Forms.GroupBox
        Me.SearchButton = New NORRARA.Visual.ButtonConsultar
        Me.CloseButton = New NORRARA.Visual.ButtonFechar
        Me.ReferenceTextBox = New NORRARA.Visual.TextBox
        Me.CodeFilterTextBox = New NORRARA.Visual.TextBox
        Me.OptionsCheckedListBox = New System.Windows.Forms.CheckedListBox
        Me.ClearLinkLabel = New NORRARA.Visual.LinkLabel
        Me.EndDateLabel = New System.Windows.Forms.Label
        Me.SelectAllLinkLabel = New NORRARA.Visual.LinkLabel
        Me.BranchLabel = New System.Windows.Forms.Label
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.HelpLinkLabel = New NORRARA.Visual.LinkLabel
        Me.ExportLinkLabel = New NORRARA.Visual.LinkLabel
        Me.PrintLinkLabel = New NORRARA.Visual.LinkLabel
        Me.ResetLinkLabel = New NORRARA.Visual.LinkLabel
        Me.TypeLabel = New System.Windows.Forms.Label
        Me.CategoryLabel = New System.Windows.Forms.Label
        Me.ValueLabel = New System.Windows.Forms.Label
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida
        Me.DetailGroupBox = New System.Windows.Forms.GroupBox
        Me.FieldCombo = New System.Windows.Forms.ComboBox
        Me.FieldLabel = New System.Windows.Forms.Label
        Me.ValuePanel = New System.Windows.Forms.Panel
        Me.OperatorCombo = New System.Windows.Forms.ComboBox
        Me.StartDatePicker2 = New System.Windows.Forms.DateTimePicker
        Me.EndDatePicker2 = New System.Windows.Forms.DateTimePicker
        Me.ValueCombo = New System.Windows.Forms.ComboBox
        Me.NameListComboBox = New System.Windows.Forms.ComboBox
        Me.ExtraFilterControl = New System.Windows.Forms.Control
        Me.DocumentTextBox = New System.Windows.Forms.TextBox
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FilterGroupBox.SuspendLayout()
        Me.DetailGroupBox.SuspendLayout()
        Me.ValuePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'StartDateLabel
        '
        Me.StartDateLabel.Location = New System.Drawing.Point(450, 271)
        Me.StartDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StartDateLabel.Name = StringResources.GetCachedString(1276939382)
        Me.StartDateLabel.Size = New System.Drawing.Size(67, 19)
        Me.StartDateLabel.TabIndex = 44
        Me.StartDateLabel.Text = StringResources.GetCachedString(1276647899)
        Me.StartDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintToolTip.SetToolTip(Me.StartDateLabel, StringResources.GetCachedString(1276558941))
        Me.StartDateLabel.Visible = False
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(564, 12)
        Me.ViewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.ViewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.ViewButton.Name = StringResources.GetCachedString(1276826238)
        Me.ViewButton.TabIndex = 1
        '
        'CodeSearchButton
        '
        Me.CodeSearchButton.Location = New System.Drawing.Point(187, 222)
        Me.CodeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearchButton.Name = StringResources.GetCachedString(1277031119)
        Me.CodeSearchButton.TabIndex = 24
        Me.CodeSearchButton.TabStop = False
        '
        'CodeTextBox
        '
        Me.CodeTextBox.Location = New System.Drawing.Point(209, 223)
        Me.CodeTextBox.MaxLength = 0
        Me.CodeTextBox.Name = StringResources.GetCachedString(1277031163)
        Me.CodeTextBox.ReadOnly = True
        Me.CodeTextBox.Size = New System.Drawing.Size(197, 20)
        Me.CodeTextBox.TabIndex = 25
        Me.CodeTextBox.TabStop = False
        '
        'FilterTextBox
        '
        Me.FilterTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilterTextBox.Location = New System.Drawing.Point(522, 271)
        Me.FilterTextBox.MaxLength = 30
        Me.FilterTextBox.Name = StringResources.GetCachedString(1276940128)
        Me.FilterTextBox.Size = New System.Drawing.Size(142, 20)
        Me.FilterTextBox.TabIndex = 45
        Me.FilterTextBox.Visible = False
        '
        'FilterTextBox2
        '
        Me.FilterTextBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilterTextBox2.Location = New System.Drawing.Point(522, 250)
        Me.FilterTextBox2.MaxLength = 30
        Me.FilterTextBox2.Name = StringResources.GetCachedString(1277105605)
        Me.FilterTextBox2.Size = New System.Drawing.Size(166, 20)
        Me.FilterTextBox2.TabIndex = 43
        Me.FilterTextBox2.Visible = False
        '
        'EndCodeTextBox
        '
        Me.EndCodeTextBox.Location = New System.Drawing.Point(168, 181)
        Me.EndCodeTextBox.MaxLength = 0
        Me.EndCodeTextBox.Name = StringResources.GetCachedString(1276519896)
        Me.EndCodeTextBox.ReadOnly = True
        Me.EndCodeTextBox.Size = New System.Drawing.Size(238, 20)
        Me.EndCodeTextBox.TabIndex = 17
        Me.EndCodeTextBox.TabStop = False
        '
        'DescriptionSearchButton
        '
        Me.DescriptionSearchButton.Location = New System.Drawing.Point(145, 180)
        Me.DescriptionSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.DescriptionSearchButton.Name = StringResources.GetCachedString(1276502689)
        Me.DescriptionSearchButton.TabIndex = 16
        Me.DescriptionSearchButton.TabStop = False
        '
        'BranchComboBox
        '
        Me.BranchComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BranchComboBox.Location = New System.Drawing.Point(522, 204)
        Me.BranchComboBox.Name = StringResources.GetCachedString(1276528932)
        Me.BranchComboBox.Size = New System.Drawing.Size(166, 21)
        Me.BranchComboBox.TabIndex = 39
        '
        'StatusComboBox
        '
        Me.StatusComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusComboBox.Location = New System.Drawing.Point(522, 181)
        Me.StatusComboBox.Name = StringResources.GetCachedString(1276821538)
        Me.StatusComboBox.Size = New System.Drawing.Size(166, 21)
        Me.StatusComboBox.TabIndex = 37
        '
        'OptionComboBox
        '
        Me.OptionComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OptionComboBox.Location = New System.Drawing.Point(522, 227)
        Me.OptionComboBox.Name = StringResources.GetCachedString(1276184185)
        Me.OptionComboBox.Size = New System.Drawing.Size(166, 21)
        Me.OptionComboBox.TabIndex = 41
        '
        'ActiveCheckBox
        '
        Me.ActiveCheckBox.AutoSize = True
        Me.ActiveCheckBox.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ActiveCheckBox.Location = New System.Drawing.Point(441, 163)
        Me.ActiveCheckBox.Name = StringResources.GetCachedString(1276559335)
        Me.ActiveCheckBox.Size = New System.Drawing.Size(76, 17)
        Me.ActiveCheckBox.TabIndex = 33
        Me.ActiveCheckBox.Text = StringResources.GetCachedString(1276559349)
        '
        'ProductSearchButton
        '
        Me.ProductSearchButton.Location = New System.Drawing.Point(187, 201)
        Me.ProductSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ProductSearchButton.Name = StringResources.GetCachedString(1276505256)
        Me.ProductSearchButton.TabIndex = 20
        Me.ProductSearchButton.TabStop = False
        '
        'ProductCodeTextBox
        '
        Me.ProductCodeTextBox.Location = New System.Drawing.Point(209, 202)
        Me.ProductCodeTextBox.MaxLength = 0
        Me.ProductCodeTextBox.Name = StringResources.GetCachedString(1276505219)
        Me.ProductCodeTextBox.ReadOnly = True
        Me.ProductCodeTextBox.Size = New System.Drawing.Size(197, 20)
        Me.ProductCodeTextBox.TabIndex = 21
        Me.ProductCodeTextBox.TabStop = False
        '
        'ClientSearchButton
        '
        Me.ClientSearchButton.Location = New System.Drawing.Point(187, 138)
        Me.ClientSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ClientSearchButton.Name = StringResources.GetCachedString(1276823203)
        Me.ClientSearchButton.TabIndex = 8
        Me.ClientSearchButton.TabStop = False
        '
        'ClientCodeTextBox
        '
        Me.ClientCodeTextBox.Location = New System.Drawing.Point(209, 139)
        Me.ClientCodeTextBox.MaxLength = 0
        Me.ClientCodeTextBox.Name = StringResources.GetCachedString(1276823226)
        Me.ClientCodeTextBox.ReadOnly = True
        Me.ClientCodeTextBox.Size = New System.Drawing.Size(197, 20)
        Me.ClientCodeTextBox.TabIndex = 9
        Me.ClientCodeTextBox.TabStop = False
        '
        'SupplierSearchButton
        '
        Me.SupplierSearchButton.Location = New System.Drawing.Point(187, 159)
        Me.SupplierSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SupplierSearchButton.Name = StringResources.GetCachedString(1276498875)
        Me.SupplierSearchButton.TabIndex = 12
        Me.SupplierSearchButton.TabStop = False
        '
        'SupplierTextBox
        '
        Me.SupplierTextBox.CaracterEspecialPermitir = Global.Microsoft.VisualBasic.ChrW(32)
        Me.SupplierTextBox.Location = New System.Drawing.Point(105, 160)
        Me.SupplierTextBox.MaxLength = 10
        Me.SupplierTextBox.Name = StringResources.GetCachedString(1276501496)
        Me.SupplierTextBox.Size = New System.Drawing.Size(82, 20)
        Me.SupplierTextBox.TabIndex = 11
        Me.SupplierTextBox.TipoDados = NORRARA.Visual.TiposDados.Numericos
        '
        'CategoryComboBox
        '
        Me.CategoryComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoryComboBox.Location = New System.Drawing.Point(105, 3)
        Me.CategoryComboBox.Name = StringResources.GetCachedString(1276826195)
        Me.CategoryComboBox.Size = New System.Drawing.Size(583, 21)
        Me.CategoryComboBox.TabIndex = 1
        '
        'RemarksTextBox
        '
        Me.RemarksTextBox.Location = New System.Drawing.Point(105, 118)
        Me.RemarksTextBox.MaxLength = 40
        Me.RemarksTextBox.Name = StringResources.GetCachedString(1276819506)
        Me.RemarksTextBox.Size = New System.Drawing.Size(301, 20)
        Me.RemarksTextBox.TabIndex = 5
        '
        'ResultListView
        '
        Me.ResultListView.CheckBoxes = True
        Me.ResultListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultColumnHeader})
        Me.ResultListView.FullRowSelect = True
        Me.ResultListView.ImageList = Nothing
        Me.ResultListView.Location = New System.Drawing.Point(105, 27)
        Me.ResultListView.Margin = New System.Windows.Forms.Padding(24, 12, 24, 12)
        Me.ResultListView.Name = StringResources.GetCachedString(1276826507)
        Me.ResultListView.Size = New System.Drawing.Size(583, 85)
        Me.ResultListView.TabIndex = 3
        Me.ResultListView.View = System.Windows.Forms.View.Details
        '
        'ResultColumnHeader
        '
        Me.ResultColumnHeader.Text = StringResources.GetCachedString(1276826526)
        Me.ResultColumnHeader.Width = 353
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(522, 118)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276822415)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 28
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(606, 118)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276821594)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 29
        '
        'IssueStartDatePicker
        '
        Me.IssueStartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.IssueStartDatePicker.Location = New System.Drawing.Point(522, 160)
        Me.IssueStartDatePicker.Name = StringResources.GetCachedString(1276559306)
        Me.IssueStartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.IssueStartDatePicker.TabIndex = 34
        '
        'IssueEndDatePicker
        '
        Me.IssueEndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.IssueEndDatePicker.Location = New System.Drawing.Point(606, 160)
        Me.IssueEndDatePicker.Name = StringResources.GetCachedString(1276559327)
        Me.IssueEndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.IssueEndDatePicker.TabIndex = 35
        '
        'MinValueTextBox
        '
        Me.MinValueTextBox.CaracterEspecialPermitir = Global.Microsoft.VisualBasic.ChrW(32)
        Me.MinValueTextBox.Location = New System.Drawing.Point(105, 139)
        Me.MinValueTextBox.MaxLength = 10
        Me.MinValueTextBox.Name = StringResources.GetCachedString(1276819789)
        Me.MinValueTextBox.Size = New System.Drawing.Size(82, 20)
        Me.MinValueTextBox.TabIndex = 7
        Me.MinValueTextBox.TipoDados = NORRARA.Visual.TiposDados.Numericos
        '
        'MaxValueTextBox
        '
        Me.MaxValueTextBox.CaracterEspecialPermitir = Global.Microsoft.VisualBasic.ChrW(32)
        Me.MaxValueTextBox.Location = New System.Drawing.Point(105, 202)
        Me.MaxValueTextBox.MaxLength = 10
        Me.MaxValueTextBox.Name = StringResources.GetCachedString(1276505464)
        Me.MaxValueTextBox.Size = New System.Drawing.Size(82, 20)
        Me.MaxValueTextBox.TabIndex = 19
        Me.MaxValueTextBox.TipoDados = NORRARA.Visual.TiposDados.Numericos
        '
        'NoteTextBox
        '
        Me.NoteTextBox.Location = New System.Drawing.Point(209, 160)
        Me.NoteTextBox.MaxLength = 0
        Me.NoteTextBox.Name = StringResources.GetCachedString(1276501451)
        Me.NoteTextBox.ReadOnly = True
        Me.NoteTextBox.Size = New System.Drawing.Size(197, 20)
        Me.NoteTextBox.TabIndex = 13
        Me.NoteTextBox.TabStop = False
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowInsertRemoveRows = False
        Me.ResultGrid.AllowMenus = False
        Me.ResultGrid.AllowMoveRows = False
        Me.ResultGrid.AllowSort = False
        Me.ResultGrid.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.ResultGrid.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.ResultGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultGrid.IsReady = True
        Me.ResultGrid.Location = New System.Drawing.Point(0, 46)
        Me.ResultGrid.Name = StringResources.GetCachedString(1276644680)
        Me.ResultGrid.ReadOnly = False
        Me.ResultGrid.SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ResultGrid.Size = New System.Drawing.Size(681, 150)
        Me.ResultGrid.TabIndex = 1
        '
        'CountLabel
        '
        Me.CountLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CountLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CountLabel.ForeColor = System.Drawing.Color.Gray
        Me.CountLabel.Location = New System.Drawing.Point(141, 397)
        Me.CountLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CountLabel.Name = StringResources.GetCachedString(1276644651)
        Me.CountLabel.Size = New System.Drawing.Size(412, 31)
        Me.CountLabel.TabIndex = 44
        Me.CountLabel.Text = StringResources.GetCachedString(1276826572)
        Me.CountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FilterGroupBox
        '
        Me.FilterGroupBox.Controls.Add(Me.ViewButton)
        Me.FilterGroupBox.Controls.Add(Me.SearchButton)
        Me.FilterGroupBox.Controls.Add(Me.CloseButton)
        Me.FilterGroupBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FilterGroupBox.Location = New System.Drawing.Point(0, 499)
        Me.FilterGroupBox.Name = StringResources.GetCachedString(1276820286)
        Me.FilterGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.FilterGroupBox.Size = New System.Drawing.Size(694, 42)
        Me.FilterGroupBox.TabIndex = 47
        Me.FilterGroupBox.TabStop = False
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
        'ReferenceTextBox
        '
        Me.ReferenceTextBox.CaracterEspecialPermitir = Global.Microsoft.VisualBasic.ChrW(32)
        Me.ReferenceTextBox.Location = New System.Drawing.Point(105, 181)
        Me.ReferenceTextBox.MaxLength = 3
        Me.ReferenceTextBox.Name = StringResources.GetCachedString(1276519730)
        Me.ReferenceTextBox.Size = New System.Drawing.Size(40, 20)
        Me.ReferenceTextBox.TabIndex = 15
        Me.ReferenceTextBox.TipoDados = NORRARA.Visual.TiposDados.Numericos
        '
        'CodeFilterTextBox
        '
        Me.CodeFilterTextBox.CaracterEspecialPermitir = Global.Microsoft.VisualBasic.ChrW(32)
        Me.CodeFilterTextBox.Location = New System.Drawing.Point(105, 223)
        Me.CodeFilterTextBox.MaxLength = 10
        Me.CodeFilterTextBox.Name = StringResources.GetCachedString(1277030970)
        Me.CodeFilterTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeFilterTextBox.TabIndex = 23
        Me.CodeFilterTextBox.TipoDados = NORRARA.Visual.TiposDados.Numericos
        '
        'OptionsCheckedListBox
        '
        Me.OptionsCheckedListBox.Location = New System.Drawing.Point(105, 223)
        Me.OptionsCheckedListBox.Name = StringResources.GetCachedString(1276559152)
        Me.OptionsCheckedListBox.Size = New System.Drawing.Size(301, 64)
        Me.OptionsCheckedListBox.TabIndex = 26
        Me.OptionsCheckedListBox.Visible = False
        '
        'ClearLinkLabel
        '
        Me.ClearLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClearLinkLabel.Location = New System.Drawing.Point(9, 223)
        Me.ClearLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearLinkLabel.Name = StringResources.GetCachedString(1277030987)
        Me.ClearLinkLabel.Size = New System.Drawing.Size(91, 19)
        Me.ClearLinkLabel.TabIndex = 22
        Me.ClearLinkLabel.Text = StringResources.GetCachedString(1276908546)
        Me.ClearLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EndDateLabel
        '
        Me.EndDateLabel.Location = New System.Drawing.Point(450, 253)
        Me.EndDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EndDateLabel.Name = StringResources.GetCachedString(1276939334)
        Me.EndDateLabel.Size = New System.Drawing.Size(67, 19)
        Me.EndDateLabel.TabIndex = 42
        Me.EndDateLabel.Text = StringResources.GetCachedString(1276647716)
        Me.EndDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.EndDateLabel.Visible = False
        '
        'SelectAllLinkLabel
        '
        Me.SelectAllLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SelectAllLinkLabel.Location = New System.Drawing.Point(3, 181)
        Me.SelectAllLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.SelectAllLinkLabel.Name = StringResources.GetCachedString(1276518938)
        Me.SelectAllLinkLabel.Size = New System.Drawing.Size(97, 19)
        Me.SelectAllLinkLabel.TabIndex = 14
        Me.SelectAllLinkLabel.Text = StringResources.GetCachedString(1276872098)
        Me.SelectAllLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BranchLabel
        '
        Me.BranchLabel.Location = New System.Drawing.Point(396, 205)
        Me.BranchLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.BranchLabel.Name = StringResources.GetCachedString(1276823838)
        Me.BranchLabel.Size = New System.Drawing.Size(121, 19)
        Me.BranchLabel.TabIndex = 38
        Me.BranchLabel.Text = StringResources.GetCachedString(1276518649)
        Me.BranchLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusLabel
        '
        Me.StatusLabel.Location = New System.Drawing.Point(396, 181)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusLabel.Name = StringResources.GetCachedString(1276821790)
        Me.StatusLabel.Size = New System.Drawing.Size(121, 19)
        Me.StatusLabel.TabIndex = 36
        Me.StatusLabel.Text = StringResources.GetCachedString(1276559104)
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HelpLinkLabel
        '
        Me.HelpLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HelpLinkLabel.Location = New System.Drawing.Point(420, 228)
        Me.HelpLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.HelpLinkLabel.Name = StringResources.GetCachedString(1277094142)
        Me.HelpLinkLabel.Size = New System.Drawing.Size(97, 19)
        Me.HelpLinkLabel.TabIndex = 40
        Me.HelpLinkLabel.Text = StringResources.GetCachedString(1276916672)
        Me.HelpLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ExportLinkLabel
        '
        Me.ExportLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ExportLinkLabel.Location = New System.Drawing.Point(3, 202)
        Me.ExportLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ExportLinkLabel.Name = StringResources.GetCachedString(1276504708)
        Me.ExportLinkLabel.Size = New System.Drawing.Size(97, 19)
        Me.ExportLinkLabel.TabIndex = 18
        Me.ExportLinkLabel.Text = StringResources.GetCachedString(1276932505)
        Me.ExportLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PrintLinkLabel
        '
        Me.PrintLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PrintLinkLabel.Location = New System.Drawing.Point(18, 139)
        Me.PrintLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PrintLinkLabel.Name = StringResources.GetCachedString(1276823151)
        Me.PrintLinkLabel.Size = New System.Drawing.Size(82, 19)
        Me.PrintLinkLabel.TabIndex = 6
        Me.PrintLinkLabel.Text = StringResources.GetCachedString(1276829666)
        Me.PrintLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ResetLinkLabel
        '
        Me.ResetLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ResetLinkLabel.Location = New System.Drawing.Point(42, 160)
        Me.ResetLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ResetLinkLabel.Name = StringResources.GetCachedString(1276502712)
        Me.ResetLinkLabel.Size = New System.Drawing.Size(58, 19)
        Me.ResetLinkLabel.TabIndex = 10
        Me.ResetLinkLabel.Text = StringResources.GetCachedString(1276870051)
        Me.ResetLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeLabel
        '
        Me.TypeLabel.Location = New System.Drawing.Point(33, 27)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = StringResources.GetCachedString(1276826385)
        Me.TypeLabel.Size = New System.Drawing.Size(67, 19)
        Me.TypeLabel.TabIndex = 2
        Me.TypeLabel.Text = StringResources.GetCachedString(1276826466)
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CategoryLabel
        '
        Me.CategoryLabel.Location = New System.Drawing.Point(33, 3)
        Me.CategoryLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CategoryLabel.Name = StringResources.GetCachedString(1276826481)
        Me.CategoryLabel.Size = New System.Drawing.Size(67, 19)
        Me.CategoryLabel.TabIndex = 0
        Me.CategoryLabel.Text = StringResources.GetCachedString(1276826439)
        Me.CategoryLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ValueLabel
        '
        Me.ValueLabel.Location = New System.Drawing.Point(27, 118)
        Me.ValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ValueLabel.Name = StringResources.GetCachedString(1276819582)
        Me.ValueLabel.Size = New System.Drawing.Size(73, 19)
        Me.ValueLabel.TabIndex = 4
        Me.ValueLabel.Text = StringResources.GetCachedString(1276819533)
        Me.ValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QuickSearchButton.Location = New System.Drawing.Point(667, 270)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1276559130)
        Me.QuickSearchButton.TabIndex = 46
        Me.QuickSearchButton.TabStop = False
        '
        'DetailGroupBox
        '
        Me.DetailGroupBox.Controls.Add(Me.FieldCombo)
        Me.DetailGroupBox.Controls.Add(Me.FieldLabel)
        Me.DetailGroupBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.DetailGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.DetailGroupBox.Name = StringResources.GetCachedString(1276184478)
        Me.DetailGroupBox.Padding = New System.Windows.Forms.Padding(0)
        Me.DetailGroupBox.Size = New System.Drawing.Size(681, 46)
        Me.DetailGroupBox.TabIndex = 0
        Me.DetailGroupBox.TabStop = False
        Me.DetailGroupBox.Text = StringResources.GetCachedString(1276184567)
        Me.DetailGroupBox.Visible = False
        '
        'FieldCombo
        '
        Me.FieldCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldCombo.Location = New System.Drawing.Point(105, 16)
        Me.FieldCombo.Margin = New System.Windows.Forms.Padding(1)
        Me.FieldCombo.Name = StringResources.GetCachedString(1276183780)
        Me.FieldCombo.Size = New System.Drawing.Size(100, 21)
        Me.FieldCombo.TabIndex = 1
        '
        'FieldLabel
        '
        Me.FieldLabel.AutoSize = True
        Me.FieldLabel.Location = New System.Drawing.Point(15, 19)
        Me.FieldLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FieldLabel.Name = StringResources.GetCachedString(1276183564)
        Me.FieldLabel.Size = New System.Drawing.Size(89, 13)
        Me.FieldLabel.TabIndex = 0
        Me.FieldLabel.Text = StringResources.GetCachedString(1276183667)
        Me.FieldLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ValuePanel
        '
        Me.ValuePanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ValuePanel.Controls.Add(Me.ResultGrid)
        Me.ValuePanel.Controls.Add(Me.DetailGroupBox)
        Me.ValuePanel.Location = New System.Drawing.Point(7, 297)
        Me.ValuePanel.Name = StringResources.GetCachedString(1276903093)
        Me.ValuePanel.Size = New System.Drawing.Size(681, 196)
        Me.ValuePanel.TabIndex = 48
        '
        'OperatorCombo
        '
        Me.OperatorCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OperatorCombo.Location = New System.Drawing.Point(411, 139)
        Me.OperatorCombo.Name = StringResources.GetCachedString(1276559215)
        Me.OperatorCombo.Size = New System.Drawing.Size(109, 21)
        Me.OperatorCombo.TabIndex = 30
        '
        'StartDatePicker2
        '
        Me.StartDatePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker2.Location = New System.Drawing.Point(522, 139)
        Me.StartDatePicker2.Name = StringResources.GetCachedString(1276559170)
        Me.StartDatePicker2.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker2.TabIndex = 31
        '
        'EndDatePicker2
        '
        Me.EndDatePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker2.Location = New System.Drawing.Point(606, 139)
        Me.EndDatePicker2.Name = StringResources.GetCachedString(1276559184)
        Me.EndDatePicker2.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker2.TabIndex = 32
        '
        'ValueCombo
        '
        Me.ValueCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ValueCombo.Location = New System.Drawing.Point(411, 117)
        Me.ValueCombo.Name = StringResources.GetCachedString(1276269135)
        Me.ValueCombo.Size = New System.Drawing.Size(109, 21)
        Me.ValueCombo.TabIndex = 27
        '
        'ReportForm3
        '
        Me.AcceptButton = Me.SearchButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(694, 541)
        Me.Controls.Add(Me.OperatorCombo)
        Me.Controls.Add(Me.StartDatePicker2)
        Me.Controls.Add(Me.EndDatePicker2)
        Me.Controls.Add(Me.CountLabel)
        Me.Controls.Add(Me.ValuePanel)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.CodeSearchButton)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.FilterTextBox)
        Me.Controls.Add(Me.FilterTextBox2)
        Me.Controls.Add(Me.EndCodeTextBox)
        Me.Controls.Add(Me.DescriptionSearchButton)
        Me.Controls.Add(Me.BranchComboBox)
        Me.Controls.Add(Me.StatusComboBox)
        Me.Controls.Add(Me.OptionComboBox)
        Me.Controls.Add(Me.ValueCombo)
        Me.Controls.Add(Me.ProductSearchButton)
        Me.Controls.Add(Me.ProductCodeTextBox)
        Me.Controls.Add(Me.ClientSearchButton)
        Me.Controls.Add(Me.ClientCodeTextBox)
        Me.Controls.Add(Me.SupplierSearchButton)
        Me.Controls.Add(Me.SupplierTextBox)
        Me.Controls.Add(Me.CategoryComboBox)
        Me.Controls.Add(Me.RemarksTextBox)
        Me.Controls.Add(Me.ResultListView)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.IssueStartDatePicker)
        Me.Controls.Add(Me.IssueEndDatePicker)
        Me.Controls.Add(Me.MinValueTextBox)
        Me.Controls.Add(Me.MaxValueTextBox)
        Me.Controls.Add(Me.NoteTextBox)
        Me.Controls.Add(Me.FilterGroupBox)
        Me.Controls.Add(Me.ReferenceTextBox)
        Me.Controls.Add(Me.CodeFilterTextBox)
        Me.Controls.Add(Me.OptionsCheckedListBox)
        Me.Controls.Add(Me.ClearLinkLabel)
        Me.Controls.Add(Me.StartDateLabel)
        Me.Controls.Add(Me.EndDateLabel)
        Me.Controls.Add(Me.SelectAllLinkLabel)
        Me.Controls.Add(Me.BranchLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.HelpLinkLabel)
        Me.Controls.Add(Me.ExportLinkLabel)
        Me.Controls.Add(Me.PrintLinkLabel)
        Me.Controls.Add(Me.ResetLinkLabel)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.CategoryLabel)
        Me.Controls.Add(Me.ValueLabel)
        Me.Controls.Add(Me.ActiveCheckBox)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(710, 514)
        Me.Name = StringResources.GetCachedString(1276558502)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276558464)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FilterGroupBox.ResumeLayout(False)
        Me.FilterGroupBox.PerformLayout()
        Me.DetailGroupBox.ResumeLayout(False)
        Me.DetailGroupBox.PerformLayout()
        Me.ValuePanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ' Controls InitializeComponent creates, declared here (no file declared them).
    Friend WithEvents FilterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FilterTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents OptionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CodeFilterTextBox As NORRARA.Visual.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DetailGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ValuePanel As System.Windows.Forms.Panel
    Friend WithEvents StartDatePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ValueCombo As System.Windows.Forms.ComboBox
    ' Controls the code uses and no designer builds (type from their use).
    Friend WithEvents NameListComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ExtraFilterControl As System.Windows.Forms.Control
    Friend WithEvents DocumentTextBox As System.Windows.Forms.TextBox
End Class
