<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemRegistrationForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemRegistrationForm))
        Me.CodeInput = New System.Windows.Forms.TextBox()
        Me.SearchButtonControl = New NORRARA.Visual.ButtonPesqRapida()
        Me.CodeInputBox = New NORRARA.Visual.TextBox()
        Me.MainTabsControl = New System.Windows.Forms.TabControl()
        Me.ItemsTabPage = New System.Windows.Forms.TabPage()
        Me.ItemsGridControl = New NORRARA.Visual.FlexGrid()
        Me.NotesTabPage = New System.Windows.Forms.TabPage()
        Me.NotesTextBox = New System.Windows.Forms.TextBox()
        Me.ButtonPanelControl = New System.Windows.Forms.GroupBox()
        Me.OptionsButton = New System.Windows.Forms.Button()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.PreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.StatusFlagControl = New NORRARA.Visual.InfoFlag()
        Me.CodeLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.MainToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ReferenceTextBox = New System.Windows.Forms.TextBox()
        Me.ReferenceLabel = New System.Windows.Forms.Label()
        Me.ValueTextBox = New System.Windows.Forms.TextBox()
        Me.ValueLabel = New System.Windows.Forms.Label()
        Me.StatusTextBox = New System.Windows.Forms.TextBox()
        Me.StatusCaptionLabel = New System.Windows.Forms.Label()
        Me.DatesCaptionLabel = New System.Windows.Forms.Label()
        Me.DatesTextBox = New System.Windows.Forms.TextBox()
        Me.OptionLabel = New System.Windows.Forms.Label()
        Me.OptionComboBox = New System.Windows.Forms.ComboBox()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.TypeComboBox = New System.Windows.Forms.ComboBox()
        Me.CalculatedValueTextBox = New System.Windows.Forms.TextBox()
        Me.CalculatedValueLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.CalculatedValueLabel = New System.Windows.Forms.Label()
        Me.CalculationNoteLabel = New System.Windows.Forms.Label()
        Me.NoticeLabel = New System.Windows.Forms.Label()
        Me.MainTabsControl.SuspendLayout()
        Me.ItemsTabPage.SuspendLayout()
        CType(Me.ItemsGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NotesTabPage.SuspendLayout()
        Me.ButtonPanelControl.SuspendLayout()
        CType(Me.StatusFlagControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CodeInput
        '
        Me.CodeInput.Location = New System.Drawing.Point(231, 12)
        Me.CodeInput.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeInput.MaxLength = 0
        Me.CodeInput.Name = StringResources.GetCachedString(1276953739)
        Me.CodeInput.ReadOnly = True
        Me.CodeInput.Size = New System.Drawing.Size(427, 20)
        Me.CodeInput.TabIndex = 3
        Me.CodeInput.TabStop = False
        '
        'SearchButtonControl
        '
        Me.SearchButtonControl.Location = New System.Drawing.Point(209, 11)
        Me.SearchButtonControl.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchButtonControl.Name = StringResources.GetCachedString(1276953756)
        Me.SearchButtonControl.TabIndex = 2
        Me.SearchButtonControl.TabStop = False
        '
        'CodeInputBox
        '
        Me.CodeInputBox.CaracterEspecialPermitir = String.Empty
        Me.CodeInputBox.Location = New System.Drawing.Point(105, 12)
        Me.CodeInputBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeInputBox.MaxLength = 13
        Me.CodeInputBox.Name = StringResources.GetCachedString(1276953846)
        Me.CodeInputBox.Size = New System.Drawing.Size(103, 20)
        Me.CodeInputBox.TabIndex = 1
        Me.CodeInputBox.TipoDados = CType(1, NORRARA.Visual.TiposDados)
        '
        'MainTabsControl
        '
        Me.MainTabsControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainTabsControl.Controls.Add(Me.ItemsTabPage)
        Me.MainTabsControl.Controls.Add(Me.NotesTabPage)
        Me.MainTabsControl.ItemSize = New System.Drawing.Size(42, 18)
        Me.MainTabsControl.Location = New System.Drawing.Point(6, 164)
        Me.MainTabsControl.Name = StringResources.GetCachedString(1277030265)
        Me.MainTabsControl.SelectedIndex = 3
        Me.MainTabsControl.Size = New System.Drawing.Size(681, 230)
        Me.MainTabsControl.TabIndex = 17
        '
        'ItemsTabPage
        '
        Me.ItemsTabPage.Controls.Add(Me.ItemsGridControl)
        Me.ItemsTabPage.Location = New System.Drawing.Point(4, 22)
        Me.ItemsTabPage.Name = StringResources.GetCachedString(1276632929)
        Me.ItemsTabPage.Size = New System.Drawing.Size(673, 204)
        Me.ItemsTabPage.TabIndex = 0
        Me.ItemsTabPage.Text = StringResources.GetCachedString(1276748426)
        '
        'ItemsGridControl
        '
        Me.ItemsGridControl.AllowMoveRows = False
        Me.ItemsGridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemsGridControl.Location = New System.Drawing.Point(0, 0)
        Me.ItemsGridControl.Name = StringResources.GetCachedString(1276632950)
        Me.ItemsGridControl.ShowLineNumbers = True
        Me.ItemsGridControl.Size = New System.Drawing.Size(673, 204)
        Me.ItemsGridControl.TabIndex = 0
        '
        'NotesTabPage
        '
        Me.NotesTabPage.Controls.Add(Me.NotesTextBox)
        Me.NotesTabPage.Location = New System.Drawing.Point(4, 22)
        Me.NotesTabPage.Name = StringResources.GetCachedString(1276632900)
        Me.NotesTabPage.Size = New System.Drawing.Size(673, 204)
        Me.NotesTabPage.TabIndex = 1
        Me.NotesTabPage.Text = StringResources.GetCachedString(1276672639)
        '
        'NotesTextBox
        '
        Me.NotesTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NotesTextBox.Location = New System.Drawing.Point(0, 0)
        Me.NotesTextBox.MaxLength = 0
        Me.NotesTextBox.Multiline = True
        Me.NotesTextBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesTextBox.Size = New System.Drawing.Size(673, 204)
        Me.NotesTextBox.TabIndex = 8
        '
        'ButtonPanelControl
        '
        Me.ButtonPanelControl.Controls.Add(Me.OptionsButton)
        Me.ButtonPanelControl.Controls.Add(Me.LockButton)
        Me.ButtonPanelControl.Controls.Add(Me.PreviewButton)
        Me.ButtonPanelControl.Controls.Add(Me.PrintButton)
        Me.ButtonPanelControl.Controls.Add(Me.LastButton)
        Me.ButtonPanelControl.Controls.Add(Me.NextButton)
        Me.ButtonPanelControl.Controls.Add(Me.PreviousButton)
        Me.ButtonPanelControl.Controls.Add(Me.FirstButton)
        Me.ButtonPanelControl.Controls.Add(Me.DeleteButton)
        Me.ButtonPanelControl.Controls.Add(Me.NewButton)
        Me.ButtonPanelControl.Controls.Add(Me.SaveButton)
        Me.ButtonPanelControl.Controls.Add(Me.CloseButton)
        Me.ButtonPanelControl.Controls.Add(Me.StatusFlagControl)
        Me.ButtonPanelControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanelControl.Location = New System.Drawing.Point(0, 390)
        Me.ButtonPanelControl.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanelControl.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanelControl.Size = New System.Drawing.Size(692, 42)
        Me.ButtonPanelControl.TabIndex = 18
        Me.ButtonPanelControl.TabStop = False
        '
        'OptionsButton
        '
        Me.OptionsButton.AutoSize = True
        Me.OptionsButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OptionsButton.Location = New System.Drawing.Point(228, 12)
        Me.OptionsButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.OptionsButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.OptionsButton.Name = StringResources.GetCachedString(1276942837)
        Me.OptionsButton.Size = New System.Drawing.Size(62, 24)
        Me.OptionsButton.TabIndex = 8
        Me.OptionsButton.TabStop = False
        Me.OptionsButton.Text = StringResources.GetCachedString(1276942788)
        '
        'LockButton
        '
        Me.LockButton.Appearance = System.Windows.Forms.Appearance.Button
        Me.LockButton.Location = New System.Drawing.Point(171, 12)
        Me.LockButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LockButton.Name = StringResources.GetCachedString(1276644096)
        Me.LockButton.NaoDestacarBloqueado = False
        Me.LockButton.TabIndex = 7
        Me.LockButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PreviewButton
        '
        Me.PreviewButton.Enabled = False
        Me.PreviewButton.Location = New System.Drawing.Point(144, 12)
        Me.PreviewButton.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PreviewButton.Name = StringResources.GetCachedString(1276819703)
        Me.PreviewButton.TabIndex = 5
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
        Me.DeleteButton.Location = New System.Drawing.Point(564, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 11
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(438, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 9
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(501, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 10
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(627, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 12
        '
        'StatusFlagControl
        '
        Me.StatusFlagControl.Disabled = False
        Me.StatusFlagControl.Location = New System.Drawing.Point(198, 12)
        Me.StatusFlagControl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlagControl.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlagControl.TabIndex = 23
        Me.StatusFlagControl.TabStop = False
        '
        'CodeLinkLabel
        '
        Me.CodeLinkLabel.AutoSize = True
        Me.CodeLinkLabel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.CodeLinkLabel.Location = New System.Drawing.Point(19, 15)
        Me.CodeLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLinkLabel.Name = StringResources.GetCachedString(1276953644)
        Me.CodeLinkLabel.Size = New System.Drawing.Size(85, 13)
        Me.CodeLinkLabel.TabIndex = 0
        Me.CodeLinkLabel.Text = StringResources.GetCachedString(1276847158)
        Me.CodeLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReferenceTextBox
        '
        Me.ReferenceTextBox.Location = New System.Drawing.Point(105, 34)
        Me.ReferenceTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ReferenceTextBox.MaxLength = 0
        Me.ReferenceTextBox.Name = StringResources.GetCachedString(1277092136)
        Me.ReferenceTextBox.ReadOnly = True
        Me.ReferenceTextBox.Size = New System.Drawing.Size(49, 20)
        Me.ReferenceTextBox.TabIndex = 5
        Me.ReferenceTextBox.TabStop = False
        '
        'ReferenceLabel
        '
        Me.ReferenceLabel.AutoSize = True
        Me.ReferenceLabel.Location = New System.Drawing.Point(57, 37)
        Me.ReferenceLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReferenceLabel.Name = StringResources.GetCachedString(1276632913)
        Me.ReferenceLabel.Size = New System.Drawing.Size(47, 13)
        Me.ReferenceLabel.TabIndex = 4
        Me.ReferenceLabel.Text = StringResources.GetCachedString(1276843879)
        Me.ReferenceLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ValueTextBox
        '
        Me.ValueTextBox.Location = New System.Drawing.Point(576, 78)
        Me.ValueTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ValueTextBox.MaxLength = 10
        Me.ValueTextBox.Name = StringResources.GetCachedString(1276632230)
        Me.ValueTextBox.ReadOnly = True
        Me.ValueTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ValueTextBox.TabIndex = 7
        Me.ValueTextBox.TabStop = False
        Me.ValueTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.Location = New System.Drawing.Point(395, 81)
        Me.ValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ValueLabel.Name = StringResources.GetCachedString(1276632250)
        Me.ValueLabel.Size = New System.Drawing.Size(180, 13)
        Me.ValueLabel.TabIndex = 13
        Me.ValueLabel.Text = StringResources.GetCachedString(1276632206)
        Me.ValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.MainToolTip.SetToolTip(Me.ValueLabel, StringResources.GetCachedString(1276632308))
        '
        'StatusTextBox
        '
        Me.StatusTextBox.Location = New System.Drawing.Point(478, 34)
        Me.StatusTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.StatusTextBox.MaxLength = 0
        Me.StatusTextBox.Name = StringResources.GetCachedString(1276632065)
        Me.StatusTextBox.ReadOnly = True
        Me.StatusTextBox.Size = New System.Drawing.Size(180, 20)
        Me.StatusTextBox.TabIndex = 7
        Me.StatusTextBox.TabStop = False
        '
        'StatusCaptionLabel
        '
        Me.StatusCaptionLabel.AutoSize = True
        Me.StatusCaptionLabel.Location = New System.Drawing.Point(411, 37)
        Me.StatusCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusCaptionLabel.Name = StringResources.GetCachedString(1276953819)
        Me.StatusCaptionLabel.Size = New System.Drawing.Size(66, 13)
        Me.StatusCaptionLabel.TabIndex = 6
        Me.StatusCaptionLabel.Text = StringResources.GetCachedString(1276513304)
        Me.StatusCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DatesCaptionLabel
        '
        Me.DatesCaptionLabel.AutoSize = True
        Me.DatesCaptionLabel.Location = New System.Drawing.Point(79, 59)
        Me.DatesCaptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DatesCaptionLabel.Name = StringResources.GetCachedString(1276831788)
        Me.DatesCaptionLabel.Size = New System.Drawing.Size(25, 13)
        Me.DatesCaptionLabel.TabIndex = 8
        Me.DatesCaptionLabel.Text = StringResources.GetCachedString(1276950406)
        Me.DatesCaptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DatesTextBox
        '
        Me.DatesTextBox.Location = New System.Drawing.Point(105, 56)
        Me.DatesTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DatesTextBox.MaxLength = 0
        Me.DatesTextBox.Name = StringResources.GetCachedString(1276632090)
        Me.DatesTextBox.ReadOnly = True
        Me.DatesTextBox.Size = New System.Drawing.Size(553, 20)
        Me.DatesTextBox.TabIndex = 9
        Me.DatesTextBox.TabStop = False
        '
        'OptionLabel
        '
        Me.OptionLabel.AutoSize = True
        Me.OptionLabel.Location = New System.Drawing.Point(15, 81)
        Me.OptionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionLabel.Name = StringResources.GetCachedString(1276632164)
        Me.OptionLabel.Size = New System.Drawing.Size(87, 13)
        Me.OptionLabel.TabIndex = 10
        Me.OptionLabel.Text = StringResources.GetCachedString(1276632185)
        Me.OptionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OptionComboBox
        '
        Me.OptionComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OptionComboBox.FormattingEnabled = True
        Me.OptionComboBox.Location = New System.Drawing.Point(105, 78)
        Me.OptionComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.OptionComboBox.Name = StringResources.GetCachedString(1276632147)
        Me.OptionComboBox.Size = New System.Drawing.Size(289, 21)
        Me.OptionComboBox.TabIndex = 12
        '
        'TypeLabel
        '
        Me.TypeLabel.AutoSize = True
        Me.TypeLabel.Location = New System.Drawing.Point(25, 104)
        Me.TypeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.TypeLabel.Name = StringResources.GetCachedString(1276632484)
        Me.TypeLabel.Size = New System.Drawing.Size(77, 13)
        Me.TypeLabel.TabIndex = 14
        Me.TypeLabel.Text = StringResources.GetCachedString(1276632507)
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TypeComboBox
        '
        Me.TypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeComboBox.FormattingEnabled = True
        Me.TypeComboBox.Location = New System.Drawing.Point(105, 101)
        Me.TypeComboBox.Margin = New System.Windows.Forms.Padding(1)
        Me.TypeComboBox.Name = StringResources.GetCachedString(1276632460)
        Me.TypeComboBox.Size = New System.Drawing.Size(289, 21)
        Me.TypeComboBox.TabIndex = 15
        '
        'CalculatedValueTextBox
        '
        Me.CalculatedValueTextBox.Location = New System.Drawing.Point(576, 100)
        Me.CalculatedValueTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CalculatedValueTextBox.MaxLength = 10
        Me.CalculatedValueTextBox.Name = StringResources.GetCachedString(1276632547)
        Me.CalculatedValueTextBox.ReadOnly = True
        Me.CalculatedValueTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CalculatedValueTextBox.TabIndex = 20
        Me.CalculatedValueTextBox.TabStop = False
        Me.CalculatedValueTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CalculatedValueLinkLabel
        '
        Me.CalculatedValueLinkLabel.AutoSize = True
        Me.CalculatedValueLinkLabel.Location = New System.Drawing.Point(435, 103)
        Me.CalculatedValueLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CalculatedValueLinkLabel.Name = StringResources.GetCachedString(1276632566)
        Me.CalculatedValueLinkLabel.Size = New System.Drawing.Size(138, 13)
        Me.CalculatedValueLinkLabel.TabIndex = 19
        Me.CalculatedValueLinkLabel.TabStop = True
        Me.CalculatedValueLinkLabel.Text = StringResources.GetCachedString(1276632526)
        Me.CalculatedValueLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CalculatedValueLabel
        '
        Me.CalculatedValueLabel.AutoSize = True
        Me.CalculatedValueLabel.Location = New System.Drawing.Point(429, 103)
        Me.CalculatedValueLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CalculatedValueLabel.Name = StringResources.GetCachedString(1276632365)
        Me.CalculatedValueLabel.Size = New System.Drawing.Size(144, 13)
        Me.CalculatedValueLabel.TabIndex = 21
        Me.CalculatedValueLabel.Text = StringResources.GetCachedString(1276632326)
        Me.CalculatedValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CalculationNoteLabel
        '
        Me.CalculationNoteLabel.AutoSize = True
        Me.CalculationNoteLabel.Location = New System.Drawing.Point(102, 145)
        Me.CalculationNoteLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.CalculationNoteLabel.Name = StringResources.GetCachedString(1276632423)
        Me.CalculationNoteLabel.Size = New System.Drawing.Size(508, 13)
        Me.CalculationNoteLabel.TabIndex = 22
        Me.CalculationNoteLabel.Text = StringResources.GetCachedString(1276632437)
        Me.CalculationNoteLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NoticeLabel
        '
        Me.NoticeLabel.AutoSize = True
        Me.NoticeLabel.Location = New System.Drawing.Point(102, 126)
        Me.NoticeLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.NoticeLabel.Name = StringResources.GetCachedString(1276631778)
        Me.NoticeLabel.Size = New System.Drawing.Size(465, 13)
        Me.NoticeLabel.TabIndex = 23
        Me.NoticeLabel.Text = StringResources.GetCachedString(1276631795)
        Me.NoticeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ItemRegistrationForm
        '
        Me.ClientSize = New System.Drawing.Size(692, 432)
        Me.Controls.Add(Me.NoticeLabel)
        Me.Controls.Add(Me.CalculationNoteLabel)
        Me.Controls.Add(Me.CalculatedValueTextBox)
        Me.Controls.Add(Me.CalculatedValueLinkLabel)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.TypeComboBox)
        Me.Controls.Add(Me.OptionLabel)
        Me.Controls.Add(Me.OptionComboBox)
        Me.Controls.Add(Me.DatesCaptionLabel)
        Me.Controls.Add(Me.DatesTextBox)
        Me.Controls.Add(Me.StatusCaptionLabel)
        Me.Controls.Add(Me.StatusTextBox)
        Me.Controls.Add(Me.ValueTextBox)
        Me.Controls.Add(Me.ValueLabel)
        Me.Controls.Add(Me.ReferenceLabel)
        Me.Controls.Add(Me.ReferenceTextBox)
        Me.Controls.Add(Me.CodeInput)
        Me.Controls.Add(Me.SearchButtonControl)
        Me.Controls.Add(Me.CodeInputBox)
        Me.Controls.Add(Me.MainTabsControl)
        Me.Controls.Add(Me.ButtonPanelControl)
        Me.Controls.Add(Me.CodeLinkLabel)
        Me.Controls.Add(Me.CalculatedValueLabel)
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = StringResources.GetCachedString(1276631575)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1276631657)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainTabsControl.ResumeLayout(False)
        Me.ItemsTabPage.ResumeLayout(False)
        CType(Me.ItemsGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NotesTabPage.ResumeLayout(False)
        Me.NotesTabPage.PerformLayout()
        Me.ButtonPanelControl.ResumeLayout(False)
        Me.ButtonPanelControl.PerformLayout()
        CType(Me.StatusFlagControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CodeInput As System.Windows.Forms.TextBox
    Friend WithEvents SearchButtonControl As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents CodeInputBox As NORRARA.Visual.TextBox
    Friend WithEvents ItemsGridControl As NORRARA.Visual.FlexGrid
    Friend WithEvents ItemsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents NotesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NotesTabPage As System.Windows.Forms.TabPage
    Friend WithEvents MainTabsControl As System.Windows.Forms.TabControl
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents PreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents StatusFlagControl As NORRARA.Visual.InfoFlag
    Friend WithEvents ButtonPanelControl As System.Windows.Forms.GroupBox
    Friend WithEvents CodeLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents MainToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ReferenceTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ReferenceLabel As System.Windows.Forms.Label
    Friend WithEvents ValueTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents OptionsButton As System.Windows.Forms.Button
    Friend WithEvents StatusTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents DatesCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents DatesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OptionLabel As System.Windows.Forms.Label
    Friend WithEvents OptionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents TypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CalculatedValueTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CalculatedValueLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents CalculatedValueLabel As System.Windows.Forms.Label
    Friend WithEvents CalculationNoteLabel As System.Windows.Forms.Label
    Friend WithEvents NoticeLabel As System.Windows.Forms.Label

End Class
