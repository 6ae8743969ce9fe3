<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class ReportSearchForm
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Descartando As Boolean)
        If Descartando AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Descartando)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportSearchForm))
        Me.TipProvider = New System.Windows.Forms.ToolTip(Me.components)
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.WarningLabel = New System.Windows.Forms.Label()
        Me.SearchButton = New NORRARA.Visual.ButtonPesquisar()
        Me.FilterCheck = New System.Windows.Forms.CheckBox()
        Me.UnitCombo = New System.Windows.Forms.ComboBox()
        Me.FolderTextBox = New System.Windows.Forms.TextBox()
        Me.FolderMenuButton = New System.Windows.Forms.Button()
        Me.CodeDescription = New System.Windows.Forms.TextBox()
        Me.ReferenceDescription = New System.Windows.Forms.TextBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ExtraStartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.ExtraPeriodCheck = New System.Windows.Forms.CheckBox()
        Me.PrintMenuButton = New System.Windows.Forms.Button()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.AddUnitLink = New NORRARA.Visual.LinkLabel()
        Me.FolderLabel = New System.Windows.Forms.Label()
        Me.AddCodeLink = New NORRARA.Visual.LinkLabel()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.ToDateLabel = New System.Windows.Forms.Label()
        Me.AddReferenceLink = New NORRARA.Visual.LinkLabel()
        Me.CodeInput = New NORRARA.Visual.TextBox()
        Me.FinalNumberInput = New NORRARA.Visual.TextBox()
        Me.InitialNumberInput = New NORRARA.Visual.TextBox()
        Me.ReferenceInput = New NORRARA.Visual.TextBox()
        Me.ItemsGrid = New NORRARA.Visual.FlexGrid()
        Me.CodeLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.ReferenceLookupButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.CriteriaGroup = New System.Windows.Forms.GroupBox()
        Me.ExtraEndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.PeriodCombo = New System.Windows.Forms.ComboBox()
        Me.ToolbarGroup = New System.Windows.Forms.GroupBox()
        Me.TotalLabel = New System.Windows.Forms.Label()
        Me.GenerateButton = New System.Windows.Forms.Button()
        Me.UncheckAllButton = New System.Windows.Forms.Button()
        Me.CheckAllButton = New System.Windows.Forms.Button()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.HeaderLayout = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CriteriaGroup.SuspendLayout()
        Me.ToolbarGroup.SuspendLayout()
        Me.HeaderLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Location = New System.Drawing.Point(129, 0)
        Me.HintLabel.Name = StringResources.GetCachedString(1276519057)
        Me.HintLabel.Size = New System.Drawing.Size(61, 13)
        Me.HintLabel.TabIndex = 18
        Me.HintLabel.Text = StringResources.GetCachedString(1275700362)
        Me.HintLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.TipProvider.SetToolTip(Me.HintLabel, StringResources.GetCachedString(1275700377))
        '
        'WarningLabel
        '
        Me.WarningLabel.AutoSize = True
        Me.WarningLabel.ForeColor = System.Drawing.Color.Red
        Me.WarningLabel.Location = New System.Drawing.Point(196, 0)
        Me.WarningLabel.Name = StringResources.GetCachedString(1275700469)
        Me.WarningLabel.Size = New System.Drawing.Size(138, 13)
        Me.WarningLabel.TabIndex = 19
        Me.WarningLabel.Text = StringResources.GetCachedString(1275700428)
        Me.TipProvider.SetToolTip(Me.WarningLabel, StringResources.GetCachedString(1275700269))
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(499, 12)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SearchButton.Name = StringResources.GetCachedString(1275700236)
        Me.SearchButton.TabIndex = 3
        Me.TipProvider.SetToolTip(Me.SearchButton, StringResources.GetCachedString(1275700330))
        '
        'FilterCheck
        '
        Me.FilterCheck.AutoSize = True
        Me.FilterCheck.Location = New System.Drawing.Point(156, 112)
        Me.FilterCheck.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.FilterCheck.Name = StringResources.GetCachedString(1275700647)
        Me.FilterCheck.Size = New System.Drawing.Size(298, 17)
        Me.FilterCheck.TabIndex = 17
        Me.FilterCheck.Text = StringResources.GetCachedString(1275700614)
        '
        'UnitCombo
        '
        Me.UnitCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.UnitCombo.Location = New System.Drawing.Point(159, 89)
        Me.UnitCombo.Name = StringResources.GetCachedString(1275700675)
        Me.UnitCombo.Size = New System.Drawing.Size(556, 21)
        Me.UnitCombo.TabIndex = 3
        '
        'FolderTextBox
        '
        Me.FolderTextBox.Location = New System.Drawing.Point(159, 116)
        Me.FolderTextBox.MaxLength = 0
        Me.FolderTextBox.Name = StringResources.GetCachedString(1275700690)
        Me.FolderTextBox.ReadOnly = True
        Me.FolderTextBox.Size = New System.Drawing.Size(464, 20)
        Me.FolderTextBox.TabIndex = 5
        Me.FolderTextBox.TabStop = False
        '
        'FolderMenuButton
        '
        Me.FolderMenuButton.AutoSize = True
        Me.FolderMenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FolderMenuButton.Location = New System.Drawing.Point(629, 115)
        Me.FolderMenuButton.MinimumSize = New System.Drawing.Size(75, 24)
        Me.FolderMenuButton.Name = StringResources.GetCachedString(1275700516)
        Me.FolderMenuButton.Size = New System.Drawing.Size(86, 24)
        Me.FolderMenuButton.TabIndex = 6
        Me.FolderMenuButton.Text = StringResources.GetCachedString(1275700481)
        '
        'CodeDescription
        '
        Me.CodeDescription.Location = New System.Drawing.Point(224, 19)
        Me.CodeDescription.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CodeDescription.MaxLength = 0
        Me.CodeDescription.Name = StringResources.GetCachedString(1277094058)
        Me.CodeDescription.ReadOnly = True
        Me.CodeDescription.Size = New System.Drawing.Size(395, 20)
        Me.CodeDescription.TabIndex = 3
        Me.CodeDescription.TabStop = False
        '
        'ReferenceDescription
        '
        Me.ReferenceDescription.Location = New System.Drawing.Point(265, 43)
        Me.ReferenceDescription.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ReferenceDescription.MaxLength = 0
        Me.ReferenceDescription.Name = StringResources.GetCachedString(1276823226)
        Me.ReferenceDescription.ReadOnly = True
        Me.ReferenceDescription.Size = New System.Drawing.Size(354, 20)
        Me.ReferenceDescription.TabIndex = 7
        Me.ReferenceDescription.TabStop = False
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.StartDatePicker.Location = New System.Drawing.Point(156, 66)
        Me.StartDatePicker.Name = StringResources.GetCachedString(1276822415)
        Me.StartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.StartDatePicker.TabIndex = 9
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.EndDatePicker.Location = New System.Drawing.Point(240, 66)
        Me.EndDatePicker.Name = StringResources.GetCachedString(1276821594)
        Me.EndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.EndDatePicker.TabIndex = 10
        '
        'ExtraStartDatePicker
        '
        Me.ExtraStartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.ExtraStartDatePicker.Location = New System.Drawing.Point(452, 89)
        Me.ExtraStartDatePicker.Name = StringResources.GetCachedString(1275700504)
        Me.ExtraStartDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.ExtraStartDatePicker.TabIndex = 15
        Me.ExtraStartDatePicker.Visible = False
        '
        'ExtraPeriodCheck
        '
        Me.ExtraPeriodCheck.AutoSize = True
        Me.ExtraPeriodCheck.Location = New System.Drawing.Point(156, 92)
        Me.ExtraPeriodCheck.Name = StringResources.GetCachedString(1275700588)
        Me.ExtraPeriodCheck.Size = New System.Drawing.Size(300, 17)
        Me.ExtraPeriodCheck.TabIndex = 14
        Me.ExtraPeriodCheck.Text = StringResources.GetCachedString(1275700544)
        '
        'PrintMenuButton
        '
        Me.PrintMenuButton.AutoSize = True
        Me.PrintMenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrintMenuButton.Location = New System.Drawing.Point(6, 12)
        Me.PrintMenuButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.PrintMenuButton.Name = StringResources.GetCachedString(1276942837)
        Me.PrintMenuButton.Size = New System.Drawing.Size(62, 24)
        Me.PrintMenuButton.TabIndex = 0
        Me.PrintMenuButton.Text = StringResources.GetCachedString(1276942788)
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(15, 51)
        Me.InfoLabel.Margin = New System.Windows.Forms.Padding(6)
        Me.InfoLabel.Name = StringResources.GetCachedString(1276960258)
        Me.InfoLabel.Size = New System.Drawing.Size(694, 29)
        Me.InfoLabel.TabIndex = 1
        Me.InfoLabel.Text = resources.GetString(StringResources.GetCachedString(1276443472))
        '
        'AddUnitLink
        '
        Me.AddUnitLink.AutoSize = True
        Me.AddUnitLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AddUnitLink.Location = New System.Drawing.Point(118, 92)
        Me.AddUnitLink.Margin = New System.Windows.Forms.Padding(0)
        Me.AddUnitLink.Name = StringResources.GetCachedString(1276502712)
        Me.AddUnitLink.Size = New System.Drawing.Size(38, 13)
        Me.AddUnitLink.TabIndex = 2
        Me.AddUnitLink.Text = StringResources.GetCachedString(1276870051)
        Me.AddUnitLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FolderLabel
        '
        Me.FolderLabel.AutoSize = True
        Me.FolderLabel.Location = New System.Drawing.Point(6, 119)
        Me.FolderLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FolderLabel.Name = StringResources.GetCachedString(1275699842)
        Me.FolderLabel.Size = New System.Drawing.Size(150, 13)
        Me.FolderLabel.TabIndex = 4
        Me.FolderLabel.Text = StringResources.GetCachedString(1275699853)
        Me.FolderLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AddCodeLink
        '
        Me.AddCodeLink.AutoSize = True
        Me.AddCodeLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AddCodeLink.Location = New System.Drawing.Point(122, 22)
        Me.AddCodeLink.Margin = New System.Windows.Forms.Padding(0)
        Me.AddCodeLink.Name = StringResources.GetCachedString(1277094142)
        Me.AddCodeLink.Size = New System.Drawing.Size(31, 13)
        Me.AddCodeLink.TabIndex = 0
        Me.AddCodeLink.Text = StringResources.GetCachedString(1276916672)
        Me.AddCodeLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MessageLabel
        '
        Me.MessageLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MessageLabel.Font = New System.Drawing.Font(StringResources.GetCachedString(1276826609), 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MessageLabel.ForeColor = System.Drawing.Color.Red
        Me.MessageLabel.Location = New System.Drawing.Point(69, 333)
        Me.MessageLabel.Name = StringResources.GetCachedString(1276954192)
        Me.MessageLabel.Size = New System.Drawing.Size(588, 124)
        Me.MessageLabel.TabIndex = 9
        Me.MessageLabel.Text = StringResources.GetCachedString(1275699955)
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToDateLabel
        '
        Me.ToDateLabel.AutoSize = True
        Me.ToDateLabel.Location = New System.Drawing.Point(343, 69)
        Me.ToDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ToDateLabel.Name = StringResources.GetCachedString(1276823838)
        Me.ToDateLabel.Size = New System.Drawing.Size(106, 13)
        Me.ToDateLabel.TabIndex = 11
        Me.ToDateLabel.Text = StringResources.GetCachedString(1275699748)
        Me.ToDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AddReferenceLink
        '
        Me.AddReferenceLink.AutoSize = True
        Me.AddReferenceLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AddReferenceLink.Location = New System.Drawing.Point(114, 46)
        Me.AddReferenceLink.Margin = New System.Windows.Forms.Padding(0)
        Me.AddReferenceLink.Name = StringResources.GetCachedString(1276823151)
        Me.AddReferenceLink.Size = New System.Drawing.Size(39, 13)
        Me.AddReferenceLink.TabIndex = 4
        Me.AddReferenceLink.Text = StringResources.GetCachedString(1276829666)
        Me.AddReferenceLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeInput
        '
        Me.CodeInput.CaracterEspecialPermitir = String.Empty
        Me.CodeInput.Location = New System.Drawing.Point(156, 19)
        Me.CodeInput.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.CodeInput.MaxLength = 3
        Me.CodeInput.Name = StringResources.GetCachedString(1277094073)
        Me.CodeInput.Size = New System.Drawing.Size(41, 20)
        Me.CodeInput.TabIndex = 1
        Me.CodeInput.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'FinalNumberInput
        '
        Me.FinalNumberInput.CaracterEspecialPermitir = String.Empty
        Me.FinalNumberInput.Location = New System.Drawing.Point(537, 66)
        Me.FinalNumberInput.MaxLength = 9
        Me.FinalNumberInput.Name = StringResources.GetCachedString(1277027801)
        Me.FinalNumberInput.Size = New System.Drawing.Size(82, 20)
        Me.FinalNumberInput.TabIndex = 13
        Me.FinalNumberInput.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'InitialNumberInput
        '
        Me.InitialNumberInput.CaracterEspecialPermitir = String.Empty
        Me.InitialNumberInput.Location = New System.Drawing.Point(452, 66)
        Me.InitialNumberInput.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.InitialNumberInput.MaxLength = 9
        Me.InitialNumberInput.Name = StringResources.GetCachedString(1277027786)
        Me.InitialNumberInput.Size = New System.Drawing.Size(82, 20)
        Me.InitialNumberInput.TabIndex = 12
        Me.InitialNumberInput.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'ReferenceInput
        '
        Me.ReferenceInput.CaracterEspecialPermitir = String.Empty
        Me.ReferenceInput.Location = New System.Drawing.Point(156, 43)
        Me.ReferenceInput.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ReferenceInput.MaxLength = 9
        Me.ReferenceInput.Name = StringResources.GetCachedString(1276819789)
        Me.ReferenceInput.Size = New System.Drawing.Size(82, 20)
        Me.ReferenceInput.TabIndex = 5
        Me.ReferenceInput.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'ItemsGrid
        '
        Me.ItemsGrid.AllowInsertRemoveRows = False
        Me.ItemsGrid.AllowMenus = False
        Me.ItemsGrid.AllowMoveRows = False
        Me.ItemsGrid.AllowSort = False
        Me.ItemsGrid.AlternateBackColor1 = System.Drawing.SystemColors.Window
        Me.ItemsGrid.AlternateBackColor2 = System.Drawing.Color.Empty
        Me.ItemsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemsGrid.IsReady = True
        Me.ItemsGrid.Location = New System.Drawing.Point(6, 302)
        Me.ItemsGrid.Name = StringResources.GetCachedString(1276605258)
        Me.ItemsGrid.ReadOnly = False
        Me.ItemsGrid.SelMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ItemsGrid.Size = New System.Drawing.Size(712, 203)
        Me.ItemsGrid.TabIndex = 8
        '
        'CodeLookupButton
        '
        Me.CodeLookupButton.Location = New System.Drawing.Point(200, 18)
        Me.CodeLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLookupButton.Name = StringResources.GetCachedString(1277094742)
        Me.CodeLookupButton.TabIndex = 2
        Me.CodeLookupButton.TabStop = False
        '
        'ReferenceLookupButton
        '
        Me.ReferenceLookupButton.Location = New System.Drawing.Point(241, 42)
        Me.ReferenceLookupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ReferenceLookupButton.Name = StringResources.GetCachedString(1276823203)
        Me.ReferenceLookupButton.TabIndex = 6
        Me.ReferenceLookupButton.TabStop = False
        '
        'CriteriaGroup
        '
        Me.CriteriaGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CriteriaGroup.Controls.Add(Me.ExtraEndDatePicker)
        Me.CriteriaGroup.Controls.Add(Me.PeriodCombo)
        Me.CriteriaGroup.Controls.Add(Me.CodeInput)
        Me.CriteriaGroup.Controls.Add(Me.ReferenceLookupButton)
        Me.CriteriaGroup.Controls.Add(Me.AddReferenceLink)
        Me.CriteriaGroup.Controls.Add(Me.CodeLookupButton)
        Me.CriteriaGroup.Controls.Add(Me.ToDateLabel)
        Me.CriteriaGroup.Controls.Add(Me.AddCodeLink)
        Me.CriteriaGroup.Controls.Add(Me.CodeDescription)
        Me.CriteriaGroup.Controls.Add(Me.ExtraStartDatePicker)
        Me.CriteriaGroup.Controls.Add(Me.FinalNumberInput)
        Me.CriteriaGroup.Controls.Add(Me.EndDatePicker)
        Me.CriteriaGroup.Controls.Add(Me.InitialNumberInput)
        Me.CriteriaGroup.Controls.Add(Me.StartDatePicker)
        Me.CriteriaGroup.Controls.Add(Me.ReferenceInput)
        Me.CriteriaGroup.Controls.Add(Me.ReferenceDescription)
        Me.CriteriaGroup.Controls.Add(Me.ExtraPeriodCheck)
        Me.CriteriaGroup.Controls.Add(Me.FilterCheck)
        Me.CriteriaGroup.Location = New System.Drawing.Point(3, 155)
        Me.CriteriaGroup.Name = StringResources.GetCachedString(1276827569)
        Me.CriteriaGroup.Size = New System.Drawing.Size(718, 141)
        Me.CriteriaGroup.TabIndex = 7
        Me.CriteriaGroup.TabStop = False
        '
        'ExtraEndDatePicker
        '
        Me.ExtraEndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.ExtraEndDatePicker.Location = New System.Drawing.Point(537, 89)
        Me.ExtraEndDatePicker.Name = StringResources.GetCachedString(1275699715)
        Me.ExtraEndDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.ExtraEndDatePicker.TabIndex = 16
        Me.ExtraEndDatePicker.Visible = False
        '
        'PeriodCombo
        '
        Me.PeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodCombo.FormattingEnabled = True
        Me.PeriodCombo.Location = New System.Drawing.Point(9, 66)
        Me.PeriodCombo.Name = StringResources.GetCachedString(1275699738)
        Me.PeriodCombo.Size = New System.Drawing.Size(144, 21)
        Me.PeriodCombo.TabIndex = 8
        '
        'ToolbarGroup
        '
        Me.ToolbarGroup.Controls.Add(Me.TotalLabel)
        Me.ToolbarGroup.Controls.Add(Me.GenerateButton)
        Me.ToolbarGroup.Controls.Add(Me.SearchButton)
        Me.ToolbarGroup.Controls.Add(Me.PrintMenuButton)
        Me.ToolbarGroup.Controls.Add(Me.UncheckAllButton)
        Me.ToolbarGroup.Controls.Add(Me.CheckAllButton)
        Me.ToolbarGroup.Controls.Add(Me.CloseButton)
        Me.ToolbarGroup.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolbarGroup.Location = New System.Drawing.Point(0, 0)
        Me.ToolbarGroup.Name = StringResources.GetCachedString(1276820286)
        Me.ToolbarGroup.Size = New System.Drawing.Size(724, 42)
        Me.ToolbarGroup.TabIndex = 0
        Me.ToolbarGroup.TabStop = False
        '
        'TotalLabel
        '
        Me.TotalLabel.AutoSize = True
        Me.TotalLabel.ForeColor = System.Drawing.SystemColors.GrayText
        Me.TotalLabel.Location = New System.Drawing.Point(132, 18)
        Me.TotalLabel.Margin = New System.Windows.Forms.Padding(36, 0, 0, 0)
        Me.TotalLabel.Name = StringResources.GetCachedString(1277099064)
        Me.TotalLabel.Size = New System.Drawing.Size(81, 13)
        Me.TotalLabel.TabIndex = 6
        Me.TotalLabel.Text = StringResources.GetCachedString(1275699812)
        Me.TotalLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GenerateButton
        '
        Me.GenerateButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GenerateButton.AutoSize = True
        Me.GenerateButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GenerateButton.Location = New System.Drawing.Point(565, 12)
        Me.GenerateButton.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.GenerateButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.GenerateButton.Name = StringResources.GetCachedString(1275699838)
        Me.GenerateButton.Size = New System.Drawing.Size(90, 24)
        Me.GenerateButton.TabIndex = 4
        Me.GenerateButton.Text = StringResources.GetCachedString(1275699795)
        '
        'UncheckAllButton
        '
        Me.UncheckAllButton.AutoSize = True
        Me.UncheckAllButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.UncheckAllButton.Image = CType(resources.GetObject(StringResources.GetCachedString(1275700132)), System.Drawing.Image)
        Me.UncheckAllButton.Location = New System.Drawing.Point(99, 13)
        Me.UncheckAllButton.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.UncheckAllButton.Name = StringResources.GetCachedString(1276480661)
        Me.UncheckAllButton.Size = New System.Drawing.Size(22, 22)
        Me.UncheckAllButton.TabIndex = 2
        '
        'CheckAllButton
        '
        Me.CheckAllButton.AutoSize = True
        Me.CheckAllButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CheckAllButton.Image = CType(resources.GetObject(StringResources.GetCachedString(1275700097)), System.Drawing.Image)
        Me.CheckAllButton.Location = New System.Drawing.Point(74, 13)
        Me.CheckAllButton.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.CheckAllButton.Name = StringResources.GetCachedString(1276480642)
        Me.CheckAllButton.Size = New System.Drawing.Size(22, 22)
        Me.CheckAllButton.TabIndex = 1
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(658, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 5
        '
        'HeaderLayout
        '
        Me.HeaderLayout.ColumnCount = 4
        Me.HeaderLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.HeaderLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.HeaderLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.HeaderLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.HeaderLayout.Controls.Add(Me.HintLabel, 1, 0)
        Me.HeaderLayout.Controls.Add(Me.WarningLabel, 2, 0)
        Me.HeaderLayout.Location = New System.Drawing.Point(159, 140)
        Me.HeaderLayout.Name = StringResources.GetCachedString(1277030798)
        Me.HeaderLayout.RowCount = 1
        Me.HeaderLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HeaderLayout.Size = New System.Drawing.Size(464, 18)
        Me.HeaderLayout.TabIndex = 20
        '
        'ReportSearchForm
        '
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(724, 511)
        Me.Controls.Add(Me.HeaderLayout)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.CriteriaGroup)
        Me.Controls.Add(Me.UnitCombo)
        Me.Controls.Add(Me.FolderTextBox)
        Me.Controls.Add(Me.FolderMenuButton)
        Me.Controls.Add(Me.ItemsGrid)
        Me.Controls.Add(Me.InfoLabel)
        Me.Controls.Add(Me.AddUnitLink)
        Me.Controls.Add(Me.FolderLabel)
        Me.Controls.Add(Me.ToolbarGroup)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(740, 550)
        Me.Name = StringResources.GetCachedString(1275700194)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275700213)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CriteriaGroup.ResumeLayout(False)
        Me.CriteriaGroup.PerformLayout()
        Me.ToolbarGroup.ResumeLayout(False)
        Me.ToolbarGroup.PerformLayout()
        Me.HeaderLayout.ResumeLayout(False)
        Me.HeaderLayout.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public TipProvider As System.Windows.Forms.ToolTip
    Friend WithEvents FilterCheck As System.Windows.Forms.CheckBox
    Friend WithEvents UnitCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FolderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FolderMenuButton As System.Windows.Forms.Button
    Friend WithEvents CodeDescription As System.Windows.Forms.TextBox
    Friend WithEvents CodeInput As NORRARA.Visual.TextBox
    Friend WithEvents FinalNumberInput As NORRARA.Visual.TextBox
    Friend WithEvents InitialNumberInput As NORRARA.Visual.TextBox
    Friend WithEvents ReferenceInput As NORRARA.Visual.TextBox
    Friend WithEvents ReferenceDescription As System.Windows.Forms.TextBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ExtraStartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ExtraPeriodCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ItemsGrid As NORRARA.Visual.FlexGrid
    Friend WithEvents PrintMenuButton As System.Windows.Forms.Button
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents WarningLabel As System.Windows.Forms.Label
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents AddUnitLink As NORRARA.Visual.LinkLabel
    Friend WithEvents FolderLabel As System.Windows.Forms.Label
    Friend WithEvents AddCodeLink As NORRARA.Visual.LinkLabel
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents ToDateLabel As System.Windows.Forms.Label
    Friend WithEvents AddReferenceLink As NORRARA.Visual.LinkLabel
    Friend WithEvents CodeLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents ReferenceLookupButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CriteriaGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ToolbarGroup As System.Windows.Forms.GroupBox
    Friend WithEvents UncheckAllButton As System.Windows.Forms.Button
    Friend WithEvents CheckAllButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents GenerateButton As System.Windows.Forms.Button
    Friend WithEvents SearchButton As NORRARA.Visual.ButtonPesquisar
    Friend WithEvents PeriodCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ExtraEndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents HeaderLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TotalLabel As System.Windows.Forms.Label
End Class
