<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordEditForm19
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

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordEditForm19))
        Me.HintToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.ReferenceLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.MenuButton = New System.Windows.Forms.Button()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.InactiveDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.TradeNameTextBox = New System.Windows.Forms.TextBox()
        Me.CnpjRadioButton = New System.Windows.Forms.RadioButton()
        Me.CpfRadioButton = New System.Windows.Forms.RadioButton()
        Me.AddressTextBox = New System.Windows.Forms.TextBox()
        Me.MobileTextBox = New System.Windows.Forms.TextBox()
        Me.ComplementTextBox = New System.Windows.Forms.TextBox()
        Me.NotesTextBox = New System.Windows.Forms.TextBox()
        Me.EmailTextBox = New System.Windows.Forms.TextBox()
        Me.FaxTextBox = New System.Windows.Forms.TextBox()
        Me.PhoneTextBox = New System.Windows.Forms.TextBox()
        Me.FullNameTextBox = New System.Windows.Forms.TextBox()
        Me.ButtonPanel = New System.Windows.Forms.GroupBox()
        Me.LockButton = New NORRARA.Visual.ButtonBloquear()
        Me.PrintPreviewButton = New NORRARA.Visual.ButtonVisImpressao()
        Me.PrintButton = New NORRARA.Visual.ButtonImprimir()
        Me.LastButton = New NORRARA.Visual.ButtonUltimo()
        Me.NextButton = New NORRARA.Visual.ButtonProximo()
        Me.PreviousButton = New NORRARA.Visual.ButtonAnterior()
        Me.FirstButton = New NORRARA.Visual.ButtonPrimeiro()
        Me.DeleteButton = New NORRARA.Visual.ButtonExcluir()
        Me.NewButton = New NORRARA.Visual.ButtonNovo()
        Me.SaveButton = New NORRARA.Visual.ButtonGravar()
        Me.CloseButton = New NORRARA.Visual.ButtonFechar()
        Me.StatusFlag = New NORRARA.Visual.InfoFlag()
        Me.RegistrationDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.RegistrationDateLabel = New System.Windows.Forms.Label()
        Me.CreditLimitLabel = New System.Windows.Forms.Label()
        Me.EmailLabel = New System.Windows.Forms.Label()
        Me.NumberLabel = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.ObservationLabel = New System.Windows.Forms.Label()
        Me.FaxLabel = New System.Windows.Forms.Label()
        Me.PhoneLabel = New System.Windows.Forms.Label()
        Me.StateRegistrationLabel = New System.Windows.Forms.Label()
        Me.CompanyNameLabel = New System.Windows.Forms.Label()
        Me.FullNameLabel = New System.Windows.Forms.Label()
        Me.BalloonToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.ComplementLabel = New System.Windows.Forms.Label()
        Me.QuickSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.InactiveCheckBox = New NORRARA.Visual.CheckBox()
        Me.NumberTextBox = New NORRARA.Visual.TextBox()
        Me.CodeTextBox = New NORRARA.Visual.TextBox()
        Me.CodeSearchButton = New NORRARA.Visual.ButtonPesqRapida()
        Me.StateRegistrationTextBox = New NORRARA.Visual.TextBox()
        Me.DocumentTextBox = New NORRARA.Visual.TextBox()
        Me.CreditLimitTextBox = New NORRARA.Visual.TextBox()
        Me.ReferenceCodeTextBox = New NORRARA.Visual.TextBox()
        Me.WebsiteLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.EmailLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.AddressLinkLabel = New NORRARA.Visual.LinkLabel()
        Me.CityLabel = New System.Windows.Forms.Label()
        Me.CityTextBox = New System.Windows.Forms.TextBox()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(37, 233)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NameLabel.Name = StringResources.GetCachedString(1275795493)
        Me.NameLabel.Size = New System.Drawing.Size(62, 13)
        Me.NameLabel.TabIndex = 33
        Me.NameLabel.Text = StringResources.GetCachedString(1275795463)
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintToolTip.SetToolTip(Me.NameLabel, StringResources.GetCachedString(1275795482))
        '
        'ReferenceLinkLabel
        '
        Me.ReferenceLinkLabel.AutoSize = True
        Me.ReferenceLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ReferenceLinkLabel.Location = New System.Drawing.Point(31, 277)
        Me.ReferenceLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ReferenceLinkLabel.Name = StringResources.GetCachedString(1276822488)
        Me.ReferenceLinkLabel.Size = New System.Drawing.Size(68, 13)
        Me.ReferenceLinkLabel.TabIndex = 39
        Me.ReferenceLinkLabel.Text = StringResources.GetCachedString(1276822317)
        Me.ReferenceLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HintToolTip.SetToolTip(Me.ReferenceLinkLabel, StringResources.GetCachedString(1275795574))
        '
        'MenuButton
        '
        Me.MenuButton.AutoSize = True
        Me.MenuButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MenuButton.Location = New System.Drawing.Point(229, 12)
        Me.MenuButton.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.MenuButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.MenuButton.Name = StringResources.GetCachedString(1276942837)
        Me.MenuButton.Size = New System.Drawing.Size(62, 24)
        Me.MenuButton.TabIndex = 7
        Me.MenuButton.TabStop = False
        Me.MenuButton.Text = StringResources.GetCachedString(1276942788)
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Location = New System.Drawing.Point(207, 274)
        Me.DescriptionTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DescriptionTextBox.MaxLength = 0
        Me.DescriptionTextBox.Name = StringResources.GetCachedString(1276822047)
        Me.DescriptionTextBox.ReadOnly = True
        Me.DescriptionTextBox.Size = New System.Drawing.Size(374, 20)
        Me.DescriptionTextBox.TabIndex = 42
        Me.DescriptionTextBox.TabStop = False
        '
        'InactiveDatePicker
        '
        Me.InactiveDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.InactiveDatePicker.Location = New System.Drawing.Point(499, 12)
        Me.InactiveDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.InactiveDatePicker.Name = StringResources.GetCachedString(1275795537)
        Me.InactiveDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.InactiveDatePicker.TabIndex = 10
        Me.InactiveDatePicker.Visible = False
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(102, 230)
        Me.NameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NameTextBox.MaxLength = 80
        Me.NameTextBox.Name = StringResources.GetCachedString(1275795882)
        Me.NameTextBox.Size = New System.Drawing.Size(479, 20)
        Me.NameTextBox.TabIndex = 34
        '
        'TradeNameTextBox
        '
        Me.TradeNameTextBox.Location = New System.Drawing.Point(102, 252)
        Me.TradeNameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.TradeNameTextBox.MaxLength = 50
        Me.TradeNameTextBox.Name = StringResources.GetCachedString(1275795902)
        Me.TradeNameTextBox.Size = New System.Drawing.Size(295, 20)
        Me.TradeNameTextBox.TabIndex = 36
        '
        'CnpjRadioButton
        '
        Me.CnpjRadioButton.AutoSize = True
        Me.CnpjRadioButton.Location = New System.Drawing.Point(103, 57)
        Me.CnpjRadioButton.Name = StringResources.GetCachedString(1276954748)
        Me.CnpjRadioButton.Size = New System.Drawing.Size(66, 17)
        Me.CnpjRadioButton.TabIndex = 4
        Me.CnpjRadioButton.TabStop = True
        Me.CnpjRadioButton.Text = StringResources.GetCachedString(1276675641)
        Me.CnpjRadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CpfRadioButton
        '
        Me.CpfRadioButton.AutoSize = True
        Me.CpfRadioButton.Checked = True
        Me.CpfRadioButton.Location = New System.Drawing.Point(103, 36)
        Me.CpfRadioButton.Name = StringResources.GetCachedString(1276954723)
        Me.CpfRadioButton.Size = New System.Drawing.Size(60, 17)
        Me.CpfRadioButton.TabIndex = 3
        Me.CpfRadioButton.TabStop = True
        Me.CpfRadioButton.Text = StringResources.GetCachedString(1276954739)
        Me.CpfRadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AddressTextBox
        '
        Me.AddressTextBox.Location = New System.Drawing.Point(102, 100)
        Me.AddressTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.AddressTextBox.MaxLength = 0
        Me.AddressTextBox.Multiline = True
        Me.AddressTextBox.Name = StringResources.GetCachedString(1276956140)
        Me.AddressTextBox.ReadOnly = True
        Me.AddressTextBox.Size = New System.Drawing.Size(479, 40)
        Me.AddressTextBox.TabIndex = 18
        '
        'MobileTextBox
        '
        Me.MobileTextBox.Location = New System.Drawing.Point(469, 164)
        Me.MobileTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.MobileTextBox.MaxLength = 15
        Me.MobileTextBox.Name = StringResources.GetCachedString(1276956004)
        Me.MobileTextBox.Size = New System.Drawing.Size(112, 20)
        Me.MobileTextBox.TabIndex = 28
        '
        'ComplementTextBox
        '
        Me.ComplementTextBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.ComplementTextBox.Location = New System.Drawing.Point(102, 208)
        Me.ComplementTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ComplementTextBox.MaxLength = 80
        Me.ComplementTextBox.Name = StringResources.GetCachedString(1276956017)
        Me.ComplementTextBox.Size = New System.Drawing.Size(479, 20)
        Me.ComplementTextBox.TabIndex = 32
        '
        'NotesTextBox
        '
        Me.NotesTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NotesTextBox.Location = New System.Drawing.Point(12, 314)
        Me.NotesTextBox.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.NotesTextBox.MaxLength = 0
        Me.NotesTextBox.Multiline = True
        Me.NotesTextBox.Name = StringResources.GetCachedString(1276820269)
        Me.NotesTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NotesTextBox.Size = New System.Drawing.Size(567, 131)
        Me.NotesTextBox.TabIndex = 46
        '
        'EmailTextBox
        '
        Me.EmailTextBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.EmailTextBox.Location = New System.Drawing.Point(102, 186)
        Me.EmailTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.EmailTextBox.MaxLength = 254
        Me.EmailTextBox.Name = StringResources.GetCachedString(1276955971)
        Me.EmailTextBox.Size = New System.Drawing.Size(479, 20)
        Me.EmailTextBox.TabIndex = 30
        '
        'FaxTextBox
        '
        Me.FaxTextBox.Location = New System.Drawing.Point(285, 164)
        Me.FaxTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FaxTextBox.MaxLength = 15
        Me.FaxTextBox.Name = StringResources.GetCachedString(1276955981)
        Me.FaxTextBox.Size = New System.Drawing.Size(112, 20)
        Me.FaxTextBox.TabIndex = 26
        '
        'PhoneTextBox
        '
        Me.PhoneTextBox.Location = New System.Drawing.Point(102, 164)
        Me.PhoneTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PhoneTextBox.MaxLength = 15
        Me.PhoneTextBox.Name = StringResources.GetCachedString(1276955996)
        Me.PhoneTextBox.Size = New System.Drawing.Size(112, 20)
        Me.PhoneTextBox.TabIndex = 24
        '
        'FullNameTextBox
        '
        Me.FullNameTextBox.Location = New System.Drawing.Point(102, 78)
        Me.FullNameTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.FullNameTextBox.MaxLength = 40
        Me.FullNameTextBox.Name = StringResources.GetCachedString(1276942827)
        Me.FullNameTextBox.Size = New System.Drawing.Size(479, 20)
        Me.FullNameTextBox.TabIndex = 16
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.MenuButton)
        Me.ButtonPanel.Controls.Add(Me.LockButton)
        Me.ButtonPanel.Controls.Add(Me.PrintPreviewButton)
        Me.ButtonPanel.Controls.Add(Me.PrintButton)
        Me.ButtonPanel.Controls.Add(Me.LastButton)
        Me.ButtonPanel.Controls.Add(Me.NextButton)
        Me.ButtonPanel.Controls.Add(Me.PreviousButton)
        Me.ButtonPanel.Controls.Add(Me.FirstButton)
        Me.ButtonPanel.Controls.Add(Me.DeleteButton)
        Me.ButtonPanel.Controls.Add(Me.NewButton)
        Me.ButtonPanel.Controls.Add(Me.SaveButton)
        Me.ButtonPanel.Controls.Add(Me.CloseButton)
        Me.ButtonPanel.Controls.Add(Me.StatusFlag)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 448)
        Me.ButtonPanel.Name = StringResources.GetCachedString(1276820286)
        Me.ButtonPanel.Padding = New System.Windows.Forms.Padding(0)
        Me.ButtonPanel.Size = New System.Drawing.Size(591, 42)
        Me.ButtonPanel.TabIndex = 47
        Me.ButtonPanel.TabStop = False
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
        Me.PrintButton.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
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
        Me.FirstButton.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.FirstButton.Name = StringResources.GetCachedString(1276820301)
        Me.FirstButton.TabIndex = 0
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(462, 12)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.DeleteButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.DeleteButton.Name = StringResources.GetCachedString(1276820348)
        Me.DeleteButton.TabIndex = 10
        '
        'NewButton
        '
        Me.NewButton.Location = New System.Drawing.Point(336, 12)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.NewButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.NewButton.Name = StringResources.GetCachedString(1276820338)
        Me.NewButton.TabIndex = 8
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(399, 12)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SaveButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.SaveButton.Name = StringResources.GetCachedString(1276820322)
        Me.SaveButton.TabIndex = 9
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(525, 12)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.CloseButton.MinimumSize = New System.Drawing.Size(60, 24)
        Me.CloseButton.Name = StringResources.GetCachedString(1276820242)
        Me.CloseButton.TabIndex = 11
        '
        'StatusFlag
        '
        Me.StatusFlag.Disabled = False
        Me.StatusFlag.Location = New System.Drawing.Point(199, 12)
        Me.StatusFlag.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.StatusFlag.Name = StringResources.GetCachedString(1276819657)
        Me.StatusFlag.TabIndex = 39
        Me.StatusFlag.TabStop = False
        '
        'RegistrationDatePicker
        '
        Me.RegistrationDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.RegistrationDatePicker.Location = New System.Drawing.Point(499, 34)
        Me.RegistrationDatePicker.Margin = New System.Windows.Forms.Padding(1)
        Me.RegistrationDatePicker.Name = StringResources.GetCachedString(1275795857)
        Me.RegistrationDatePicker.Size = New System.Drawing.Size(82, 20)
        Me.RegistrationDatePicker.TabIndex = 12
        '
        'RegistrationDateLabel
        '
        Me.RegistrationDateLabel.AutoSize = True
        Me.RegistrationDateLabel.Location = New System.Drawing.Point(431, 38)
        Me.RegistrationDateLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.RegistrationDateLabel.Name = StringResources.GetCachedString(1275793458)
        Me.RegistrationDateLabel.Size = New System.Drawing.Size(65, 13)
        Me.RegistrationDateLabel.TabIndex = 11
        Me.RegistrationDateLabel.Text = StringResources.GetCachedString(1275795950)
        Me.RegistrationDateLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CreditLimitLabel
        '
        Me.CreditLimitLabel.AutoSize = True
        Me.CreditLimitLabel.Location = New System.Drawing.Point(420, 255)
        Me.CreditLimitLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CreditLimitLabel.Name = StringResources.GetCachedString(1276517289)
        Me.CreditLimitLabel.Size = New System.Drawing.Size(78, 13)
        Me.CreditLimitLabel.TabIndex = 37
        Me.CreditLimitLabel.Text = StringResources.GetCachedString(1276517311)
        Me.CreditLimitLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EmailLabel
        '
        Me.EmailLabel.AutoSize = True
        Me.EmailLabel.Location = New System.Drawing.Point(13, 255)
        Me.EmailLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmailLabel.Name = StringResources.GetCachedString(1275795964)
        Me.EmailLabel.Size = New System.Drawing.Size(86, 13)
        Me.EmailLabel.TabIndex = 35
        Me.EmailLabel.Text = StringResources.GetCachedString(1275795927)
        Me.EmailLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumberLabel
        '
        Me.NumberLabel.AutoSize = True
        Me.NumberLabel.Location = New System.Drawing.Point(409, 59)
        Me.NumberLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.NumberLabel.Name = StringResources.GetCachedString(1276954718)
        Me.NumberLabel.Size = New System.Drawing.Size(87, 13)
        Me.NumberLabel.TabIndex = 13
        Me.NumberLabel.Text = StringResources.GetCachedString(1276955066)
        Me.NumberLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CodeLabel
        '
        Me.CodeLabel.AutoSize = True
        Me.CodeLabel.Location = New System.Drawing.Point(59, 15)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeLabel.Name = StringResources.GetCachedString(1276819549)
        Me.CodeLabel.Size = New System.Drawing.Size(40, 13)
        Me.CodeLabel.TabIndex = 0
        Me.CodeLabel.Text = StringResources.GetCachedString(1276778758)
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ObservationLabel
        '
        Me.ObservationLabel.AutoSize = True
        Me.ObservationLabel.Location = New System.Drawing.Point(9, 295)
        Me.ObservationLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ObservationLabel.Name = StringResources.GetCachedString(1276819473)
        Me.ObservationLabel.Size = New System.Drawing.Size(76, 13)
        Me.ObservationLabel.TabIndex = 45
        Me.ObservationLabel.Text = StringResources.GetCachedString(1276819562)
        '
        'FaxLabel
        '
        Me.FaxLabel.AutoSize = True
        Me.FaxLabel.Location = New System.Drawing.Point(238, 167)
        Me.FaxLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FaxLabel.Name = StringResources.GetCachedString(1276955551)
        Me.FaxLabel.Size = New System.Drawing.Size(46, 13)
        Me.FaxLabel.TabIndex = 25
        Me.FaxLabel.Text = StringResources.GetCachedString(1276955630)
        Me.FaxLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PhoneLabel
        '
        Me.PhoneLabel.AutoSize = True
        Me.PhoneLabel.Location = New System.Drawing.Point(53, 167)
        Me.PhoneLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.PhoneLabel.Name = StringResources.GetCachedString(1276955641)
        Me.PhoneLabel.Size = New System.Drawing.Size(46, 13)
        Me.PhoneLabel.TabIndex = 23
        Me.PhoneLabel.Text = StringResources.GetCachedString(1276955592)
        Me.PhoneLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StateRegistrationLabel
        '
        Me.StateRegistrationLabel.Location = New System.Drawing.Point(179, 59)
        Me.StateRegistrationLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.StateRegistrationLabel.Name = StringResources.GetCachedString(1276955027)
        Me.StateRegistrationLabel.Size = New System.Drawing.Size(83, 16)
        Me.StateRegistrationLabel.TabIndex = 7
        Me.StateRegistrationLabel.Text = StringResources.GetCachedString(1276955037)
        Me.StateRegistrationLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CompanyNameLabel
        '
        Me.CompanyNameLabel.Location = New System.Drawing.Point(175, 37)
        Me.CompanyNameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CompanyNameLabel.Name = StringResources.GetCachedString(1276955125)
        Me.CompanyNameLabel.Size = New System.Drawing.Size(87, 16)
        Me.CompanyNameLabel.TabIndex = 5
        Me.CompanyNameLabel.Text = StringResources.GetCachedString(1276955079)
        Me.CompanyNameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FullNameLabel
        '
        Me.FullNameLabel.Location = New System.Drawing.Point(3, 81)
        Me.FullNameLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FullNameLabel.Name = StringResources.GetCachedString(1276942635)
        Me.FullNameLabel.Size = New System.Drawing.Size(97, 16)
        Me.FullNameLabel.TabIndex = 15
        Me.FullNameLabel.Text = StringResources.GetCachedString(1276645214)
        Me.FullNameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BalloonToolTip
        '
        Me.BalloonToolTip.IsBalloon = True
        Me.BalloonToolTip.ShowAlways = True
        Me.BalloonToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.BalloonToolTip.ToolTipTitle = StringResources.GetCachedString(1275795758)
        '
        'FooterLabel
        '
        Me.FooterLabel.AutoSize = True
        Me.FooterLabel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.FooterLabel.Location = New System.Drawing.Point(99, 295)
        Me.FooterLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.FooterLabel.Name = StringResources.GetCachedString(1275795715)
        Me.FooterLabel.Size = New System.Drawing.Size(477, 13)
        Me.FooterLabel.TabIndex = 43
        Me.FooterLabel.Text = StringResources.GetCachedString(1275795736)
        Me.FooterLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ComplementLabel
        '
        Me.ComplementLabel.AutoSize = True
        Me.ComplementLabel.Location = New System.Drawing.Point(438, 167)
        Me.ComplementLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.ComplementLabel.Name = StringResources.GetCachedString(1276955214)
        Me.ComplementLabel.Size = New System.Drawing.Size(30, 13)
        Me.ComplementLabel.TabIndex = 27
        Me.ComplementLabel.Text = StringResources.GetCachedString(1276955227)
        Me.ComplementLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'QuickSearchButton
        '
        Me.QuickSearchButton.Location = New System.Drawing.Point(185, 273)
        Me.QuickSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.QuickSearchButton.Name = StringResources.GetCachedString(1276822132)
        Me.QuickSearchButton.TabIndex = 41
        Me.QuickSearchButton.TabStop = False
        '
        'InactiveCheckBox
        '
        Me.InactiveCheckBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InactiveCheckBox.AutoSize = True
        Me.InactiveCheckBox.Location = New System.Drawing.Point(409, 14)
        Me.InactiveCheckBox.Name = StringResources.GetCachedString(1276627611)
        Me.InactiveCheckBox.Size = New System.Drawing.Size(90, 17)
        Me.InactiveCheckBox.TabIndex = 9
        Me.InactiveCheckBox.Text = StringResources.GetCachedString(1275799169)
        '
        'NumberTextBox
        '
        Me.NumberTextBox.CaracterEspecialPermitir = ""
        Me.NumberTextBox.Location = New System.Drawing.Point(499, 56)
        Me.NumberTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.NumberTextBox.MaxLength = 10
        Me.NumberTextBox.Name = StringResources.GetCachedString(1276955088)
        Me.NumberTextBox.Size = New System.Drawing.Size(82, 20)
        Me.NumberTextBox.TabIndex = 14
        Me.NumberTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'CodeTextBox
        '
        Me.CodeTextBox.CaracterEspecialPermitir = ""
        Me.CodeTextBox.Location = New System.Drawing.Point(102, 12)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CodeTextBox.MaxLength = 10
        Me.CodeTextBox.Name = StringResources.GetCachedString(1276819457)
        Me.CodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CodeTextBox.TabIndex = 1
        Me.CodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'CodeSearchButton
        '
        Me.CodeSearchButton.Location = New System.Drawing.Point(185, 11)
        Me.CodeSearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.CodeSearchButton.Name = StringResources.GetCachedString(1277031119)
        Me.CodeSearchButton.TabIndex = 2
        Me.CodeSearchButton.TabStop = False
        '
        'StateRegistrationTextBox
        '
        Me.StateRegistrationTextBox.CaracterEspecialPermitir = ""
        Me.StateRegistrationTextBox.Location = New System.Drawing.Point(264, 56)
        Me.StateRegistrationTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.StateRegistrationTextBox.MaxLength = 20
        Me.StateRegistrationTextBox.Name = StringResources.GetCachedString(1276954700)
        Me.StateRegistrationTextBox.Size = New System.Drawing.Size(132, 20)
        Me.StateRegistrationTextBox.TabIndex = 8
        Me.StateRegistrationTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'DocumentTextBox
        '
        Me.DocumentTextBox.CaracterEspecialPermitir = ""
        Me.DocumentTextBox.Location = New System.Drawing.Point(264, 34)
        Me.DocumentTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.DocumentTextBox.MaxLength = 20
        Me.DocumentTextBox.Name = StringResources.GetCachedString(1276955404)
        Me.DocumentTextBox.Size = New System.Drawing.Size(132, 20)
        Me.DocumentTextBox.TabIndex = 6
        Me.DocumentTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'CreditLimitTextBox
        '
        Me.CreditLimitTextBox.CaracterEspecialPermitir = ""
        Me.CreditLimitTextBox.Location = New System.Drawing.Point(501, 252)
        Me.CreditLimitTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CreditLimitTextBox.MaxLength = 10
        Me.CreditLimitTextBox.Name = StringResources.GetCachedString(1276516934)
        Me.CreditLimitTextBox.Size = New System.Drawing.Size(80, 20)
        Me.CreditLimitTextBox.TabIndex = 38
        Me.CreditLimitTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'ReferenceCodeTextBox
        '
        Me.ReferenceCodeTextBox.CaracterEspecialPermitir = ""
        Me.ReferenceCodeTextBox.Location = New System.Drawing.Point(102, 274)
        Me.ReferenceCodeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.ReferenceCodeTextBox.MaxLength = 10
        Me.ReferenceCodeTextBox.Name = StringResources.GetCachedString(1276822098)
        Me.ReferenceCodeTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ReferenceCodeTextBox.TabIndex = 40
        Me.ReferenceCodeTextBox.TipoDados = NORRARA.Visual.TiposDados.Numero
        '
        'WebsiteLinkLabel
        '
        Me.WebsiteLinkLabel.AutoSize = True
        Me.WebsiteLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WebsiteLinkLabel.Location = New System.Drawing.Point(68, 211)
        Me.WebsiteLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.WebsiteLinkLabel.Name = StringResources.GetCachedString(1276955559)
        Me.WebsiteLinkLabel.Size = New System.Drawing.Size(31, 13)
        Me.WebsiteLinkLabel.TabIndex = 31
        Me.WebsiteLinkLabel.Text = StringResources.GetCachedString(1276955569)
        Me.WebsiteLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EmailLinkLabel
        '
        Me.EmailLinkLabel.AutoSize = True
        Me.EmailLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EmailLinkLabel.Location = New System.Drawing.Point(58, 189)
        Me.EmailLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.EmailLinkLabel.Name = StringResources.GetCachedString(1276955522)
        Me.EmailLinkLabel.Size = New System.Drawing.Size(41, 13)
        Me.EmailLinkLabel.TabIndex = 29
        Me.EmailLinkLabel.Text = StringResources.GetCachedString(1276955532)
        Me.EmailLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AddressLinkLabel
        '
        Me.AddressLinkLabel.AutoSize = True
        Me.AddressLinkLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AddressLinkLabel.Location = New System.Drawing.Point(40, 103)
        Me.AddressLinkLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.AddressLinkLabel.Name = StringResources.GetCachedString(1276955611)
        Me.AddressLinkLabel.Size = New System.Drawing.Size(59, 13)
        Me.AddressLinkLabel.TabIndex = 17
        Me.AddressLinkLabel.Text = StringResources.GetCachedString(1276955433)
        Me.AddressLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CityLabel
        '
        Me.CityLabel.AutoSize = True
        Me.CityLabel.Location = New System.Drawing.Point(49, 145)
        Me.CityLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.CityLabel.Name = StringResources.GetCachedString(1276941365)
        Me.CityLabel.Size = New System.Drawing.Size(50, 13)
        Me.CityLabel.TabIndex = 19
        Me.CityLabel.Text = StringResources.GetCachedString(1276941322)
        Me.CityLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CityTextBox
        '
        Me.CityTextBox.Location = New System.Drawing.Point(102, 142)
        Me.CityTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.CityTextBox.MaxLength = 30
        Me.CityTextBox.Name = StringResources.GetCachedString(1276942286)
        Me.CityTextBox.Size = New System.Drawing.Size(295, 20)
        Me.CityTextBox.TabIndex = 20
        '
        'RecordEditForm19
        '
        Me.ClientSize = New System.Drawing.Size(591, 490)
        Me.Controls.Add(Me.FooterLabel)
        Me.Controls.Add(Me.QuickSearchButton)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.InactiveDatePicker)
        Me.Controls.Add(Me.InactiveCheckBox)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.TradeNameTextBox)
        Me.Controls.Add(Me.CnpjRadioButton)
        Me.Controls.Add(Me.CpfRadioButton)
        Me.Controls.Add(Me.AddressTextBox)
        Me.Controls.Add(Me.NumberTextBox)
        Me.Controls.Add(Me.MobileTextBox)
        Me.Controls.Add(Me.ComplementTextBox)
        Me.Controls.Add(Me.CityTextBox)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.CodeSearchButton)
        Me.Controls.Add(Me.NotesTextBox)
        Me.Controls.Add(Me.EmailTextBox)
        Me.Controls.Add(Me.FaxTextBox)
        Me.Controls.Add(Me.PhoneTextBox)
        Me.Controls.Add(Me.StateRegistrationTextBox)
        Me.Controls.Add(Me.DocumentTextBox)
        Me.Controls.Add(Me.FullNameTextBox)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.CreditLimitTextBox)
        Me.Controls.Add(Me.RegistrationDatePicker)
        Me.Controls.Add(Me.ReferenceCodeTextBox)
        Me.Controls.Add(Me.ReferenceLinkLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.RegistrationDateLabel)
        Me.Controls.Add(Me.CreditLimitLabel)
        Me.Controls.Add(Me.EmailLabel)
        Me.Controls.Add(Me.NumberLabel)
        Me.Controls.Add(Me.WebsiteLinkLabel)
        Me.Controls.Add(Me.CityLabel)
        Me.Controls.Add(Me.CodeLabel)
        Me.Controls.Add(Me.ObservationLabel)
        Me.Controls.Add(Me.EmailLinkLabel)
        Me.Controls.Add(Me.FaxLabel)
        Me.Controls.Add(Me.PhoneLabel)
        Me.Controls.Add(Me.AddressLinkLabel)
        Me.Controls.Add(Me.StateRegistrationLabel)
        Me.Controls.Add(Me.CompanyNameLabel)
        Me.Controls.Add(Me.FullNameLabel)
        Me.Controls.Add(Me.ComplementLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject(StringResources.GetCachedString(1276819885)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = StringResources.GetCachedString(1275799189)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.GetCachedString(1275799279)
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        CType(Me.StatusFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public HintToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents InactiveDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents InactiveCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TradeNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CnpjRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CpfRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents AddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NumberTextBox As NORRARA.Visual.TextBox
    Friend WithEvents MobileTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ComplementTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents CodeSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents NotesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FaxTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PhoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StateRegistrationTextBox As NORRARA.Visual.TextBox
    Friend WithEvents DocumentTextBox As NORRARA.Visual.TextBox
    Friend WithEvents FullNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MenuButton As System.Windows.Forms.Button
    Friend WithEvents LockButton As NORRARA.Visual.ButtonBloquear
    Friend WithEvents PrintPreviewButton As NORRARA.Visual.ButtonVisImpressao
    Friend WithEvents PrintButton As NORRARA.Visual.ButtonImprimir
    Friend WithEvents LastButton As NORRARA.Visual.ButtonUltimo
    Friend WithEvents NextButton As NORRARA.Visual.ButtonProximo
    Friend WithEvents PreviousButton As NORRARA.Visual.ButtonAnterior
    Friend WithEvents FirstButton As NORRARA.Visual.ButtonPrimeiro
    Friend WithEvents DeleteButton As NORRARA.Visual.ButtonExcluir
    Friend WithEvents NewButton As NORRARA.Visual.ButtonNovo
    Friend WithEvents SaveButton As NORRARA.Visual.ButtonGravar
    Friend WithEvents CloseButton As NORRARA.Visual.ButtonFechar
    Friend WithEvents StatusFlag As NORRARA.Visual.InfoFlag
    Friend WithEvents ButtonPanel As System.Windows.Forms.GroupBox
    Friend WithEvents CreditLimitTextBox As NORRARA.Visual.TextBox
    Friend WithEvents RegistrationDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ReferenceCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ReferenceLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents RegistrationDateLabel As System.Windows.Forms.Label
    Friend WithEvents CreditLimitLabel As System.Windows.Forms.Label
    Friend WithEvents EmailLabel As System.Windows.Forms.Label
    Friend WithEvents NumberLabel As System.Windows.Forms.Label
    Friend WithEvents WebsiteLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents ObservationLabel As System.Windows.Forms.Label
    Friend WithEvents EmailLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents FaxLabel As System.Windows.Forms.Label
    Friend WithEvents PhoneLabel As System.Windows.Forms.Label
    Friend WithEvents AddressLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents StateRegistrationLabel As System.Windows.Forms.Label
    Friend WithEvents CompanyNameLabel As System.Windows.Forms.Label
    Friend WithEvents FullNameLabel As System.Windows.Forms.Label
    Friend WithEvents BalloonToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents ComplementLabel As System.Windows.Forms.Label
    Friend WithEvents CityLabel As System.Windows.Forms.Label
    Friend WithEvents CityTextBox As System.Windows.Forms.TextBox

End Class
